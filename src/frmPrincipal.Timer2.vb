Imports System
Imports System.Math
Imports System.IO
Imports System.Management
Imports System.Convert
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick is one attempt to check this machine's free licence against the MySQL database.
    ''' intentosVALIDACION counts the attempts. Once it is above 1, the timer stops,
    ''' frmMensajesVersiones is closed and FREE_VALIDA is set to 1, so the program continues with no
    ''' server answer. Every exception inside is swallowed. If the connection fails, the timer stays
    ''' enabled and the next tick retries.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        ' This is the give-up branch. It runs on a tick where the counter already exceeds 1,
        ' whatever happened on earlier ticks.
        If intentosVALIDACION > 1 Then
            Timer2.Enabled = False
            frmMensajesVersiones.Close()
            frmMensajesVersiones.Dispose()
            FREE_VALIDA = 1
        Else
            ' The counter is raised before the connection is tried, so an attempt that fails still
            ' counts toward the limit.
            intentosVALIDACION = intentosVALIDACION + 1
            Try
                conexion = New MySqlConnection
                ' The server, user, password and port come from txtServidor, txtUSER, txtPASS and
                ' txtPORT. The schema is always hps, which is also why every query below names its
                ' tables as hps.something.
                conexion.ConnectionString = "server=" & txtServidor & ";user id=" & txtUSER & ";password=" & txtPASS & ";port=" & txtPORT & ";database=hps;"
                If conexion.State = True Then conexion.Close()
                conexion.Open()

                ' The timer is stopped only after Open succeeds. If Open throws, the outer Catch
                ' ex As Exception swallows it and the timer keeps running for a retry. Once
                ' connected, no further retry happens, even if a later query fails.
                Timer2.Enabled = False

                ' The lookup key is built from this machine's disk serial plus the fixed suffix
                ' "FREE", passed through getSHA1Hash. The same serial gives the same key, so this
                ' machine always finds the same claveFREE row, and the insert below stores that
                ' same value.
                Dim NumerodeserialRS As String = GetHDSerial()
                Dim clave As String = NumerodeserialRS & "FREE"
                Dim cifrado As String = getSHA1Hash(clave)
                Try
                    Dim cmd As New MySqlCommand
                    Dim consultaLinea As String
                    ' The language picks which licence table is used. "mixta" shares the Spanish
                    ' table. Any other value leaves consultaLinea unassigned. The same mapping is
                    ' repeated for each query further down.
                    Select Case IDIOMA_APLICACION
                        Case Is = "spanish"
                            consultaLinea = "select * from hps.licenciafree_esp where claveFREE=@claveFREE"
                        Case Is = "ruso"
                            consultaLinea = "select * from hps.licenciafree_rus where claveFREE=@claveFREE"
                        Case Is = "mixta"
                            consultaLinea = "select * from hps.licenciafree_esp where claveFREE=@claveFREE"
                        Case Is = "ingles"
                            consultaLinea = "select * from hps.licenciafree_eng where claveFREE=@claveFREE"
                        Case Is = "italiano"
                            consultaLinea = "select * from hps.licenciafree_ita where claveFREE=@claveFREE"
                        Case Is = "frances"
                            consultaLinea = "select * from hps.licenciafree_fra where claveFREE=@claveFREE"
                        Case Is = "frances_dupont"
                            consultaLinea = "select * from hps.licenciafree_fra_dupont where claveFREE=@claveFREE"
                        Case Is = "chino"
                            consultaLinea = "select * from hps.licenciafree_chino where claveFREE=@claveFREE"
                        Case Is = "aleman"
                            consultaLinea = "select * from hps.licenciafree_aleman where claveFREE=@claveFREE"
                    End Select
                    Dim consulta As New MySqlCommand(consultaLinea, conexion)
                    ' The key is sent as a parameter, not pasted into the SQL text.
                    consulta.Parameters.AddWithValue("@claveFREE", cifrado)
                    Dim objDs As New DataSet
                    Dim MySqlDA As New MySqlDataAdapter

                    Try
                        MySqlDA.SelectCommand = consulta
                        ' Fill runs the SELECT and puts the rows into a table named "Tabla". That
                        ' table is also objDs.Tables(0), because the DataSet starts empty.
                        MySqlDA.Fill(objDs, "Tabla")
                        ' A row means this machine is already registered and goes to the checks
                        ' below. No row means a first run, which goes to the insert in the Else
                        ' branch.
                        If objDs.Tables(0).Rows.Count > 0 Then
                            ' Column 7 is read by position, not by name. It selects one of three
                            ' outcomes: 0, 2 or any other value. For 0, the form is reopened with
                            ' parametro1Formulario = 2 as a modal dialog, then the connection and
                            ' the main form are closed.
                            If CInt(objDs.Tables(0).Rows(0).Item(7)) = 0 Then
                                frmMensajesVersiones.Close()
                                parametro1Formulario = 2

                                ' el aviso 16 sigue abierto hasta que acabe este tick: el aviso de bloqueo va en otra ventana
                                Dim avisoBloqueo As New frmMensajesVersiones
                                avisoBloqueo.ShowDialog()
                                avisoBloqueo.Dispose()
                                conexion.Close()
                                ' Closing the main form here runs only after the modal notice from
                                ' the line above has been dismissed.
                                Me.Close()
                            Else
                                If CInt(objDs.Tables(0).Rows(0).Item(7)) = 2 Then
                                    FREE_VALIDA = 1
                                    ' BaseDirectory normally ends with a separator, so this path
                                    ' can contain a doubled backslash, which Windows file APIs
                                    ' accept.
                                    Dim ficherohps As String = System.AppDomain.CurrentDomain.BaseDirectory + "\configuracion\hps.ini"
                                    Dim lineas As String() = File.ReadAllLines(ficherohps)
                                    lineas(3) = "aht81PjYaCI="
                                    File.WriteAllLines(ficherohps, lineas)

                                    frmMensajesVersiones.Close()
                                    frmMensajesVersiones.Dispose()
                                Else
                                    ' For any other value of column 7, the user is let in. The
                                    ' row's version and location data are then refreshed.
                                    frmMensajesVersiones.Close()
                                    frmMensajesVersiones.Dispose()

                                    FREE_VALIDA = 1

                                    Dim versionMysql As String
                                    ' Column 11, read by position, holds the released version for
                                    ' this row. When it is NULL, the running versionHPS is written
                                    ' into versionliberada and also used for the comparison below.
                                    ' That makes the comparison false, so no version notice
                                    ' appears on this run.
                                    If IsDBNull(objDs.Tables(0).Rows(0).Item(11)) Then

                                        Select Case IDIOMA_APLICACION
                                            Case Is = "spanish"
                                                consultaLinea = "update hps.licenciafree_esp set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "ruso"
                                                consultaLinea = "update hps.licenciafree_rus set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "mixta"
                                                consultaLinea = "update hps.licenciafree_esp set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "ingles"
                                                consultaLinea = "update hps.licenciafree_eng set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "italiano"
                                                consultaLinea = "update hps.licenciafree_ita set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "frances"
                                                consultaLinea = "update hps.licenciafree_fra set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "frances_dupont"
                                                consultaLinea = "update hps.licenciafree_fra_dupont set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "chino"
                                                consultaLinea = "update hps.licenciafree_chino set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                            Case Is = "aleman"
                                                consultaLinea = "update hps.licenciafree_aleman set versionliberada=@versionliberada where claveFREE=@claveFREE"
                                        End Select

                                        Dim objDs1 As New DataSet
                                        Dim consulta1 As New MySqlCommand(consultaLinea, conexion)
                                        consulta1.Parameters.AddWithValue("@versionliberada", versionHPS)
                                        consulta1.Parameters.AddWithValue("@claveFREE", cifrado)

                                        objDs1 = New DataSet
                                        MySqlDA = New MySqlDataAdapter

                                        Try
                                            ' The UPDATE is run through a data adapter's Fill.
                                            ' Fill executes the command, but the command returns
                                            ' no rows, so objDs1 stays empty. A MySqlException
                                            ' here is ignored, and versionMysql is set to
                                            ' versionHPS anyway.
                                            MySqlDA.SelectCommand = consulta1
                                            MySqlDA.Fill(objDs1, "Tabla1")

                                        Catch ex As MySql.Data.MySqlClient.MySqlException

                                        End Try
                                        versionMysql = versionHPS

                                    Else
                                        ' A non-NULL value is converted implicitly to String for
                                        ' the comparison below.
                                        versionMysql = objDs.Tables(0).Rows(0).Item(11)
                                    End If

                                    ' Each start overwrites the stored IP address, city, country
                                    ' and language for this key with the current values of
                                    ' ipRegistro, CiudadRegistro, PaisRegistro and lengua.
                                    Select Case IDIOMA_APLICACION
                                        Case Is = "spanish"
                                            consultaLinea = "update hps.licenciafree_esp set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "ruso"
                                            consultaLinea = "update hps.licenciafree_rus set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "mixta"
                                            consultaLinea = "update hps.licenciafree_esp set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "ingles"
                                            consultaLinea = "update hps.licenciafree_eng set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "italiano"
                                            consultaLinea = "update hps.licenciafree_ita set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "frances"
                                            consultaLinea = "update hps.licenciafree_fra set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "frances_dupont"
                                            consultaLinea = "update hps.licenciafree_fra_dupont set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "chino"
                                            consultaLinea = "update hps.licenciafree_chino set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                        Case Is = "aleman"
                                            consultaLinea = "update hps.licenciafree_aleman set direccionIP=@direccionIP,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@claveFREE"
                                    End Select

                                    Dim consulta2 As New MySqlCommand(consultaLinea, conexion)
                                    consulta2.Parameters.AddWithValue("@direccionIP", ipRegistro)
                                    consulta2.Parameters.AddWithValue("@ciudad", CiudadRegistro)
                                    consulta2.Parameters.AddWithValue("@pais", PaisRegistro)
                                    consulta2.Parameters.AddWithValue("@idioma", lengua)
                                    consulta2.Parameters.AddWithValue("@claveFREE", cifrado)
                                    Dim objDs2 As New DataSet
                                    Dim MySqlDA2 As New MySqlDataAdapter

                                    Try
                                        MySqlDA2.SelectCommand = consulta2
                                        ' This update is also run through Fill. Its failures are
                                        ' swallowed, so a failed refresh never blocks the user.
                                        MySqlDA2.Fill(objDs2, "Tabla1")
                                    Catch ex As MySql.Data.MySqlClient.MySqlException

                                    End Try

                                    ' If the server has a released version above the running one,
                                    ' frmMensajesVersiones opens modally in mode 4. The newer
                                    ' version is passed as its text parameter.
                                    If versionMysql > versionHPS Then
                                        parametro1Formulario = 4
                                        parametro2FormularioCadena = versionMysql

                                        frmMensajesVersiones.ShowDialog()
                                        frmMensajesVersiones.Dispose()
                                    End If
                                End If
                            End If
                            ' This closes the connection for every outcome of the registered-row
                            ' path. The value-0 outcome has already closed it once.
                            conexion.Close()
                        Else
                            ' This is the first-run path. The user is let in before the insert is
                            ' tried, so a failed registration does not block anything. GeoIP() is
                            ' called before ipRegistro, CiudadRegistro and PaisRegistro are bound
                            ' below.
                            FREE_VALIDA = 1
                            GeoIP()
                            Select Case IDIOMA_APLICACION
                                Case Is = "spanish"
                                    ' The registration date is put into the SQL text as
                                    ' year-month-day with no zero padding for month or day.
                                    ' freeactiva is a literal 1. versionliberada starts equal to
                                    ' the running version, so the version notice can only appear
                                    ' after the server row has been changed.
                                    consultaLinea = "insert into hps.licenciafree_esp(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "ruso"
                                    consultaLinea = "insert into hps.licenciafree_rus(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "mixta"
                                    consultaLinea = "insert into hps.licenciafree_esp(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "ingles"
                                    consultaLinea = "insert into hps.licenciafree_eng(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "italiano"
                                    consultaLinea = "insert into hps.licenciafree_ita(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "frances"
                                    consultaLinea = "insert into hps.licenciafree_fra(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "frances_dupont"
                                    consultaLinea = "insert into hps.licenciafree_fra_dupont(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "chino"
                                    consultaLinea = "insert into hps.licenciafree_chino(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case Is = "aleman"
                                    consultaLinea = "insert into hps.licenciafree_aleman(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values('" & Now.Year & "-" & Now.Month & "-" & Now.Day & "',@direccionIP,@ciudad,@pais,@claveFREE,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                            End Select
                            Try
                                ' cmd was created at the top of the outer Try and is used only
                                ' here. Its parameters are the ones added below, in the same order
                                ' as the VALUES list.
                                cmd.Connection = conexion
                                cmd.CommandText = consultaLinea
                                cmd.Parameters.AddWithValue("@direccionIP", ipRegistro)
                                cmd.Parameters.AddWithValue("@ciudad", CiudadRegistro)
                                cmd.Parameters.AddWithValue("@pais", PaisRegistro)
                                cmd.Parameters.AddWithValue("@claveFREE", cifrado)
                                cmd.Parameters.AddWithValue("@version", versionHPS)
                                cmd.Parameters.AddWithValue("@hdsn", NumerodeserialRS)
                                ' The Windows computer name is stored next to the disk serial.
                                ' hdsn keeps the raw serial, while claveFREE holds its hash.
                                cmd.Parameters.AddWithValue("@nombrePC", My.Computer.Name)
                                cmd.Parameters.AddWithValue("@idioma", lengua)
                                cmd.Parameters.AddWithValue("@versionliberada", versionHPS)
                                Dim n As Integer = cmd.ExecuteNonQuery()
                                clave = NumerodeserialRS & "FREE"
                                cifrado = getSHA1Hash(clave)
                            Catch ex As MySql.Data.MySqlClient.MySqlException

                            End Try
                            ' The message form is closed whether or not the insert succeeded,
                            ' because insert errors are swallowed just above.
                            frmMensajesVersiones.Close()
                            frmMensajesVersiones.Dispose()

                        End If
                    Catch ex As MySql.Data.MySqlClient.MySqlException

                    End Try
                Catch ex As MySql.Data.MySqlClient.MySqlException

                End Try

            Catch ex As Exception

            End Try
        End If

    End Sub

End Class
