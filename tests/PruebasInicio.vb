Imports Actualizador

' Dialog1_Load: comprueba el servidor, instala los requisitos y recupera los RUTs guardados.
Public Class PruebasInicio

    <Fact>
    Public Sub Inicio_instala_los_requisitos_y_recupera_los_RUTs_guardados()
        Dim f As Dialog1 = Nothing
        Dim mensajes = EnVentanas(Sub()
                                      ' The RUTs are written before Dialog1 is created so that its
                                      ' Load finds them.
                                      File.WriteAllLines(Guardados, {"76123456-0", "12345678-5"})
                                      f = New Dialog1
                                      f.Show()
                                  End Sub)
        ' No messages means Load raised no error dialog.
        Assert.Empty(mensajes)
        Assert.Equal("76123456-0", f.MaskedTextBox1.Text)
        Assert.False(f.MaskedTextBox2.Enabled)
        ' Registros returns the whole invocation log, so each check is a substring match on one
        ' logged command line.
        Assert.Contains("C:\temp\vcredist13.msi /passive /norestart", Registros())
        Assert.Contains("msiexec /package", Registros())
    End Sub

    <Fact>
    Public Sub Sin_servidor_el_inicio_avisa_el_error_de_red()
        Dim servidor = rutaServidor
        ' Nothing listens on loopback port 9, so HaveInternetConnection gets no response. The
        ' global is restored in Finally because every test shares it.
        rutaServidor = "http://127.0.0.1:9"
        Try
            Dim antes = Registros()
            Dim mensajes = EnVentanas(Sub() Call New Dialog1().Show())
            Assert.StartsWith("Conexión a los servidores de PRIRIREX errónea", mensajes.Single())
            ' Nothing was launched, since the log is unchanged.
            Assert.Equal(antes, Registros())
        Finally
            rutaServidor = servidor
        End Try
    End Sub

    <Fact>
    Public Sub Descargas_y_programas_que_fallan_avisan_sin_cerrar_el_programa()
        Dim servidor = rutaServidor
        ' The server still answers, with 404, so the connection check passes and every download
        ' under this path fails.
        rutaServidor &= "/no-existe"
        Try
            Dim abierto As Boolean
            Dim mensajes = EnVentanas(Sub()
                                          ' Deleting the package makes its run fail as well.
                                          File.Delete("C:\temp\vcredist13.msi")
                                          Dim f As New Dialog1
                                          f.Show()
                                          abierto = f.Visible
                                      End Sub)
            ' The message order follows the order of the install steps in Load.
            Assert.StartsWith("No se pudo descargar " & rutaServidor & "/vcredist_x64.exe", mensajes(0))
            Assert.StartsWith("No se pudo ejecutar C:\temp\vcredist13.msi", mensajes(1))
            Assert.StartsWith("No se pudo descargar " & rutaServidor & "/64.msi", mensajes(2))
            Assert.True(abierto)
        Finally
            rutaServidor = servidor
        End Try
    End Sub

    <Fact>
    Public Sub Si_msiexec_no_arranca_el_inicio_avisa_y_no_sigue_instalando()
        ' Renaming msiexec inside the PATH folder makes it impossible to launch. Finally puts it
        ' back for the later tests.
        Dim msiexec = Path.Combine(Trabajo, "bin", "msiexec")
        File.Move(msiexec, msiexec & ".oculto")
        Try
            Dim mensajes = EnVentanas(Sub() Call New Dialog1().Show())
            ' Exactly one message, which shows that Load stops after this failure.
            Assert.Contains("msiexec", mensajes.Single())
        Finally
            File.Move(msiexec & ".oculto", msiexec)
        End Try
    End Sub
End Class
