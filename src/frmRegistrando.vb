Imports MySql.Data.MySqlClient
Imports System
Imports System.Data
Imports System.Math
Imports System.IO
Imports System.IO.File
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Diagnostics
Imports System.Security.Cryptography
Imports System.DBNull
Imports System.Management
Imports System.ComponentModel.EnumConverter

Public Class frmRegistrando
    Dim conexion As MySqlConnection
    Dim conexionMYSQLOK As Integer
    ''' <summary>
    ''' Counts timer ticks that have tried to register. Load resets it to zero, and once it passes
    ''' 15 the timer gives up.
    ''' </summary>
    Dim intentosREGISTRO As Integer
    ''' <summary>
    ''' Centers the form on the primary screen's working area and lays out the images taken from the
    ''' assembly's resources. It also fills the captions from frm24Etiquetas, then starts Timer1,
    ''' which does the actual registration work.
    ''' </summary>
    Private Sub frmRegistrando_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rm As New Resources.ResourceManager("BradaVio.resources", System.Reflection.Assembly.GetExecutingAssembly)
        ' For example, a working area 1920 wide and a form 400 wide gives Left = 760.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Dim iimg As Bitmap
        iimg = rm.GetObject(imagenLogotipo)
        pbLogoVentanas.Top = 0
        pbLogoVentanas.Left = 0
        pbLogoVentanas.Width = iimg.Width
        pbLogoVentanas.Height = iimg.Height
        pbLogoVentanas.Image = iimg
        PictureBox1.Top = 0
        PictureBox1.Left = 0
        PictureBox1.Width = Me.Width
        ' PictureBox2 sits directly under PictureBox1, and both span the full form width.
        PictureBox2.Top = PictureBox1.Height
        PictureBox2.Left = 0
        PictureBox2.Width = Me.Width
        Me.BackgroundImage = rm.GetObject("fondocuadricula2")
        Icon = rm.GetObject(logotipoVentanas)
        Text = frm24Etiquetas(0)
        Label9.Text = frm24Etiquetas(1)
        Label1.Text = frm24Etiquetas(2)
        Label1.Left = (Width - Label1.Width) / 2
        Label2.Text = frm24Etiquetas(3)
        Label2.Left = (Width - Label2.Width) / 2
        conexionMYSQLOK = 0
        'verifica licencia.
        Timer1.Enabled = True
        intentosREGISTRO = 0
    End Sub
    ''' <summary>
    ''' Each tick makes one attempt to open the MySQL connection. If Open throws, the exception is
    ''' caught, the timer stays enabled, and the next tick retries. Once Open succeeds, the timer is
    ''' stopped and the license is checked exactly once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim hilitos As Integer = 0
        ' The check runs before the increment, so ticks run with counter values 0 through 15,
        ' which is 16 attempts. The tick that sees 16 stops the timer and shows the message dialog
        ' with value 10.
        If intentosREGISTRO > 15 Then
            Timer1.Enabled = False
            conexionMYSQLOK = 0
            parametro1Formulario = 10
            frmMensajesVersiones.ShowDialog()
            frmMensajesVersiones.Dispose()
            Me.Close()
            Exit Sub
        End If
        intentosREGISTRO = intentosREGISTRO + 1
        tipoLICENCIA = 1
        Try
            'agreagmos conector a la base datos
            'SE CREA LA CONEXION MYSQL.
            Dim conn2 As New MySqlConnection()
            ' The connection string is built from the shared server, user, password and port
            ' values, always against database hps.
            conn2.ConnectionString = "server=" + txtServidor + ";user id=" + txtUSER + ";password=" + txtPASS + ";port=" + txtPORT + ";database=hps;"
            Try
                If conn2.State = (-1) Then conn2.Close()
                conn2.Open()
                ' Disabling the timer right after a successful Open keeps later ticks from
                ' starting a second registration while the dialogs below are open.
                Timer1.Enabled = False
                Dim cmd2 As New MySqlCommand()

                Dim consultaSQL As String = "select * from hps.licenciaconcedidas where licenciaConcedidas=@licencia"
                Dim comando As New MySqlCommand(consultaSQL, conn2)
                comando.Parameters.AddWithValue("@licencia", frmRegistro.TextBox1.Text)
                Dim dsdatos As New DataSet   ''' es el conjunto de datos
                Dim adaptador As New MySqlDataAdapter
                Try
                    adaptador.SelectCommand = comando ''indicamos el comando que debera utilizar
                    adaptador.Fill(dsdatos, "Tabla")
                    ' hilitos becomes 1 only when the license number from frmRegistro.TextBox1 has
                    ' a row in licenciaconcedidas. If the query raises a MySqlException, hilitos
                    ' stays 0, and the code takes the not-found branch.
                    If dsdatos.Tables(0).Rows.Count > 0 Then
                        hilitos = 1
                    End If
                Catch ex As MySqlException
                Finally
                End Try

                If hilitos = 1 Then
                    'INSERTA LICENCIAS REGISTRADAS
                    Dim serialADD As String = ""
                    ' The hard disk serial from frmPrincipal.GetHDSerial is saved with the
                    ' registration, along with the machine name.
                    serialADD = frmPrincipal.GetHDSerial()
                    consultaSQL = "select * from hps.licenciaregistradas where numeroLicencia=@licencia"
                    cmd2.Connection = conn2
                    cmd2.CommandText = consultaSQL
                    cmd2.Parameters.AddWithValue("@licencia", frmRegistro.TextBox1.Text)
                    Dim regCMD As Integer = cmd2.ExecuteNonQuery

                    ' This looks the license number up again in licenciaregistradas. The insert
                    ' below runs only when no row exists, so a number that is already registered
                    ' is not inserted a second time.
                    comando = New MySqlCommand(consultaSQL, conn2)
                    comando.Parameters.AddWithValue("@licencia", frmRegistro.TextBox1.Text)
                    dsdatos = New DataSet   ''' es el conjunto de datos
                    adaptador = New MySqlDataAdapter
                    Try
                        adaptador.SelectCommand = comando ''indicamos el comando que debera utilizar
                        adaptador.Fill(dsdatos, "Tabla")
                        If dsdatos.Tables(0).Rows.Count = 0 Then
                            consultaSQL = "insert into hps.licenciaregistradas(numeroLicencia,numeroClave,activa,fechaActivacion,numeroVersion,hdsn,nombrePC) values(@licencia,@clave,1,@fecha,@version,@hdsn,@nombrePC)"
                            cmd2.Connection = conn2
                            cmd2.CommandText = consultaSQL
                            ' cmd2 still holds the @licencia parameter from the earlier statement,
                            ' so its parameters are cleared before the insert's parameters are
                            ' added.
                            cmd2.Parameters.Clear()
                            cmd2.Parameters.AddWithValue("@licencia", frmRegistro.TextBox1.Text)
                            cmd2.Parameters.AddWithValue("@clave", frmRegistro.TextBox2.Text)
                            ' The date is joined from unpadded parts, so month 3 and day 7 produce
                            ' the segments "-3-7".
                            cmd2.Parameters.AddWithValue("@fecha", Now.Year & "-" & Now.Month & "-" & Now.Day)
                            cmd2.Parameters.AddWithValue("@version", versionHPS)
                            cmd2.Parameters.AddWithValue("@hdsn", serialADD)
                            cmd2.Parameters.AddWithValue("@nombrePC", My.Computer.Name)
                            regCMD = cmd2.ExecuteNonQuery
                        End If
                    Catch ex As MySqlException
                    Finally
                    End Try

                    Try
                        Dim ubicacion As String = AppDomain.CurrentDomain.BaseDirectory & "\configuracion\hps_licencia.ini"
                        ' Only indexes 1, 2, 3 and 5 of the existing file are replaced; every
                        ' other line is written back unchanged. The file must therefore already
                        ' have at least six lines. KEY and DESCRIP both receive the trimmed key
                        ' from TextBox2.
                        Dim lines As String() = System.IO.File.ReadAllLines(ubicacion)
                        lines(1) = "ID=HPS_PRO"
                        lines(2) = "KEY=" & frmRegistro.TextBox2.Text.Trim
                        lines(3) = "DESCRIP=" & frmRegistro.TextBox2.Text.Trim
                        lines(5) = "IDLICENCIA=" & frmRegistro.TextBox1.Text.Trim
                        System.IO.File.WriteAllLines(ubicacion, lines)
                        ' The value 11 is set for the success dialog. The form is hidden first so
                        ' only the dialog is visible.
                        parametro1Formulario = 11
                        Me.Visible = False
                        frmMensajesVersiones.ShowDialog()
                        frmMensajesVersiones.Dispose()
                    Catch ex As MySqlException
                        MsgBox(frm24Etiquetas(3) & vbCrLf & vbCrLf & ex.ErrorCode & " " & ex.Message, MsgBoxStyle.Critical)
                        Me.Close()
                    End Try
                    'matamos FUENTE DE LA CONEXION PRINCIPAL
                    conn2.Close()
                    ' After the connection is closed, the application restarts, so it starts again
                    ' with the rewritten ini file.
                    Application.Restart()
                Else
                    ' When the license is not among the granted ones, the connection is closed and
                    ' the dialog is shown with value 12. The form then closes without touching the
                    ' ini file.
                    conn2.Close()
                    Timer1.Enabled = False
                    Me.Visible = False
                    parametro1Formulario = 12
                    frmMensajesVersiones.ShowDialog()
                    frmMensajesVersiones.Dispose()
                    Me.Close()
                End If

            Catch ex As MySqlException
            Finally
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Goes through every running process and kills each one whose process name is exactly "plink".
    ''' </summary>
    Private Sub cerrarPlink()
        Dim pList() As Process = Process.GetProcesses
        For J As Integer = 0 To pList.Length - 1
            If pList(J).ProcessName = "plink" Then
                pList(J).Kill()
            End If
        Next
    End Sub
End Class
