' Stand-in for the system's file window (Windows' explorer.exe), which Form1 asks to open the
' run's results folder: it lists what the folder it is given holds.
Imports System.IO

Module Explorer

    Function Main(args As String()) As Integer
        Dim folder = String.Join(" ", args)
        If Path.DirectorySeparatorChar = "/"c Then folder = folder.Replace("\"c, "/"c)
        If Not Directory.Exists(folder) Then
            Console.Error.WriteLine("no folder " & folder)
            Return 1
        End If
        Console.WriteLine(folder)
        For Each entry In Directory.GetFileSystemEntries(folder).OrderBy(Function(f) f, StringComparer.Ordinal)
            Console.WriteLine("  " & Path.GetFileName(entry))
        Next
        Return 0
    End Function
End Module
