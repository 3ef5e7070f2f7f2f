' Stand-in de los programas de Windows que el Actualizador ejecuta (msiexec, taskkill,
' schtasks.exe, regsvr32) y de los instaladores que descarga: se sirve una copia con el nombre de
' cada uno. No instala nada: anota su nombre y sus argumentos en instaladores.txt, en la carpeta
' de trabajo.
Module Instalador
    Sub Main(args As String())
        Dim nombre = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        IO.File.AppendAllText("instaladores.txt", nombre & " " & String.Join(" ", args) & vbNewLine)
    End Sub
End Module
