Imports System.Configuration
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports MySqlConnector

''' <summary>
''' Module-wide globals are shared state: ConsultaDB fills the company fields, ConsultaDB2 then
''' reads id_empresa to fill the rc_ fields, so ConsultaDB must succeed first.
''' </summary>
Module Module1
    ''' <summary>
    ''' Read once, when the module is first used. It is a plain field, so the tests can reassign it
    ''' and later restore it.
    ''' </summary>
    Public rutaServidor As String = ConfigurationManager.AppSettings("rutaServidor")
    Public conexionClientes As String = ConfigurationManager.ConnectionStrings("clientes").ConnectionString

    ''' <summary>
    ''' Set only by a successful ConsultaDB. id_empresa is the key that ConsultaDB2 queries by.
    ''' </summary>
    Public rutempresa, nombrecorto, id_empresa, servidor As String
    Public activaTotem, activaMonitor, activaRelojControl As Boolean
    Public instalaPririrex, instalaTotem, instalaMonitor, instalaRelojControl As Boolean
    Public autoTotem, shorcutTotem, autoMonitor, shorcutMonitor, autoRelojControl, shorcutRelojControl As Boolean
    ''' <summary>
    ''' Filled by ConsultaDB2 through ToString, so a NULL column arrives as an empty string, not
    ''' Nothing.
    ''' </summary>
    Public rc_servidorCorreo, rc_cuentaCorreo, rc_claveCorreo, rc_puertoCorreo As String
    Public rc_Turnos, rc_TmpVisible, rc_TmpEspaciado, rc_Impresion As String

    Public desktopDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    Public startupDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
    Public rutaTemporal As String
    ''' <summary>
    ''' A bare program name, so Process.Start resolves it through the PATH search rather than a
    ''' fixed folder.
    ''' </summary>
    Public taskkill As String = "taskkill"

    ' Busca la empresa por su RUT y el de su representante legal y carga sus datos.
    Public Function ConsultaDB(rut As String, rutRepresentante As String) As Boolean
        Try
            Using conexion As New MySqlConnection(conexionClientes)
                conexion.Open()
                ' The two RUTs go in as parameters rather than concatenated text. Only the first
                ' matching row is read.
                Dim consulta As New MySqlCommand("SELECT id_empresa, nombrecorto, servidor, activaTotem, activaMonitor, activaRelojControl FROM empresas WHERE rut = @rut AND rut_representante = @rutRepresentante", conexion)
                consulta.Parameters.AddWithValue("@rut", rut)
                consulta.Parameters.AddWithValue("@rutRepresentante", rutRepresentante)
                Using lector = consulta.ExecuteReader()
                    ' With no match the globals keep whatever values they held before, and the
                    ' caller gets False.
                    If Not lector.Read() Then Return False
                    ' Converted to text because ConsultaDB2 passes it back as its @id parameter.
                    id_empresa = lector("id_empresa").ToString()
                    ' These assignments rely on late-bound conversion. A value that cannot convert
                    ' throws, and the Catch below reports it.
                    nombrecorto = lector("nombrecorto")
                    servidor = lector("servidor")
                    activaTotem = lector("activaTotem")
                    activaMonitor = lector("activaMonitor")
                    activaRelojControl = lector("activaRelojControl")
                    Return True
                End Using
            End Using
        Catch ex As Exception
            ' Every failure, including a connection error, is shown to the user and then returned
            ' as False, the same result as no match.
            MsgBox(vbNewLine & ex.Message)
            Return False
        End Try
    End Function

    ' Carga la configuración del reloj control de la empresa registrada.
    Public Sub ConsultaDB2()
        ' Assumes id_empresa is already set. If no row matches, the rc_ fields are left unchanged,
        ' and nothing tells the caller.
        Try
            Using conexion As New MySqlConnection(conexionClientes)
                conexion.Open()
                Dim consulta As New MySqlCommand("SELECT rc_servidorCorreo, rc_cuentaCorreo, rc_claveCorreo, rc_puertoCorreo, rc_Turnos, rc_TmpVisible, rc_TmpEspaciado, rc_Impresion FROM empresas WHERE id_empresa = @id", conexion)
                consulta.Parameters.AddWithValue("@id", id_empresa)
                Using lector = consulta.ExecuteReader()
                    If lector.Read() Then
                        rc_servidorCorreo = lector("rc_servidorCorreo").ToString()
                        rc_cuentaCorreo = lector("rc_cuentaCorreo").ToString()
                        rc_claveCorreo = lector("rc_claveCorreo").ToString()
                        rc_puertoCorreo = lector("rc_puertoCorreo").ToString()
                        rc_Turnos = lector("rc_Turnos").ToString()
                        rc_TmpVisible = lector("rc_TmpVisible").ToString()
                        rc_TmpEspaciado = lector("rc_TmpEspaciado").ToString()
                        rc_Impresion = lector("rc_Impresion").ToString()
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(vbNewLine & ex.Message)
        End Try
    End Sub

    ' Indica si el servidor de descargas responde.
    Public Function HaveInternetConnection() As Boolean
        Try
            ' Success means the server answered at all. Only the response is closed, and the body
            ' is never read.
            WebRequest.Create(rutaServidor).GetResponse().Close()
            Return True
        Catch ex As WebException
            Return ex.Response IsNot Nothing
        Catch
            ' Any other exception, such as a missing or malformed URL, also counts as no
            ' connection.
            Return False
        End Try
    End Function

    Public Function Descarga(url As String, destino As String) As Boolean
        Try
            ' DownloadFile does not create folders, so the parent folder is made first. For a bare
            ' file name GetDirectoryName gives "", which CrearDiretorio skips.
            CrearDiretorio(Path.GetDirectoryName(destino))
            Using cliente As New WebClient
                cliente.DownloadFile(url, destino)
            End Using
            Return True
        Catch ex As Exception
            ' The message starts with "No se pudo descargar " followed by the URL, and the tests
            ' match on that prefix.
            MsgBox("No se pudo descargar " & url & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

    ' Ejecuta un programa y espera a que termine.
    Public Sub CorrePrograma(programa As String, argumentos As String)
        ' Blocks until the program exits. The exit code is ignored, and a launch failure only
        ' shows a message, so callers cannot tell success from failure.
        Try
            ' With UseShellExecute off, a bare name such as "taskkill" or "regsvr32" is looked up
            ' on PATH.
            Dim inicio As New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False}
            ' Fuera de Windows, Process.Start lee "\" como separador de carpetas y no halla un programa
            ' descargado a una ruta de Windows; ahí solo corren stand-ins de .NET, que lanza mono.
            If Path.DirectorySeparatorChar = "/"c AndAlso File.Exists(programa) Then
                ' The program path is quoted so that spaces in it survive as a single argument to
                ' mono.
                inicio = New ProcessStartInfo("mono", """" & programa & """ " & argumentos) With {.UseShellExecute = False}
            End If
            Using proceso = Process.Start(inicio)
                proceso.WaitForExit()
            End Using
        Catch ex As Exception
            MsgBox("No se pudo ejecutar " & programa & vbNewLine & ex.Message)
        End Try
    End Sub

    ' Cierra los programas del sistema instalado antes de reemplazar sus archivos.
    Public Sub MatarProcesos()
        ' Each name is killed with its child tree (/T) and by force (/F). The kills run one after
        ' another, because CorrePrograma waits for each.
        For Each programa In {"pririrex.exe", "pos.exe", "impresion.exe", "DemoDP4500.exe"}
            CorrePrograma(taskkill, "/T /F /IM " & programa)
        Next
    End Sub

    ' Quita los atributos de solo lectura, oculto y sistema bajo la carpeta.
    Public Sub AplicarAttrib(carpeta As String)
        ' A missing folder is a no-op rather than an error.
        If Not Directory.Exists(carpeta) Then Exit Sub
        Try
            ' AllDirectories also returns the subfolders themselves. The first entry that fails
            ' stops the loop, and the remaining entries keep their attributes.
            For Each ruta In Directory.GetFileSystemEntries(carpeta, "*", SearchOption.AllDirectories)
                File.SetAttributes(ruta, FileAttributes.Normal)
            Next
        Catch ex As Exception
            MsgBox(vbNewLine & ex.Message)
        End Try
    End Sub

    Public Sub CrearDiretorio(carpeta As String)
        ' Directory.CreateDirectory rejects an empty path, so "" is skipped. An existing folder is
        ' left as is.
        If carpeta <> "" Then Directory.CreateDirectory(carpeta)
    End Sub

    ' Extrae el zip en destino, sobrescribiendo lo que ya esté.
    Public Sub UnZip(destino As String, archivoZip As String)
        ' There is no Try here, so a missing or corrupt zip throws to the caller.
        Using zip = ZipFile.OpenRead(archivoZip)
            For Each entrada In zip.Entries
                If entrada.Name = "" Then Continue For
                Dim archivo = destino.TrimEnd("\"c) & "\" & entrada.FullName.Replace("/", "\")
                CrearDiretorio(Path.GetDirectoryName(archivo))
                entrada.ExtractToFile(archivo, True)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Late-bound COM call: the shortcut file is carpeta\nombre.lnk, pointing at destino, and it is
    ''' written only by Save.
    ''' </summary>
    Public Sub CreateShortCut(destino As String, carpeta As String, nombre As String, carpetaTrabajo As String)
        Dim shell As Object = CreateObject("WScript.Shell")
        Dim acceso As Object = shell.CreateShortcut(carpeta & "\" & nombre & ".lnk")
        acceso.TargetPath = destino
        acceso.WorkingDirectory = carpetaTrabajo
        acceso.Save()
    End Sub

    ' Descarga el control ActiveX a la carpeta de sistema y lo registra: 0 hecho, 10 ya estaba.
    Public Function DescargarOCX(nombre As String) As Integer
        ' The file goes to the 32-bit system folder, so that is where its existence is checked as
        ' well.
        Dim destino = Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\" & nombre
        ' An existing file means nothing is downloaded or registered again. This is why a
        ' reinstall adds no regsvr32 call.
        If File.Exists(destino) Then Return 10
        ' A failed download returns 1, a code the comment above does not list.
        If Descarga(rutaServidor & "/" & nombre, destino) = False Then Return 1
        ' Returns 0 after regsvr32 whatever its outcome, because CorrePrograma reports nothing
        ' back.
        CorrePrograma("regsvr32", "/s """ & destino & """")
        Return 0
    End Function

    ''' <summary>
    ''' Derives the key and IV with PBKDF2 from the claveCifrado setting and the salt
    ''' "Actualizador", so every call uses the same pair and equal texts encrypt alike. The default
    ''' CBC mode with PKCS7 padding makes the output a multiple of 16 bytes, so 5 UTF-8 bytes become
    ''' 16 bytes, which is 24 Base64 characters.
    ''' </summary>
    Public Function cifrar(texto As String) As String
        Using aes As Aes = Aes.Create(), claves As New Rfc2898DeriveBytes(ConfigurationManager.AppSettings("claveCifrado"), Encoding.UTF8.GetBytes("Actualizador"))
            ' The order matters: the first 32 derived bytes become the AES-256 key and the next 16
            ' the IV. Swapping the two calls changes both.
            aes.Key = claves.GetBytes(32)
            aes.IV = claves.GetBytes(16)
            Dim datos = Encoding.UTF8.GetBytes(texto)
            Return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(datos, 0, datos.Length))
        End Using
    End Function
End Module
