<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManipuladorImagenes
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pbLogoVentanas = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAncho = New System.Windows.Forms.Label()
        Me.lblAlto = New System.Windows.Forms.Label()
        Me.tbAncho = New System.Windows.Forms.TextBox()
        Me.tbAlto = New System.Windows.Forms.TextBox()
        Me.chkMantenerProporciones = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Tan
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 12.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(125, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(295, 44)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox2.Location = New System.Drawing.Point(0, 61)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(430, 5)
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'pbLogoVentanas
        '
        Me.pbLogoVentanas.BackColor = System.Drawing.Color.Tan
        Me.pbLogoVentanas.Location = New System.Drawing.Point(11, 6)
        Me.pbLogoVentanas.Name = "pbLogoVentanas"
        Me.pbLogoVentanas.Size = New System.Drawing.Size(101, 42)
        Me.pbLogoVentanas.TabIndex = 29
        Me.pbLogoVentanas.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Tan
        Me.PictureBox1.Location = New System.Drawing.Point(0, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(430, 60)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.btnCancelar.Location = New System.Drawing.Point(243, 230)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(115, 30)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.btnAceptar.Location = New System.Drawing.Point(72, 230)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(115, 30)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(12, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(406, 21)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAncho
        '
        Me.lblAncho.AutoSize = True
        Me.lblAncho.BackColor = System.Drawing.Color.Transparent
        Me.lblAncho.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.lblAncho.Location = New System.Drawing.Point(14, 106)
        Me.lblAncho.Name = "lblAncho"
        Me.lblAncho.Size = New System.Drawing.Size(46, 15)
        Me.lblAncho.TabIndex = 34
        Me.lblAncho.Text = "lblAncho"
        '
        'lblAlto
        '
        Me.lblAlto.AutoSize = True
        Me.lblAlto.BackColor = System.Drawing.Color.Transparent
        Me.lblAlto.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.lblAlto.Location = New System.Drawing.Point(14, 138)
        Me.lblAlto.Name = "lblAlto"
        Me.lblAlto.Size = New System.Drawing.Size(46, 15)
        Me.lblAlto.TabIndex = 35
        Me.lblAlto.Text = "lblAlto"
        '
        'tbAncho
        '
        Me.tbAncho.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.tbAncho.Location = New System.Drawing.Point(340, 102)
        Me.tbAncho.Name = "tbAncho"
        Me.tbAncho.Size = New System.Drawing.Size(60, 22)
        Me.tbAncho.TabIndex = 1
        Me.tbAncho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbAlto
        '
        Me.tbAlto.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.tbAlto.Location = New System.Drawing.Point(340, 134)
        Me.tbAlto.Name = "tbAlto"
        Me.tbAlto.Size = New System.Drawing.Size(60, 22)
        Me.tbAlto.TabIndex = 2
        Me.tbAlto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkMantenerProporciones
        '
        Me.chkMantenerProporciones.AutoSize = True
        Me.chkMantenerProporciones.BackColor = System.Drawing.Color.Transparent
        Me.chkMantenerProporciones.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.chkMantenerProporciones.Location = New System.Drawing.Point(17, 166)
        Me.chkMantenerProporciones.Name = "chkMantenerProporciones"
        Me.chkMantenerProporciones.Size = New System.Drawing.Size(150, 18)
        Me.chkMantenerProporciones.TabIndex = 3
        Me.chkMantenerProporciones.Text = "CheckBox1"
        Me.chkMantenerProporciones.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(12, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(406, 21)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmManipuladorImagenes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 272)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkMantenerProporciones)
        Me.Controls.Add(Me.tbAlto)
        Me.Controls.Add(Me.tbAncho)
        Me.Controls.Add(Me.lblAlto)
        Me.Controls.Add(Me.lblAncho)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.pbLogoVentanas)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManipuladorImagenes"
        Me.Text = "frmManipuladorImagenes"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogoVentanas As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAncho As System.Windows.Forms.Label
    Friend WithEvents lblAlto As System.Windows.Forms.Label
    Friend WithEvents tbAncho As System.Windows.Forms.TextBox
    Friend WithEvents tbAlto As System.Windows.Forms.TextBox
    Friend WithEvents chkMantenerProporciones As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
