Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Corre cada prueba en su propio hilo de ventanas, en una carpeta de trabajo nueva (donde cada ruta
' de Windows es un archivo) con los stand-ins de stubs/servicios.sh en el PATH, y responde las
' ventanas modales que el programa abre: acepta cada mensaje y anota su texto; otra ventana modal
' (Dialog4) la atiende alAbrir.
Public Module Pantallas
    Public ReadOnly Trabajo As String = If(Environment.GetEnvironmentVariable("TRABAJO"), "/tmp/actualizador")
    ' Donde Dialog1 guarda los RUTs de la empresa registrada.
    Public Const Guardados As String = "c:\windows\info.mem"

    Sub New()
        Dim carpeta = Path.Combine(Trabajo, "pruebas")
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Directory.CreateDirectory(carpeta)
        File.Copy(Path.Combine(Trabajo, "schtasks.exe"), Path.Combine(carpeta, "schtasks.exe"))
        Directory.SetCurrentDirectory(carpeta)
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Trabajo, "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Public Function EnVentanas(prueba As Action, Optional alAbrir As Action(Of Form) = Nothing) As List(Of String)
        Dim mensajes As New List(Of String)
        Dim fallo As Exception = Nothing
        Dim hilo As New Thread(
            Sub()
                Dim reloj As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler reloj.Tick, Sub() Responder(mensajes, alAbrir)
                reloj.Start()
                Try
                    prueba()
                Catch ex As Exception
                    fallo = ex
                End Try
                reloj.Dispose()
                Application.DoEvents()
                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                    f.Dispose()
                Next
            End Sub)
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.Start()
        hilo.Join()
        If fallo IsNot Nothing Then Throw New Exception(fallo.ToString())
        Return mensajes
    End Function

    Private Sub Responder(mensajes As List(Of String), alAbrir As Action(Of Form))
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(v) v.Modal AndAlso v.Tag Is Nothing).ToList()
            f.Tag = "atendida"
            If f.GetType().Name = "MessageBoxForm" Then
                mensajes.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                f.DialogResult = DialogResult.OK
            Else
                alAbrir(f)
            End If
        Next
    End Sub

    ' Escribe los RUTs en Dialog1, ya cargado, y pulsa Aceptar.
    Public Sub Registrar(f As Actualizador.Dialog1, rut As String, rutRepresentante As String)
        f.MaskedTextBox1.Text = rut
        f.MaskedTextBox2.Text = rutRepresentante
        f.OK_Button.PerformClick()
    End Sub

    Public Function Registros() As String
        Return If(File.Exists("instaladores.txt"), File.ReadAllText("instaladores.txt"), "")
    End Function
End Module
