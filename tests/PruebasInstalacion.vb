Imports Actualizador
Imports System.Text.RegularExpressions

' Siguiente de Dialog2: Dialog4 elige todos los componentes de la empresa y la instalación corre
' contra el servidor y los programas de stubs/.
Public Class PruebasInstalacion
    ''' <summary>
    ''' One desktop shortcut name per component.
    ''' </summary>
    Private Shared ReadOnly Accesos As String() = {"PRIRIREX", "Pririrex Totem", "Pririrex Monitores", "Reloj Control"}

    ' Registra la empresa con todo activo, elige en Dialog4 cada casilla e instala.
    ' antes corre justo antes de pulsar Instalar.
    Private Shared Function Instalar(ByRef casillasVisibles As Boolean, Optional antes As Action = Nothing) As List(Of String)
        ' A lambda cannot capture a ByRef parameter, so the value is collected in a local and
        ' copied out after EnVentanas returns.
        Dim visibles As Boolean
        Dim mensajes = EnVentanas(
            Sub()
                ' Without saved RUTs Dialog1 starts empty, so Registrar goes through the database
                ' lookup.
                File.Delete(Guardados)
                Dim f As New Dialog1
                f.Show()
                Registrar(f, "76123456-0", "12345678-5")
                ' Clicking OK opens Dialog4 modally. EnVentanas then hands it to the second
                ' lambda.
                Application.OpenForms.OfType(Of Dialog2).Single().OK_Button.PerformClick()
            End Sub,
            Sub(f As Form)
                ' Here Dialog4 is the only modal form that is not a message box.
                Dim f4 As Dialog4 = f
                Dim casillas = {f4.chkInstalaTotem, f4.chkAutoTotem, f4.chkIconoTotem, f4.chkInstalaMonitor, f4.chkAutoMonitor,
                                f4.chkIconoMonitor, f4.chkInstalaRelojControl, f4.chkAutoRelojControl, f4.chkIconoRelojControl}
                ' True only if all nine boxes show, which is the case for a company with all three
                ' optional components active.
                visibles = casillas.All(Function(c) c.Visible)
                For Each c In casillas
                    c.Checked = True
                Next
                ' Runs after the choices are made and just before the install, so any change
                ' affects only the install itself.
                antes?.Invoke()
                f4.Instalar_Button.PerformClick()
            End Sub)
        casillasVisibles = visibles
        Return mensajes
    End Function

    <Fact>
    Public Sub Instalar_todos_los_componentes_corre_hasta_el_final()
        For Each acceso In Accesos
            ' The old shortcuts are deleted first so that the existence checks prove this run
            ' created them.
            File.Delete(desktopDirectory & "\" & acceso & ".lnk")
        Next
        Dim visibles As Boolean
        Dim mensajes = Instalar(visibles)

        Assert.True(visibles)
        ' Single also proves that no error message appeared before the success notice.
        Assert.StartsWith("Su sistema ha sido instalado satisfactoriamente.", mensajes.Single())
        Assert.Equal("76123456-0", File.ReadAllText("C:\pririrex\empresa.txt").Trim())
        ' The shortcut file's text includes its TargetPath line, so the target can be checked as
        ' text.
        Assert.Contains("TargetPath=c:\pririrex\pririrex.exe", File.ReadAllText(desktopDirectory & "\PRIRIREX.lnk"))
        Assert.All(Accesos, Sub(a) Assert.True(File.Exists(desktopDirectory & "\" & a & ".lnk"), a))
        Assert.True(File.Exists(startupDirectory & "\Pririrex Totem.lnk"))
        Assert.True(File.Exists("c:\pririrex\utils\cerrarServicios.vbs") And File.Exists("c:\pririrex\utils\iniciarServicios.vbs"))
        ' The temporary install folder must be gone once the install ends.
        Assert.False(Directory.Exists("c:\instalacion"))

        Dim config = File.ReadAllText("C:\pririrex\utils\reloj_control\DemoDP4500.exe.config")
        ' Each expected setting is a raw substring of the written config, quotes included.
        For Each ajuste In {"servidorRC"" value=""smtp.ejemplo.cl", "puertoRC"" value=""587", "minEspera"" value=""5", "tmpVisible"" value=""15",
                            "<supportedRuntime version=""v4.0"" sku="".NETFramework,Version=v4.8""", "<assemblyBinding xmlns=""urn:schemas-microsoft-com:asm.v1"">",
                            "<assemblyIdentity name=""System.Runtime.CompilerServices.Unsafe"" publicKeyToken=""b03f5f7f11d50a3a"" culture=""neutral""",
                            "<bindingRedirect oldVersion=""0.0.0.0-5.0.0.0"" newVersion=""5.0.0.0""/>"}
            Assert.Contains(ajuste, config)
        Next
        ' Takes the value between the quotes after connString.
        Dim conexion = Regex.Match(config, "connString"" value=""([^""]+)""").Groups(1).Value
        Assert.DoesNotContain("port=", conexion)
        ' The value must decode as Base64 to whole 16-byte AES blocks, matching what cifrar
        ' produces.
        Assert.Equal(0, Convert.FromBase64String(conexion).Length Mod 16)

        ' Only these prefixes must appear in the log, so the arguments that follow them are not
        ' checked.
        For Each programa In {"taskkill /T /F /IM menu_central.exe", "c:\instalacion\7z.exe /S", "c:\instalacion\vfp.exe /S /v/qn",
                              "c:\instalacion\vfp2.exe /S /v/qn", "c:\instalacion\bullzip.exe /SILENT", "regsvr32 /s",
                              "c:\instalacion\driver_pos\setup.exe /silent", "IngenicoUSBDrivers_3.32_setup_SIGNED.exe /S",
                              "c:\instalacion\fw.exe /S", "Setup.msi /passive", "schtasks.exe /Create /TN AutoRC"}
            Assert.Contains(programa, Registros())
        Next
    End Sub

    <Fact>
    Public Sub Reinstalar_sobrescribe_lo_instalado_y_no_registra_otra_vez_el_OCX()
        ' The first install. Passing Nothing for the ByRef flag discards the visibility result.
        Instalar(Nothing)
        ' The old value proves that the second install rewrites the file.
        File.WriteAllText("C:\pririrex\empresa.txt", "anterior")
        Dim registrados = Regex.Matches(Registros(), "regsvr32").Count
        Dim mensajes = Instalar(Nothing)

        Assert.StartsWith("Su sistema ha sido instalado satisfactoriamente.", mensajes.Single())
        Assert.Equal("76123456-0", File.ReadAllText("C:\pririrex\empresa.txt").Trim())
        ' The count stays the same because DescargarOCX returns 10 once the file exists and never
        ' runs regsvr32.
        Assert.Equal(registrados, Regex.Matches(Registros(), "regsvr32").Count)
    End Sub

    <Fact>
    Public Sub Si_el_instalador_del_huellero_no_arranca_avisa_y_no_informa_exito()
        Dim msiexec = Path.Combine(Trabajo, "bin", "msiexec")
        Try
            ' msiexec is hidden only just before Instalar, so the requirements that Load installs
            ' with it still succeed.
            Dim mensajes = Instalar(Nothing, Sub() File.Move(msiexec, msiexec & ".oculto"))
            ' The only message mentions msiexec, and no success notice follows.
            Assert.Contains("msiexec", mensajes.Single())
        Finally
            File.Move(msiexec & ".oculto", msiexec)
        End Try
    End Sub
End Class
