<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevoLienzo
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
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnContinuar = New System.Windows.Forms.Button()
        Me.txtMensaje1 = New System.Windows.Forms.Label()
        Me.txtNuevaDimensionX = New System.Windows.Forms.Label()
        Me.txtNuevaDimensionY = New System.Windows.Forms.Label()
        Me.tbNuevaY = New System.Windows.Forms.TextBox()
        Me.tbNuevaX = New System.Windows.Forms.TextBox()
        Me.pbLogoVentanas = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMensaje2 = New System.Windows.Forms.Label()
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.btnCancelar.Location = New System.Drawing.Point(225, 232)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(115, 30)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnContinuar
        '
        Me.btnContinuar.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.btnContinuar.Location = New System.Drawing.Point(67, 232)
        Me.btnContinuar.Name = "btnContinuar"
        Me.btnContinuar.Size = New System.Drawing.Size(115, 30)
        Me.btnContinuar.TabIndex = 3
        Me.btnContinuar.UseVisualStyleBackColor = True
        '
        'txtMensaje1
        '
        Me.txtMensaje1.BackColor = System.Drawing.Color.Transparent
        Me.txtMensaje1.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtMensaje1.Location = New System.Drawing.Point(10, 186)
        Me.txtMensaje1.Name = "txtMensaje1"
        Me.txtMensaje1.Size = New System.Drawing.Size(388, 15)
        Me.txtMensaje1.TabIndex = 3
        Me.txtMensaje1.Text = "txtMensaje1"
        Me.txtMensaje1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNuevaDimensionX
        '
        Me.txtNuevaDimensionX.AutoSize = True
        Me.txtNuevaDimensionX.BackColor = System.Drawing.Color.Transparent
        Me.txtNuevaDimensionX.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtNuevaDimensionX.Location = New System.Drawing.Point(27, 29)
        Me.txtNuevaDimensionX.Name = "txtNuevaDimensionX"
        Me.txtNuevaDimensionX.Size = New System.Drawing.Size(43, 14)
        Me.txtNuevaDimensionX.TabIndex = 6
        Me.txtNuevaDimensionX.Text = "Label1"
        '
        'txtNuevaDimensionY
        '
        Me.txtNuevaDimensionY.AutoSize = True
        Me.txtNuevaDimensionY.BackColor = System.Drawing.Color.Transparent
        Me.txtNuevaDimensionY.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtNuevaDimensionY.Location = New System.Drawing.Point(27, 65)
        Me.txtNuevaDimensionY.Name = "txtNuevaDimensionY"
        Me.txtNuevaDimensionY.Size = New System.Drawing.Size(43, 14)
        Me.txtNuevaDimensionY.TabIndex = 7
        Me.txtNuevaDimensionY.Text = "Label2"
        '
        'tbNuevaY
        '
        Me.tbNuevaY.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.tbNuevaY.Location = New System.Drawing.Point(315, 62)
        Me.tbNuevaY.Name = "tbNuevaY"
        Me.tbNuevaY.Size = New System.Drawing.Size(42, 22)
        Me.tbNuevaY.TabIndex = 2
        Me.tbNuevaY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbNuevaX
        '
        Me.tbNuevaX.Font = New System.Drawing.Font("Lucida Sans", 9.0!)
        Me.tbNuevaX.Location = New System.Drawing.Point(315, 24)
        Me.tbNuevaX.Name = "tbNuevaX"
        Me.tbNuevaX.Size = New System.Drawing.Size(42, 22)
        Me.tbNuevaX.TabIndex = 1
        Me.tbNuevaX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pbLogoVentanas
        '
        Me.pbLogoVentanas.BackColor = System.Drawing.Color.Tan
        Me.pbLogoVentanas.Location = New System.Drawing.Point(10, 5)
        Me.pbLogoVentanas.Name = "pbLogoVentanas"
        Me.pbLogoVentanas.Size = New System.Drawing.Size(101, 42)
        Me.pbLogoVentanas.TabIndex = 15
        Me.pbLogoVentanas.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtNuevaDimensionY)
        Me.GroupBox1.Controls.Add(Me.txtNuevaDimensionX)
        Me.GroupBox1.Controls.Add(Me.tbNuevaX)
        Me.GroupBox1.Controls.Add(Me.tbNuevaY)
        Me.GroupBox1.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 103)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Tan
        Me.PictureBox1.Location = New System.Drawing.Point(-1, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(412, 60)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox2.Location = New System.Drawing.Point(0, 60)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(411, 5)
        Me.PictureBox2.TabIndex = 20
        Me.PictureBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Tan
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 12.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(123, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(276, 44)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMensaje2
        '
        Me.txtMensaje2.BackColor = System.Drawing.Color.Transparent
        Me.txtMensaje2.Font = New System.Drawing.Font("Lucida Sans", 8.0!)
        Me.txtMensaje2.Location = New System.Drawing.Point(10, 207)
        Me.txtMensaje2.Name = "txtMensaje2"
        Me.txtMensaje2.Size = New System.Drawing.Size(388, 15)
        Me.txtMensaje2.TabIndex = 29
        Me.txtMensaje2.Text = "txtMensaje2"
        Me.txtMensaje2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmNuevoLienzo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(410, 276)
        Me.Controls.Add(Me.txtMensaje2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbLogoVentanas)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnContinuar)
        Me.Controls.Add(Me.txtMensaje1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNuevoLienzo"
        CType(Me.pbLogoVentanas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnContinuar As System.Windows.Forms.Button
    Friend WithEvents txtMensaje1 As System.Windows.Forms.Label
    Friend WithEvents txtNuevaDimensionX As System.Windows.Forms.Label
    Friend WithEvents txtNuevaDimensionY As System.Windows.Forms.Label
    Friend WithEvents tbNuevaY As System.Windows.Forms.TextBox
    Friend WithEvents tbNuevaX As System.Windows.Forms.TextBox
    Friend WithEvents pbLogoVentanas As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMensaje2 As System.Windows.Forms.Label
End Class
