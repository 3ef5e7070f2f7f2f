Imports System.IO
''' <summary>
''' Windows Forms dialog that runs the whole installation when OK is pressed. It shares module-level
''' state with the rest of the installer: the install and shortcut flags, the server path and the
''' reloj-control settings. Cancel exits the application. Clicking the company label deletes the
''' stored company registration.
''' </summary>
Public Class Dialog2

    ''' <summary>
    ''' Runs the whole install on the UI thread. It clears the old startup entries, then handles the
    ''' main package, then the POS/visor components, then the reloj-control component, and finally
    ''' removes the temp folder. A failed Descarga calls DestroyHandle and then End, which stops the
    ''' process at once, so no later step and no cleanup runs. Most other failures only show a
    ''' MsgBox and let the install continue.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click


        ' Silent-install switches passed only to bullzip.exe; the other installers get their own
        ' literal arguments.
        Dim parametros As String = "/SILENT /NOCANCEL /NORESTART"
        Dim accesoPririrex = desktopDirectory & "\pririrex.lnk"
        Dim accesoPririrexAnterior = desktopDirectory & "\PRIRIREX-Anterior.lnk"
        Dim ruta_server As String = rutaServidor
        Dim ruta_temp = "c:\instalacion"
        ' Copies the temp path into the shared rutaTemporal because CrearExcepcionesFirewall
        ' builds its download path from it rather than from this local variable.
        rutaTemporal = ruta_temp
        Dim win7zInstalado As Boolean = False

        Hide()

        ' Dialog4 opens modally at this dialog's position, so nothing below runs until the user
        ' closes it.
        Dim f4 As New Dialog4 With {.StartPosition = FormStartPosition.Manual}
        Dim l4 = Me.Location
        f4.Location = New Point(l4.X, l4.Y)

        f4.ShowDialog()

        ' Dialog5 opens modeless at the same spot and stays visible during the long blocking work;
        ' it is closed again near the end.
        Dim f5 As New Dialog5
        f5.StartPosition = FormStartPosition.Manual
        f5.Location = New Point(l4.X, l4.Y)


        f5.Show()
        ' Lets Dialog5 paint before the blocking calls below tie up the UI thread.
        Application.DoEvents()
        MatarProcesos()

        ' Each startup entry is deleted in its own empty Try, so one locked or missing path does
        ' not stop the others. Removing initPos.vbs and initPrinter.vbs here also lets the
        ' File.Copy calls further down succeed, because that overload does not overwrite.
        Try
            File.Delete(startupDirectory & "/impresion.exe.lnk")

        Catch
        End Try

        Try
            File.Delete(startupDirectory & "/pos.exe.lnk")
        Catch
        End Try

        Try
            File.Delete(startupDirectory & "/impresion.lnk")
        Catch
        End Try

        Try
            File.Delete(startupDirectory & "/pos.lnk")
        Catch
        End Try


        Try
            File.Delete(startupDirectory & "/initPos.vbs")
        Catch
        End Try

        Try
            File.Delete(startupDirectory & "/initPrinter.vbs")
        Catch
        End Try

        ' Every package is downloaded before the existing install is touched, so a download
        ' failure ends the process while c:\pririrex is still intact.
        If instalaPririrex = True Then

            If Descarga(ruta_server & "/pririrex.zip", ruta_temp & "\pririrex.zip") = False Then
                DestroyHandle()
                End
            End If

            If Descarga(ruta_server & "/vfp.exe", ruta_temp & "\vfp.exe") = False Then
                DestroyHandle()
                End
            End If

            If Descarga(ruta_server & "/vfp2.exe", ruta_temp & "\vfp2.exe") = False Then
                DestroyHandle()
                End
            End If

            If Descarga(ruta_server & "/bullzip.exe", ruta_temp & "\bullzip.exe") = False Then
                DestroyHandle()
                End
            End If


            If Descarga(ruta_server & "/gslite.exe", ruta_temp & "\gslite.exe") = False Then
                DestroyHandle()
                End
            End If


            If Descarga(ruta_server & "/pdfpowertool_setup.exe", ruta_temp & "\pdfpowertool_setup.exe") = False Then
                DestroyHandle()
                End
            End If

            If Descarga(ruta_server & "/xpdfsetup.exe", ruta_temp & "\xpdfsetup.exe") = False Then
                DestroyHandle()
                End
            End If

            ' Unlike the shared packages, update.zip comes from the company's own server
            ' subfolder, rutempresa.
            If Descarga(ruta_server & "/" & rutempresa & "/update.zip", ruta_temp & "\update.zip") = False Then
                DestroyHandle()
                End
            End If

            ' The download depends on the OS bitness, but both variants are saved under the same
            ' local name, 7z.exe, so later steps need no branch.
            If System.Environment.Is64BitOperatingSystem Then
                If Descarga(ruta_server & "/7z64.exe", ruta_temp & "\7z.exe") = False Then
                    DestroyHandle()
                    End
                End If
            Else
                If Descarga(ruta_server & "/7z32.exe", ruta_temp & "\7z.exe") = False Then
                    DestroyHandle()
                    End
                End If
            End If

            ' menu_central.exe and the processes in MatarProcesos are ended here, just before the
            ' old folder is moved.
            CorrePrograma(taskkill, "/T /F /IM " & "menu_central.exe")

            MatarProcesos()

            AplicarAttrib("c:\pririrex")
            AplicarAttrib("c:\xpymeanterior")
            CrearDiretorio(ruta_temp)

            ' Keeps exactly one previous install. Any older c:\xpymeanterior and its desktop
            ' shortcut are removed, the current c:\pririrex is renamed to it, and a
            ' "PRIRIREX-Anterior" shortcut is created. If the delete fails, Directory.Move throws
            ' because the destination still exists; the outer Catch reports it and the new version
            ' is still unpacked.
            If IO.Directory.Exists("c:\pririrex") Then
                Try
                    If IO.Directory.Exists("c:\xpymeanterior") Then
                        Try
                            IO.Directory.Delete("c:\xpymeanterior", True)
                        Catch ex As Exception
                            MsgBox(vbNewLine & ex.Message)
                        End Try
                        If File.Exists(desktopDirectory & "\PRIRIREX-Anterior.lnk") Then
                            Try
                                File.Delete(accesoPririrexAnterior)
                            Catch ex As Exception
                                MsgBox(vbNewLine & ex.Message)
                            End Try
                        End If
                    End If

                    IO.Directory.Move("c:\pririrex", "c:\xpymeanterior")
                    CreateShortCut("c:\xpymeanterior\pririrex.exe", desktopDirectory, "PRIRIREX-Anterior", "c:\xpymeanterior\")
                Catch ex As Exception
                    MsgBox(vbNewLine & ex.Message)
                End Try
            End If
            ' The old shortcut is removed here, and a new one is created after unzipping.
            If File.Exists(desktopDirectory & "\pririrex.lnk") Then
                Try
                    File.Delete(accesoPririrex)
                Catch ex As Exception
                    MsgBox(vbNewLine & ex.Message)
                End Try
            End If


            Try
                CorrePrograma(ruta_temp & "\7z.exe", "/S")
                ' Set only when CorrePrograma returns without throwing. A false value makes the
                ' next block download and run the installer again.
                win7zInstalado = True
            Catch ex As Exception
                MsgBox(vbNewLine & ex.Message)
            End Try


            Try
                CorrePrograma(ruta_temp & "\vfp.exe", "/S" & " " & "/v/qn")
            Catch ex As Exception
                MsgBox(vbNewLine & ex.Message)
            End Try

            Try
                CorrePrograma(ruta_temp & "\vfp2.exe", "/S" & " " & "/v/qn")
            Catch ex As Exception
                MsgBox(vbNewLine & ex.Message)
            End Try


            Try
                CorrePrograma(ruta_temp & "\bullzip.exe", parametros)
            Catch ex As Exception
                MsgBox(vbNewLine & ex.Message)
            End Try


            ' The main archive is extracted at C:\ and update.zip into C:\pririrex right after it.
            ' That order decides which copy of a shared file is written last.
            UnZip("C:\", ruta_temp & "\pririrex.zip")
            UnZip("C:\pririrex", ruta_temp & "\update.zip")
            CreateShortCut("c:\pririrex\pririrex.exe", desktopDirectory, "PRIRIREX", "c:\pririrex\")

            Dim resultadoOCX As Integer = 0

            resultadoOCX = DescargarOCX("richtx32.ocx")

            ' A result of 0 or 10 lets the install continue; any other code from DescargarOCX ends
            ' the process.
            If (resultadoOCX <> 0) And (resultadoOCX <> 10) Then
                DestroyHandle()
                End
            End If

        End If

        ' Everything in this block is shared by the three component flags. instalaMonitor is
        ' tested by its Boolean value directly, which is the same as comparing it to True.
        If instalaPririrex = True Or instalaTotem = True Or instalaMonitor Then

            ' win7zInstalado is False here when the main package was skipped or its 7z.exe run
            ' threw, so those cases get their own download and run.
            If win7zInstalado = False Then
                If System.Environment.Is64BitOperatingSystem Then
                    If Descarga(ruta_server & "/7z64.exe", ruta_temp & "\7z.exe") = False Then
                        DestroyHandle()
                        End
                    End If
                Else
                    If Descarga(ruta_server & "/7z32.exe", ruta_temp & "\7z.exe") = False Then
                        DestroyHandle()
                        End
                    End If
                End If
                Try
                    CorrePrograma(ruta_temp & "\7z.exe", "/S")
                    win7zInstalado = True
                Catch ex As Exception
                    MsgBox(vbNewLine & ex.Message)
                End Try
            End If

            Dim verificadorVX As String = ""
            Dim rutaDriverVX As String = ruta_temp & "\driver_pos\"
            verificadorVX = ruta_server & "/veriVX.zip"

            ' The package is saved as driverPos.zip and extracted into driver_pos\, whose
            ' setup.exe is then run silently.
            If Descarga(verificadorVX, ruta_temp & "\driverPos.zip") = False Then
                DestroyHandle()
                End
            End If
            UnZip(ruta_temp & "\driver_pos\", ruta_temp & "\driverPos.zip")
            CorrePrograma(ruta_temp & "\driver_pos\setup.exe", "/silent")

            ' GetValue returns the supplied default, Nothing, when the key or the InstallDir value
            ' is missing. In that case only, the USB driver package is downloaded and installed.
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\INGENICO\IngenicoUSBDrivers_3.32", "InstallDir", Nothing) Is Nothing Then
                If Descarga(ruta_server & "/ingenico.zip", ruta_temp & "\ingenico.zip") = False Then
                    DestroyHandle()
                    End
                End If
                UnZip(ruta_temp & "\driver_ing\", ruta_temp & "\ingenico.zip")
                CorrePrograma(ruta_temp & "\driver_ing\IngenicoUSBDrivers_3.32_setup_SIGNED.exe", "/S")
            End If

            If Descarga(ruta_server & "/pos.zip", ruta_temp & "\pos.zip") = False Then
                DestroyHandle()
                End
            End If
            ' If extraction or the copy fails, the exception is swallowed. The startup script is
            ' then simply not added, and the install goes on.
            Try
                UnZip("C:\pririrex\utils\pos\", ruta_temp & "\pos.zip")
                File.Copy("c:\pririrex\utils\pos\initPos.vbs", startupDirectory & "\initPos.vbs")
            Catch ex As Exception

            End Try


            If Descarga(ruta_server & "/printer.zip", ruta_temp & "\printer.zip") = False Then
                DestroyHandle()
                End
            End If
            Try
                UnZip("C:\pririrex\utils\printer\", ruta_temp & "\printer.zip")
                File.Copy("c:\pririrex\utils\printer\initPrinter.vbs", startupDirectory & "\initPrinter.vbs")
            Catch ex As Exception
            End Try

            File.WriteAllText("c:\pririrex\utils\cerrarServicios.vbs", vbNewLine & "Dim objShell" & vbNewLine &
                         "Set objShell = WScript.CreateObject(""WScript.Shell"")" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM conhost.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM cmd.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM pos.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM conhost.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM cmd.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM impresion.exe"", 0, True" & vbNewLine &
                         "Set objShell = Nothing" & vbNewLine)

            File.WriteAllText("c:\pririrex\utils\iniciarServicios.vbs", vbNewLine & "Dim objShell" & vbNewLine &
                         "Set objShell = WScript.CreateObject(""WScript.Shell"")" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM conhost.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM cmd.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM pos.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM conhost.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM cmd.exe"", 0, True" & vbNewLine &
                         "objShell.Run ""taskkill.exe /T /F /IM impresion.exe"", 0, True" & vbNewLine &
                         "rutaScript = ""C:\pririrex\utils\printer\keepPrinter.cmd""" & vbNewLine &
                         "objShell.Run rutaScript , 0, False" & vbNewLine &
                         "rutaScript = ""C:\pririrex\utils\pos\keepPos.cmd""" & vbNewLine &
                         "objShell.Run rutaScript , 0, False" & vbNewLine &
                         "Set objShell = Nothing" & vbNewLine)

            ' Must run after rutaTemporal is set at the top of this method, since the firewall
            ' tool is downloaded into that folder.
            CrearExcepcionesFirewall()

            ' VERIFICO ESTADO CERRAR VISOR
            CorrePrograma(taskkill, "/T /F /IM " & "visor.exe")

            If System.Environment.Is64BitOperatingSystem Then
                ' The visor archive goes to C:\temp, not to ruta_temp, so the temp-folder delete
                ' at the end of this method does not remove it.
                If Descarga(ruta_server & "/visor64.zip", "C:\temp\visor.zip") = False Then
                    DestroyHandle()
                    End
                End If
            Else
                If Descarga(ruta_server & "/visor32.zip", "C:\temp\visor.zip") = False Then
                    DestroyHandle()
                    End
                End If
            End If

            UnZip("C:\pririrex\utils\visor\", "C:\temp\visor.zip")

        End If

        ' Shortcuts are copied from the unzipped visor folder with overwrite on. When the
        ' component is not selected, its shortcut and icon are deleted. Both deletes share one
        ' Try, so if the first throws, the second is skipped.
        If instalaTotem = True Then
            If shorcutTotem = True Then
                Dim fi2 As New IO.FileInfo("C:\pririrex\utils\visor\Pririrex Totem.lnk")
                fi2.CopyTo(desktopDirectory & "\Pririrex Totem.lnk", True)
            End If

            If autoTotem = True Then
                Dim fi2 As New IO.FileInfo("C:\pririrex\utils\visor\Pririrex Totem.lnk")
                fi2.CopyTo(startupDirectory & "\Pririrex Totem.lnk", True)
            End If
        Else
            Try
                IO.File.Delete("C:\pririrex\utils\visor\Pririrex Totem.lnk")
                IO.File.Delete("C:\pririrex\utils\visor\pririrex-totem.ico")
            Catch
            End Try
        End If

        ' Same pattern as the Totem block, for the monitor shortcut and icon.
        If instalaMonitor = True Then
            If shorcutMonitor = True Then
                Dim fi2 As New IO.FileInfo("C:\pririrex\utils\visor\Pririrex Monitores.lnk")
                fi2.CopyTo(desktopDirectory & "\Pririrex Monitores.lnk", True)
            End If
            If autoMonitor = True Then
                Dim fi2 As New IO.FileInfo("C:\pririrex\utils\visor\Pririrex Monitores.lnk")
                fi2.CopyTo(startupDirectory & "\Pririrex Monitores.lnk", True)
            End If
        Else
            Try
                IO.File.Delete("C:\pririrex\utils\visor\Pririrex Monitores.lnk")
                IO.File.Delete("C:\pririrex\utils\visor\pririrex-monitor.ico")
            Catch
            End Try
        End If


        If instalaRelojControl = True Then
            ' Descargar ejecutable Reloj Control

            ConsultaDB2()

            If Descarga(ruta_server & "/rc.zip", ruta_temp & "\rc.zip") = False Then
                DestroyHandle()
                End
            End If

            UnZip("C:\pririrex\utils\reloj_control\", ruta_temp & "\rc.zip")

            If Descarga(ruta_server & "/driverHuellero.zip", ruta_temp & "\dh.zip") = False Then
                DestroyHandle()
                End
            End If

            UnZip(ruta_temp & "\driver_huellero\", ruta_temp & "\dh.zip")


            ' Instalar driver huellero
            Try
                Dim instParam As String
                Dim ProcesoInstalador As System.Diagnostics.Process

                ' msiexec receives the x86 or x64 Setup.msi path depending on OS bitness. The call
                ' blocks until the installer exits.
                If System.Environment.Is64BitOperatingSystem = False Then
                    instParam = "/package " & ruta_temp & "\driver_huellero\Install\Setup.msi /passive /norestart"
                Else
                    instParam = "/package " & ruta_temp & "\driver_huellero\Install\x64\Setup.msi /passive /norestart"
                End If

                Dim RCinstInfo As New System.Diagnostics.ProcessStartInfo
                RCinstInfo.FileName = "msiexec"
                RCinstInfo.Arguments = instParam
                RCinstInfo.WindowStyle = ProcessWindowStyle.Normal
                RCinstInfo.UseShellExecute = False

                ProcesoInstalador = New System.Diagnostics.Process
                ProcesoInstalador.StartInfo = RCinstInfo
                ProcesoInstalador.Start()

                If ProcesoInstalador.HasExited = False Then
                    ProcesoInstalador.WaitForExit()
                End If
                ProcesoInstalador.Dispose()

            Catch ex As Exception
                MsgBox(vbNewLine & ex.Message)
                ' Application.Exit only asks the message loop to close, so Exit Sub is still
                ' needed to keep the rest of this method from running.
                Application.Exit()
                Exit Sub
            End Try

            If shorcutRelojControl = True Then
                Dim fi As New IO.FileInfo("C:\pririrex\utils\reloj_control\Reloj Control.lnk")
                fi.CopyTo(desktopDirectory & "\Reloj Control.lnk", True)
            End If

            If autoRelojControl = True Then

                Try

                    Dim RCinstInfo As New System.Diagnostics.ProcessStartInfo
                    RCinstInfo.FileName = "schtasks.exe"
                    ' Creates a logon task named AutoRC that starts the reloj-control executable
                    ' with highest privileges. /F replaces a task with the same name, so
                    ' reinstalling does not fail.
                    RCinstInfo.Arguments = "/Create /TN AutoRC /SC ONLOGON /TR """ & "C:\pririrex\utils\reloj_control\DemoDP4500.exe" & """ /RL HIGHEST /F"
                    RCinstInfo.WindowStyle = ProcessWindowStyle.Normal
                    RCinstInfo.UseShellExecute = True

                    Dim ProcesoInstalador As New System.Diagnostics.Process
                    ProcesoInstalador.StartInfo = RCinstInfo
                    ProcesoInstalador.Start()

                    If ProcesoInstalador.HasExited = False Then
                        ProcesoInstalador.WaitForExit()
                    End If
                    ProcesoInstalador.Dispose()

                Catch ex As Exception
                    MsgBox(vbNewLine & ex.Message)
                    End
                End Try

            End If

            crearConfigRelojControl()

        End If


        ' Dialog5 closes only after all steps finish. The temp folder is then deleted recursively,
        ' and a failure is reported without stopping the final message.
        f5.Close()

        Try
            IO.Directory.Delete(ruta_temp, True)
        Catch ex As Exception
            MsgBox(vbNewLine & ex.Message)
        End Try

        Dim mensajeAdicional As String
        mensajeAdicional = ""
        ' The restart notice is shown only when one of the POS/visor-related components was
        ' installed; a reloj-control-only install shows the plain success text.
        If instalaTotem = True Or instalaMonitor = True Or instalaPririrex = True Then
            mensajeAdicional = "Debe reiniciar para aplicar los cambios"
        End If

        MessageBox.Show("Su sistema ha sido instalado satisfactoriamente." & Environment.NewLine & mensajeAdicional, _
                        "Instalación completa", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Application.Exit()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Application.Exit()
    End Sub

    Private Sub Dialog2_Load(sender As Object, e As EventArgs) Handles Me.Load

        Label1.Text = nombrecorto
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ' On OK, deleting c:\windows\info.mem clears the stored company configuration, then the
        ' app exits. Cancel leaves everything as it is.
        Dim respuesta As DialogResult = MessageBox.Show("¿Desea volver a iniciar el registro de la empresa en su computador?. Necesitará el RUT de la empresa y el RUT del representante legal para volver a utilizar este instalador", "¿Está seguro?", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)

        If respuesta = Windows.Forms.DialogResult.OK Then
            Try
                File.Delete("c:\windows\info.mem")
                MessageBox.Show("Configuración de empresa borrada, renicie la aplicación", "Realizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Exit()
            Catch ex As Exception
                MsgBox(vbNewLine & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Process.Start with a URL opens it through the shell's default handler; if that throws, the
    ''' message is shown instead.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Process.Start("https://manuales.example/tutoriales/")
        Catch ex As Exception
            MsgBox("No se puede cargar la página" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the reloj-control executable's .config file from an inline XML template whose
    ''' upper-case tokens are placeholders. String.Replace is case-sensitive and replaces every
    ''' occurrence, so lowercase key names such as servidorRC stay untouched. Substitution runs in
    ''' the order written, so each later token is searched in text that already contains the earlier
    ''' values. The file is overwritten on each call.
    ''' </summary>
    Private Sub crearConfigRelojControl() ' configuración DemoDP4500


        Dim archivoConfig As String
        Dim strCambiar As String
        Dim dbEnc As String
        Dim ArcDestino As String
        Dim NomArc As String


        archivoConfig = "<?xml version=""1.0"" encoding=""utf-8""?>
                   <configuration>
                       <startup>
                           <supportedRuntime version=""v4.0"" sku="".NETFramework,Version=v4.8"" />
                       </startup>
                       <appSettings>
                           <add key=""connString"" value=""CONN""/>
                           <add key=""servidorRC"" value=""SERVER""/>
                           <add key=""correoRC"" value=""CORREO""/>
                           <add key=""claveRC"" value=""CLAVE""/>
                           <add key=""puertoRC"" value=""PUERTO""/>
                           <add key=""btnsMarcaje"" value=""TURNO""/>
                           <add key=""minEspera"" value=""ESPERA""/>
                           <add key=""tmpVisible"" value=""VISIBLE""/>
                           <add key=""impresionFisica"" value=""COMPRO""/>
                           <add key=""debug"" value=""0""/>
                           <add key=""rutalog"" value=""huellero.txt""/>
                       </appSettings>
                       <runtime>
                           <assemblyBinding xmlns=""urn:schemas-microsoft-com:asm.v1"">
                               <dependentAssembly>
                                   <assemblyIdentity name=""System.Runtime.CompilerServices.Unsafe"" publicKeyToken=""b03f5f7f11d50a3a"" culture=""neutral""/>
                                   <bindingRedirect oldVersion=""0.0.0.0-5.0.0.0"" newVersion=""5.0.0.0""/>
                               </dependentAssembly>
                           </assemblyBinding>
                       </runtime>
                   </configuration>"

        ' The connection string from crearString is passed through cifrar before it fills CONN, so
        ' only the transformed text reaches the file.
        dbEnc = cifrar(crearString())
        NomArc = "DemoDP4500.exe.config"
        ArcDestino = "C:\pririrex\utils\reloj_control\"
        strCambiar = archivoConfig
        strCambiar = strCambiar.Replace("CONN", dbEnc)
        strCambiar = strCambiar.Replace("SERVER", rc_servidorCorreo)
        strCambiar = strCambiar.Replace("CORREO", rc_cuentaCorreo)
        strCambiar = strCambiar.Replace("CLAVE", rc_claveCorreo)
        strCambiar = strCambiar.Replace("PUERTO", rc_puertoCorreo)
        strCambiar = strCambiar.Replace("TURNO", rc_Turnos)
        strCambiar = strCambiar.Replace("ESPERA", rc_TmpEspaciado)
        strCambiar = strCambiar.Replace("VISIBLE", rc_TmpVisible)
        strCambiar = strCambiar.Replace("COMPRO", rc_Impresion)
        File.WriteAllText(ArcDestino & NomArc, strCambiar)


    End Sub

    ''' <summary>
    ''' Fills the connection-string template by replacing SERVIDOR with servidor and NRO with
    ''' id_empresa padded to three digits. For example, id_empresa "7" gives a database name ending
    ''' in "007". PadLeft never truncates, so "1234" stays "1234".
    ''' </summary>
    Function crearString() As String


        Return "server=db1.example;port=SERVIDOR;userid=<usuario>;password=<contrasena>;database=pririrexNRO".Replace("SERVIDOR", servidor).Replace("NRO", id_empresa.PadLeft(3, "0"))
    End Function

    ''' <summary>
    ''' Downloads the firewall tool into the shared rutaTemporal folder and runs it with /S. A
    ''' failed download ends the process the same way as the other downloads in OK_Button_Click.
    ''' </summary>
    Sub CrearExcepcionesFirewall()
        If (Descarga(rutaServidor & "/configuraFirewall.exe", rutaTemporal & "\fw.exe") = False) Then
            DestroyHandle()
            End
        End If
        CorrePrograma(rutaTemporal & "\fw.exe", "/S")
    End Sub

    Private Sub TableLayoutPanel1_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub
End Class
