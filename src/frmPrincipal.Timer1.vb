Imports MySql.Data.MySqlClient
Imports System.IO

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick tries to reach the MySQL server and register or check this machine's free licence.
    ''' Failed connection attempts leave the timer running so the next tick retries. Once the
    ''' connection opens, the timer is stopped and the rest runs once: look up the key, insert or
    ''' update the row for the application language, show version dialogs, then write the key into
    ''' the local licence file.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Dim serialHD As String
        Dim licencia As String
        Dim clave As String
        Dim consulta As MySqlCommand
        Dim consulta2 As MySqlCommand
        Dim adaptador As MySqlDataAdapter
        Dim ds As DataSet
        Dim result As Integer
        Dim sql As String = Nothing
        Dim login As String
        Dim arrRows() As String
        Dim dse As DataSet
        Dim dsv As DataSet
        Dim actualizaVersion1 As String

        ' intentosREGISTRO counts connection attempts across ticks. Once it is above 1, the server
        ' is not contacted again: the timer stops and FREE_VALIDA is set to 1 as it is for a free
        ' row that is not blocked.
        If intentosREGISTRO > 1 Then

            Timer1.Enabled = False
            FREE_VALIDA = 1

        Else

            ' The counter goes up before the connection is tried, so an attempt that throws still
            ' counts toward the limit checked above.
            intentosREGISTRO = intentosREGISTRO + 1

            conexion = New MySql.Data.MySqlClient.MySqlConnection()
            ' The connection string is built from the txtServidor, txtUSER, txtPASS and txtPORT
            ' fields. The database is fixed to hps, but every query below names its tables with an
            ' explicit schema prefix.
            conexion.ConnectionString = "server=" + txtServidor + ";user id=" + txtUSER + ";password=" + txtPASS + ";port=" + txtPORT + ";database=hps"

            Try

                If conexion.State = CType(-1, ConnectionState) Then

                    conexion.Close()

                End If

                ' A MySqlException from Open is swallowed by the outermost handler and leaves the
                ' timer enabled, which is what makes the retry on the next tick happen.
                conexion.Open()

                ' The timer is switched off only after a successful Open, so a tick firing mid-run
                ' cannot repeat the registration on an open connection.
                Timer1.Enabled = False
                conexionMYSQLOK = 1
                serialHD = GetHDSerial()
                licencia = serialHD + "FREE"
                ' The key comes from the disk serial plus the FREE suffix passed through
                ' getSHA1Hash. A later run on the same disk therefore looks up the same row, as
                ' long as that function returns the same output for the same input.
                clave = getSHA1Hash(licencia)

                Try

                    ' This command object is used only by the insert branch. The lookup and the
                    ' updates each build their own command on the same connection.
                    consulta = New MySqlCommand

                    ' The language picks one table per language, and "mixta" shares the Spanish
                    ' table. For a value not listed, sql stays Nothing. The resulting exception is
                    ' not a MySqlException, so it ends up in the general handler near the end,
                    ' which also skips the Close.
                    Select Case IDIOMA_APLICACION

                        Case "spanish"
                            sql = "select * from ralterix.licenciafree_esp where claveFREE=@clave"
                        Case "ruso"
                            sql = "select * from ralterix.licenciafree_rus where claveFREE=@clave"
                        Case "mixta"
                            sql = "select * from ralterix.licenciafree_esp where claveFREE=@clave"
                        Case "ingles"
                            sql = "select * from ralterix.licenciafree_eng where claveFREE=@clave"
                        Case "italiano"
                            sql = "select * from ralterix.licenciafree_ita where claveFREE=@clave"
                        Case "frances"
                            sql = "select * from ralterix.licenciafree_fra where claveFREE=@clave"
                        Case "frances_teltelio"
                            sql = "select * from ralterix.licenciafree_fra_teltelio where claveFREE=@clave"
                        Case "chino"
                            sql = "select * from ralterix.licenciafree_chino where claveFREE=@clave"
                        Case "aleman"
                            sql = "select * from ralterix.licenciafree_aleman where claveFREE=@clave"

                    End Select

                    consulta2 = New MySqlCommand(sql, conexion)
                    ' The key is passed as a parameter, so the hash text is never spliced into the
                    ' SQL.
                    consulta2.Parameters.AddWithValue("@clave", clave)
                    ds = New DataSet
                    adaptador = New MySqlDataAdapter()

                    Try

                        adaptador.SelectCommand = consulta2
                        ' Fill both runs the SELECT and loads the matches into a table named
                        ' Tabla, reached below as Tables(0).
                        adaptador.Fill(ds, "Tabla")

                        ' No row for this key means the machine is not registered yet, so a new
                        ' row is inserted. Otherwise the existing row decides between blocking the
                        ' application and refreshing the registration.
                        If ds.Tables(0).Rows.Count = 0 Then

                            ' la instalación es FREE
                            GeoIP()

                            ' GeoIP runs just before the insert that reads ipRegistro,
                            ' CiudadRegistro and PaisRegistro. The insert uses the same
                            ' language-to-table mapping as the lookup so the row lands where the
                            ' next run will search.
                            Select Case IDIOMA_APLICACION
                                Case "spanish"
                                    ' freeactiva is written as literal 1, and both version and
                                    ' versionliberada get versionHPS. A fresh row therefore starts
                                    ' active, with the released version equal to the installed
                                    ' one.
                                    sql = "insert into ralterix.licenciafree_esp(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "ruso"
                                    sql = "insert into ralterix.licenciafree_rus(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "mixta"
                                    sql = "insert into ralterix.licenciafree_esp(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "ingles"
                                    sql = "insert into ralterix.licenciafree_eng(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "italiano"
                                    sql = "insert into ralterix.licenciafree_ita(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "frances"
                                    sql = "insert into ralterix.licenciafree_fra(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "frances_teltelio"
                                    sql = "insert into ralterix.licenciafree_fra_teltelio(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "chino"
                                    sql = "insert into ralterix.licenciafree_chino(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"
                                Case "aleman"
                                    sql = "insert into ralterix.licenciafree_aleman(fechaRegistro,direccionIP,ciudad,pais,claveFREE,version,freeactiva,hdsn,nombrePC,idioma,versionliberada) values(@fecha,@ip,@ciudad,@pais,@clave,@version,1,@hdsn,@nombrePC,@idioma,@versionliberada)"

                            End Select

                            Try

                                consulta.Connection = conexion
                                consulta.CommandText = sql
                                ' The date is built as year-month-day from separate parts without
                                ' zero padding, so single-digit months and days appear as one
                                ' digit.
                                consulta.Parameters.AddWithValue("@fecha", CStr(Now.Year) + "-" + CStr(Now.Month) + "-" + CStr(Now.Day))
                                consulta.Parameters.AddWithValue("@ip", ipRegistro)
                                consulta.Parameters.AddWithValue("@ciudad", CiudadRegistro)
                                consulta.Parameters.AddWithValue("@pais", PaisRegistro)
                                consulta.Parameters.AddWithValue("@clave", clave)
                                consulta.Parameters.AddWithValue("@version", versionHPS)
                                consulta.Parameters.AddWithValue("@hdsn", serialHD)
                                consulta.Parameters.AddWithValue("@nombrePC", My.Computer.Name)
                                consulta.Parameters.AddWithValue("@idioma", lengua)
                                consulta.Parameters.AddWithValue("@versionliberada", versionHPS)
                                ' A MySqlException during the insert is swallowed. Execution still
                                ' goes on to the licence-file write below, so the local file gets
                                ' the key even if the server row was not created.
                                result = consulta.ExecuteNonQuery()

                                licencia = serialHD + "FREE"
                                ' This recomputes clave from the same serialHD and suffix used for
                                ' the lookup, so with the same hash output it holds the value it
                                ' already had.
                                clave = getSHA1Hash(licencia)

                            Catch ex As MySql.Data.MySqlClient.MySqlException

                            End Try

                        Else

                            ' AQUI SE DETECTA QUE LA VERSIÓN FREE DEL USUARIO LA HA BLOQUEADO EL ADMINISTRADOR
                            If CInt(ds.Tables(0).Rows(0).Item(7)) = 0 Then

                                frmMensajesVersiones.Close()
                                ' The default form instance is closed and disposed first, so the
                                ' ShowDialog below opens a freshly created instance with the new
                                ' parameter.
                                frmMensajesVersiones.Dispose()

                                ' parametro1Formulario is set before the dialog opens. This path
                                ' uses 2, and the newer-version path below uses 4.
                                parametro1Formulario = 2

                                frmMensajesVersiones.ShowDialog()
                                frmMensajesVersiones.Dispose()

                                conexion.Close()

                                ' Application.Exit does not leave this method by itself. Execution
                                ' continues through the licence-file write and FREE_LOCAL below
                                ' before the application shuts down.
                                Application.Exit()

                            Else

                                frmMensajesVersiones.Close()
                                frmMensajesVersiones.Dispose()

                                ' FREE_VALIDA is set as soon as the row is known to be active,
                                ' before any of the update queries run.
                                FREE_VALIDA = 1

                                ' AQUI RESGISTRO EN LA BBDD LA LICENCIA FREE LIBERADA ULTIMA DEL USUARIO, ASI LUEGO EL ADMIN SE ENTERA!!
                                If IsDBNull(ds.Tables(0).Rows(0).Item(11)) Then

                                    Select Case IDIOMA_APLICACION
                                        Case "spanish"
                                            sql = "update ralterix.licenciafree_esp set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "ruso"
                                            sql = "update ralterix.licenciafree_rus set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "mixta"
                                            sql = "update ralterix.licenciafree_esp set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "ingles"
                                            sql = "update ralterix.licenciafree_eng set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "italiano"
                                            sql = "update ralterix.licenciafree_ita set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "frances"
                                            sql = "update ralterix.licenciafree_fra set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "frances_teltelio"
                                            sql = "update ralterix.licenciafree_fra_teltelio set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "chino"
                                            sql = "update ralterix.licenciafree_chino set versionliberada=@versionliberada where claveFREE=@clave"
                                        Case "aleman"
                                            sql = "update ralterix.licenciafree_aleman set versionliberada=@versionliberada where claveFREE=@clave"

                                    End Select

                                    dse = New DataSet
                                    consulta2 = New MySqlCommand(sql, conexion)
                                    consulta2.Parameters.AddWithValue("@versionliberada", versionHPS)
                                    consulta2.Parameters.AddWithValue("@clave", clave)
                                    dse = New DataSet

                                    adaptador = New MySqlDataAdapter

                                    Try

                                        adaptador.SelectCommand = consulta2
                                        ' Fill is used to execute an UPDATE. It returns no rows,
                                        ' so dse stays empty and serves only as a target. Database
                                        ' errors here are swallowed.
                                        adaptador.Fill(dse, "Tabla1")

                                    Catch ex As MySql.Data.MySqlClient.MySqlException

                                    End Try

                                    actualizaVersion1 = versionHPS

                                Else

                                    ' When index 11 already has a value, it becomes the version
                                    ' compared against versionHPS below.
                                    actualizaVersion1 = CStr(ds.Tables(0).Rows(0).Item(11))

                                End If

                                ' ACTUALIZA TABLA DE REGISTROS RALTERIX SEGÚN IDIOMA DE LA APLICACION

                                GeoIP()

                                ' This refreshes the row with the current machine name, disk
                                ' serial, location, language and installed version. It runs on
                                ' every successful start of a non-blocked installation.
                                Select Case IDIOMA_APLICACION

                                    Case "spanish"
                                        sql = "update ralterix.licenciafree_esp set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "ruso"
                                        sql = "update ralterix.licenciafree_rus set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "mixta"
                                        sql = "update ralterix.licenciafree_esp set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "ingles"
                                        sql = "update ralterix.licenciafree_eng set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "italiano"
                                        sql = "update ralterix.licenciafree_ita set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "frances"
                                        sql = "update ralterix.licenciafree_fra set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "frances_teltelio"
                                        sql = "update ralterix.licenciafree_fra_teltelio set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "chino"
                                        sql = "update ralterix.licenciafree_chino set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                    Case "aleman"
                                        sql = "update ralterix.licenciafree_aleman set version=@version,fechaRegistro=@fecha,hdsn=@hdsn,nombrePC=@nombrePC,direccionIP=@ip,ciudad=@ciudad,pais=@pais,idioma=@idioma where claveFREE=@clave"

                                End Select

                                dsv = New DataSet
                                consulta2 = New MySqlCommand(sql, conexion)
                                consulta2.Parameters.AddWithValue("@version", versionHPS)
                                ' The date uses the same unpadded year-month-day format as the
                                ' insert.
                                consulta2.Parameters.AddWithValue("@fecha", CStr(Now.Year) + "-" + CStr(Now.Month) + "-" + CStr(Now.Day))
                                consulta2.Parameters.AddWithValue("@hdsn", serialHD)
                                consulta2.Parameters.AddWithValue("@nombrePC", My.Computer.Name)
                                consulta2.Parameters.AddWithValue("@ip", ipRegistro)
                                consulta2.Parameters.AddWithValue("@ciudad", CiudadRegistro)
                                consulta2.Parameters.AddWithValue("@pais", PaisRegistro)
                                consulta2.Parameters.AddWithValue("@idioma", lengua)
                                consulta2.Parameters.AddWithValue("@clave", clave)
                                dsv = New DataSet

                                adaptador = New MySqlDataAdapter

                                Try

                                    adaptador.SelectCommand = consulta2
                                    ' As with the earlier update, Fill only executes the
                                    ' statement. A failure here is swallowed and does not stop the
                                    ' version check.
                                    adaptador.Fill(dsv, "Tabla1")

                                Catch ex As MySql.Data.MySqlClient.MySqlException

                                End Try

                                ' en "actualizaVersion1" está leida la BBDD, el campo "versionLiberada" que le definimos antes y es la
                                ' version más nueva liberada para la instalacion FREE!!

                                ' en "versionRALTERIX" está en la última installación

                                If actualizaVersion1 > versionHPS Then

                                    parametro1Formulario = 4
                                    ' The released version is handed to the dialog through
                                    ' parametro2FormularioCadena, together with mode 4.
                                    parametro2FormularioCadena = actualizaVersion1

                                    frmMensajesVersiones.ShowDialog()
                                    frmMensajesVersiones.Dispose()

                                End If

                            End If

                        End If

                        ' VAMOS A APROVECHAR PARA GRABAR EL CÓDIGO ENCRIPTADO EN LA LICENCIA FREE QUE HEMOS GRABADO EN
                        ' LA CARPETA DEL PROGRAMA

                        login = AppDomain.CurrentDomain.BaseDirectory + "configuracion\hps_licencia.ini"
                        arrRows = File.ReadAllLines(login)
                        ' The licence file must have at least five lines, because the fifth one
                        ' (index 4) is overwritten with ESTADO= followed by the key. A shorter or
                        ' missing file throws an exception that the general handler catches, so
                        ' FREE_LOCAL is not set and the connection is not closed. This write runs
                        ' after the first registration, the blocked path and the normal path
                        ' alike.
                        arrRows(4) = "ESTADO=" + clave

                        Try

                            File.WriteAllLines(login, arrRows)

                        Catch eX1 As Exception

                            ' The rethrown exception is not a MySqlException, so it skips the
                            ' handler just below and is absorbed by the general one. FREE_LOCAL
                            ' then stays unchanged.
                            Throw eX1

                        End Try

                        ' FREE_LOCAL is set only after the key has been written to the local file.
                        FREE_LOCAL = 1

                    Catch ex As MySql.Data.MySqlClient.MySqlException

                    End Try

                    ' The connection is closed here only when no exception escaped the steps
                    ' above. The error paths return without calling Close.
                    conexion.Close()

                Catch ex As Exception

                End Try

            Catch ex As MySql.Data.MySqlClient.MySqlException

            End Try

        End If

    End Sub

End Class
