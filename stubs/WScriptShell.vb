' Stand-in del objeto COM WScript.Shell de Windows, que fuera de Windows no existe. El proyecto
' lo compila solo cuando no se construye en Windows: CreateObject("WScript.Shell") crea esta
' clase. El Save de un acceso directo escribe un pequeño archivo de texto que nombra su destino.
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function CreateShortcut(ruta As String) As AccesoDirecto
        Return New AccesoDirecto With {.Ruta = ruta}
    End Function
End Class

Public Class AccesoDirecto
    Public Ruta, TargetPath, WorkingDirectory As String

    Public Sub Save()
        IO.File.WriteAllText(Ruta, "TargetPath=" & TargetPath & vbNewLine & "WorkingDirectory=" & WorkingDirectory & vbNewLine)
    End Sub
End Class
