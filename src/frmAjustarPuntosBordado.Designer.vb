<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAjustarPuntosBordado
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
        Me.txtMensaje1 = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnContinuar = New System.Windows.Forms.Button()
        Me.tbNuevaX = New System.Windows.Forms.TextBox()
        Me.tbNuevaY = New System.Windows.Forms.TextBox()
        Me.txtNuevaDimensionY = New System.Windows.Forms.Label()
        Me.txtNuevaDimensionX = New System.Windows.Forms.Label()
        Me.chkMantenerProporciones = New System.Windows.Forms.CheckBox()
        Me.pbLogoVentanas = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMensaje1
        '
        Me.txtMensaje1.BackColor = System.Drawing.Color.Transparent
        Me.txtMensaje1.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtMensaje1.Location = New System.Drawing.Point(12, 70)
        Me.txtMensaje1.Name = "txtMensaje1"
        Me.txtMensaje1.Size = New System.Drawing.Size(363, 21)
        Me.txtMensaje1.TabIndex = 0
        Me.txtMensaje1.Text = "txtMensaje1"
        Me.txtMensaje1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelar
        '
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.btnCancelar.Location = New System.Drawing.Point(220, 250)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(115, 30)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnContinuar
        '
        Me.btnContinuar.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.btnContinuar.Location = New System.Drawing.Point(36, 250)
        Me.btnContinuar.Name = "btnContinuar"
        Me.btnContinuar.Size = New System.Drawing.Size(115, 30)
        Me.btnContinuar.TabIndex = 4
        Me.btnContinuar.UseVisualStyleBackColor = True
        '
        'tbNuevaX
        '
        Me.tbNuevaX.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.tbNuevaX.Location = New System.Drawing.Point(280, 21)
        Me.tbNuevaX.Name = "tbNuevaX"
        Me.tbNuevaX.Size = New System.Drawing.Size(43, 22)
        Me.tbNuevaX.TabIndex = 1
        Me.tbNuevaX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbNuevaY
        '
        Me.tbNuevaY.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.tbNuevaY.Location = New System.Drawing.Point(280, 55)
        Me.tbNuevaY.Name = "tbNuevaY"
        Me.tbNuevaY.Size = New System.Drawing.Size(43, 22)
        Me.tbNuevaY.TabIndex = 2
        Me.tbNuevaY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNuevaDimensionY
        '
        Me.txtNuevaDimensionY.AutoSize = True
        Me.txtNuevaDimensionY.BackColor = System.Drawing.Color.Transparent
        Me.txtNuevaDimensionY.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtNuevaDimensionY.Location = New System.Drawing.Point(14, 58)
        Me.txtNuevaDimensionY.Name = "txtNuevaDimensionY"
        Me.txtNuevaDimensionY.Size = New System.Drawing.Size(43, 14)
        Me.txtNuevaDimensionY.TabIndex = 11
        Me.txtNuevaDimensionY.Text = "Label2"
        '
        'txtNuevaDimensionX
        '
        Me.txtNuevaDimensionX.AutoSize = True
        Me.txtNuevaDimensionX.BackColor = System.Drawing.Color.Transparent
        Me.txtNuevaDimensionX.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtNuevaDimensionX.Location = New System.Drawing.Point(14, 24)
        Me.txtNuevaDimensionX.Name = "txtNuevaDimensionX"
        Me.txtNuevaDimensionX.Size = New System.Drawing.Size(43, 14)
        Me.txtNuevaDimensionX.TabIndex = 10
        Me.txtNuevaDimensionX.Text = "Label1"
        '
        'chkMantenerProporciones
        '
        Me.chkMantenerProporciones.AutoSize = True
        Me.chkMantenerProporciones.BackColor = System.Drawing.Color.Transparent
        Me.chkMantenerProporciones.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.chkMantenerProporciones.Location = New System.Drawing.Point(17, 88)
        Me.chkMantenerProporciones.Name = "chkMantenerProporciones"
        Me.chkMantenerProporciones.Size = New System.Drawing.Size(150, 18)
        Me.chkMantenerProporciones.TabIndex = 3
        Me.chkMantenerProporciones.Text = "CheckBox1"
        Me.chkMantenerProporciones.UseVisualStyleBackColor = False
        '
        'pbLogoVentanas
        '
        Me.pbLogoVentanas.Location = New System.Drawing.Point(5, 7)
        Me.pbLogoVentanas.Name = "pbLogoVentanas"
        Me.pbLogoVentanas.Size = New System.Drawing.Size(89, 35)
        Me.pbLogoVentanas.TabIndex = 12
        Me.pbLogoVentanas.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkMantenerProporciones)
        Me.GroupBox1.Controls.Add(Me.tbNuevaY)
        Me.GroupBox1.Controls.Add(Me.tbNuevaX)
        Me.GroupBox1.Controls.Add(Me.txtNuevaDimensionX)
        Me.GroupBox1.Controls.Add(Me.txtNuevaDimensionY)
        Me.GroupBox1.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(363, 118)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Tan
        Me.PictureBox1.Location = New System.Drawing.Point(-1, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(389, 60)
        Me.PictureBox1.TabIndex = 38
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox2.Location = New System.Drawing.Point(-1, 60)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(389, 5)
        Me.PictureBox2.TabIndex = 39
        Me.PictureBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Tan
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(125, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(257, 44)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.Label1.Location = New System.Drawing.Point(12, 218)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(363, 21)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAjustarPuntosBordado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(387, 292)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbLogoVentanas)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnContinuar)
        Me.Controls.Add(Me.txtMensaje1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmAjustarPuntosBordado"
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMensaje1 As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnContinuar As System.Windows.Forms.Button
    Friend WithEvents tbNuevaX As System.Windows.Forms.TextBox
    Friend WithEvents tbNuevaY As System.Windows.Forms.TextBox
    Friend WithEvents txtNuevaDimensionY As System.Windows.Forms.Label
    Friend WithEvents txtNuevaDimensionX As System.Windows.Forms.Label
    Friend WithEvents chkMantenerProporciones As System.Windows.Forms.CheckBox
    Friend WithEvents pbLogoVentanas As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
