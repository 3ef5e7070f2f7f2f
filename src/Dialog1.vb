Imports System.Text.RegularExpressions
Imports System.IO
Public Class Dialog1
    ''' <summary>
    ''' Server base path copied from Module1 when the form is created; each download URL in the load
    ''' handler is this value followed by a file name.
    ''' </summary>
    Dim rutaServidor As String = Module1.rutaServidor

    ''' <summary>
    ''' Checks both entries with ConsultaDB, stores the first as rutempresa, writes both to info.mem
    ''' if that file does not exist yet, then hands over to Dialog2.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        ' When the check returns False the handler stops here, so rutempresa is not updated and
        ' nothing is written to disk.
        If ConsultaDB(MaskedTextBox1.Text, MaskedTextBox2.Text) = False Then
            MessageBox.Show("Uno o ambos RUTs ingresados no son válidos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        rutempresa = MaskedTextBox1.Text

        Try
            ' The file is written only when it is absent, so the first pair of values that passes
            ' ConsultaDB is the one kept; on later starts Dialog1_Load reads it back and locks
            ' both boxes.
            If File.Exists("c:\windows\info.mem") = False Then
                Using sw As StreamWriter = File.CreateText("c:\windows\info.mem")
                    sw.WriteLine(MaskedTextBox1.Text)
                    sw.WriteLine(MaskedTextBox2.Text)
                End Using
            End If
        Catch Excep As Exception
            ' Any failure while creating or writing the file ends the application rather than
            ' continuing without the saved values.
            MsgBox(vbNewLine & Excep.Message)
            Application.Exit()
            Exit Sub
        End Try

        ' Hiding instead of closing keeps this form alive while Dialog2 is shown.
        Me.Hide()
        Dialog2.Show()

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Needs a connection, installs the runtime and two ODBC driver packages when their registry
    ''' entries are missing, then restores any saved values; each installer is waited on, so the
    ''' form appears only after they finish.
    ''' </summary>
    Private Sub Dialog1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set only when the runtime registry value is missing, so the runtime installer runs only
        ' on starts where it is absent.
        Dim vcred As Boolean = False
        Dim toolTip1 As New ToolTip()
        toolTip1.ShowAlways = True
        toolTip1.SetToolTip(MaskedTextBox1, "Si el RUT termina en K, ingrésela como mayúscula")
        Dim toolTip2 As New ToolTip()
        toolTip2.ShowAlways = True
        toolTip2.SetToolTip(MaskedTextBox2, "Si el RUT termina en K, ingrésela como mayúscula")
        ' Argument strings for msiexec; their /package paths must match the target paths passed to
        ' Descarga for each driver below.
        Dim Odbc As String = "/package C:\temp\odbc.msi /passive /norestart"
        Dim Odbc2 As String = "/package C:\temp\odbc2.msi /passive /norestart"

        If HaveInternetConnection() Then
            If Environment.Is64BitOperatingSystem Then
                ' GetValue returns Nothing when the key or its Installed value is absent; on a
                ' 64-bit system the key is read under Wow6432Node.
                If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Microsoft\VisualStudio\12.0\VC\Runtimes\x64", "Installed", Nothing) Is Nothing Then
                    vcred = True
                    Descarga(rutaServidor + "/vcredist_x64.exe", "C:\temp\vcredist13.msi")
                End If
            Else
                If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\12.0\VC\Runtimes\x86", "Installed", Nothing) Is Nothing Then
                    vcred = True
                    Descarga(rutaServidor + "/vcredist_x86.exe", "C:\temp\vcredist13.msi")
                End If
            End If
            If vcred Then
                ' Both architecture branches download to the same file, so this single call covers
                ' either one.
                CorrePrograma("C:\temp\vcredist13.msi", "/passive /norestart")
            End If

            'solo se chequea si esta instalado para no volver a instalar lo mismo.
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MySQL AB\MySQL Connector/ODBC 3.51", "Version", Nothing) Is Nothing Then
                'se descarga odbc version 32 o 64 bit segun el SO
                If Environment.Is64BitOperatingSystem Then
                    ' Both driver builds are saved as odbc.msi, which is the path named in the
                    ' Odbc arguments.
                    Descarga(rutaServidor + "/64.msi", "c:\temp\odbc.msi")
                Else
                    Descarga(rutaServidor + "/32.msi", "c:\temp\odbc.msi")
                End If
                'una vez descargado se instala
                Try
                    Dim pi As New ProcessStartInfo
                    pi.FileName = "msiexec"
                    pi.Arguments = Odbc
                    pi.WindowStyle = ProcessWindowStyle.Normal
                    ' With UseShellExecute set to False, msiexec is started directly, and
                    ' WaitForExit below blocks this handler until the installation ends.
                    pi.UseShellExecute = False
                    Dim p As New Process
                    p.StartInfo = pi
                    p.Start()
                    'ejecuta la app y espera
                    If Not p.HasExited Then p.WaitForExit()
                    p.Dispose()
                Catch Excep As Exception
                    MsgBox(vbNewLine & Excep.Message)
                    Application.Exit()
                    Exit Sub
                End Try
            End If
            ' Same check, download and install as for the 3.51 driver, using odbc2.msi and the
            ' Odbc2 arguments; the two drivers are checked independently, so either, both or
            ' neither may be installed on one start.
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MySQL AB\MySQL Connector/ODBC 5.3", "Version", Nothing) Is Nothing Then
                'se descarga odbc version 32 o 64 bit segun el SO
                If Environment.Is64BitOperatingSystem Then
                    Descarga(rutaServidor + "/64_53.msi", "c:\temp\odbc2.msi")
                Else
                    Descarga(rutaServidor + "/32_53.msi", "c:\temp\odbc2.msi")
                End If
                'una vez descargado se instala
                Try
                    Dim pi As New ProcessStartInfo
                    pi.FileName = "msiexec"
                    pi.Arguments = Odbc2
                    pi.WindowStyle = ProcessWindowStyle.Normal
                    pi.UseShellExecute = False
                    Dim p As New Process
                    p.StartInfo = pi
                    p.Start()
                    'ejecuta la app y espera
                    If Not p.HasExited Then p.WaitForExit()
                    p.Dispose()
                Catch Excep As Exception
                    MsgBox(vbNewLine & Excep.Message)
                    Application.Exit()
                End Try

            End If

        Else
            ' Without a connection, no download or install step runs.
            MessageBox.Show("Conexión a los servidores de PRIRIREX errónea, verifique su conexión de internet, cable de red y firewall. Si este error continúa apareciendo, por favor comuníquese con soporte al +56 41 5550100 anexo 100", "Error de RED", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End If

        ' The read order matters: the first line goes to MaskedTextBox1 and the second to
        ' MaskedTextBox2, matching the write order in OK_Button_Click.
        If File.Exists("c:\windows\info.mem") Then
            Using sr As StreamReader = File.OpenText("c:\windows\info.mem")
                MaskedTextBox1.Text = sr.ReadLine
                MaskedTextBox2.Text = sr.ReadLine
                ' Disabling the boxes keeps the stored pair fixed, so OK resubmits exactly what
                ' was saved.
                MaskedTextBox1.Enabled = False
                MaskedTextBox2.Enabled = False
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Reformats the entry on every key release: removes anything but digits, K, k and hyphens,
    ''' uppercases the result, then places a single hyphen before the last character, so "12345678k"
    ''' becomes "12345678-K".
    ''' </summary>
    Private Sub MaskedTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskedTextBox1.KeyUp
        Dim Num As String
        Dim Ult As String
        Dim Pri As String
        Dim New1 As String
        Dim holdSelectionStart As Integer = MaskedTextBox1.SelectionStart
        New1 = MaskedTextBox1.Text
        New1 = Regex.Replace(New1, "[^Kk0-9-]", "")
        MaskedTextBox1.Text = New1.ToUpper()

        Num = MaskedTextBox1.Text
        ' Removing every hyphen first means a hyphen typed in the wrong place is moved, and
        ' repeated hyphens collapse into the single one inserted below.
        Num = Num.Replace("-", "")
        Dim len As Integer = Num.Length

        If Num.Length > 1 Then
            Pri = Num.Substring(0, len - 1)
            Ult = Num.Substring(len - 1, 1)
            MaskedTextBox1.Text = Pri + "-" + Ult

            ' The caret moves right by one only when reformatting changed the text: "1234567-8"
            ' comes back unchanged and keeps its caret, while "12345678" becomes "1234567-8" and
            ' the caret shifts so it stays after the same character.
            If (New1 = MaskedTextBox1.Text) Then
                MaskedTextBox1.SelectionStart = holdSelectionStart
            Else
                MaskedTextBox1.SelectionStart = holdSelectionStart + 1
            End If
        Else
            ' With zero or one character no hyphen is inserted, and the box keeps only the
            ' cleaned, uppercased value.
            MaskedTextBox1.SelectionStart = holdSelectionStart
        End If
    End Sub

    ''' <summary>
    ''' Same cleaning, hyphen placement and caret handling as MaskedTextBox1_KeyUp, applied to the
    ''' second entry.
    ''' </summary>
    Private Sub MaskedTextBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskedTextBox2.KeyUp
        Dim Num As String
        Dim Ult As String
        Dim Pri As String
        Dim New2 As String
        Dim holdSelectionStart As Integer = MaskedTextBox2.SelectionStart
        New2 = MaskedTextBox2.Text
        New2 = Regex.Replace(New2, "[^Kk0-9-]", "")
        MaskedTextBox2.Text = New2.ToUpper()

        Num = MaskedTextBox2.Text
        Num = Num.Replace("-", "")
        Dim len As Integer = Num.Length

        If Num.Length > 1 Then
            Pri = Num.Substring(0, len - 1)
            Ult = Num.Substring(len - 1, 1)
            MaskedTextBox2.Text = Pri + "-" + Ult
            If (New2 = MaskedTextBox2.Text) Then
                MaskedTextBox2.SelectionStart = holdSelectionStart
            Else
                MaskedTextBox2.SelectionStart = holdSelectionStart + 1
            End If
        Else
            MaskedTextBox2.SelectionStart = holdSelectionStart
        End If
    End Sub
    Private Sub MaskedTextBox2_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskedTextBox2.MaskInputRejected

    End Sub

End Class
