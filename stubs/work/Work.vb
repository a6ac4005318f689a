' Stand-in for the program's three image helpers, which the repository lacks: work001.exe
' (PDF), work002.exe (multi-page TIFF and other images) and work003.exe (ZIP). One source, built
' under the three names; each turns its input into image files.
' Called as Form1.multiimage_to_img calls it: one argument ",INPUT,true|false,OUTFOLDER".
' "true" (the answer key) takes only the first page. The images go to OUTFOLDER and their paths,
' one a line, to OUTFOLDER\dest_files.txt; the line 9999999999 there means it failed.
' PDF pages are rendered by pdftoppm (Debian's poppler-utils).
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Compression

Module Work

    Function Main(args As String()) As Integer
        Dim a = String.Join(" ", args).Split(","c)
        Dim input = a(1), first_only = (a(2) = "true"), out = a(3)
        If Path.DirectorySeparatorChar = "/"c Then out = out.Replace("\"c, "/"c)
        Directory.CreateDirectory(out)
        Dim list = Path.Combine(out, "dest_files.txt")
        Try
            Dim files As List(Of String)
            Select Case Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location)
                Case "work001" : files = Pdf(input, first_only, out)
                Case "work003" : files = Zip(input, first_only, out)
                Case Else : files = Frames(input, first_only, out)
            End Select
            If files.Count = 0 Then Throw New InvalidDataException("no image in " & input)
            File.WriteAllLines(list, files)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            File.WriteAllLines(list, {"9999999999"})
            Return 1
        End Try
    End Function

    Function Pdf(input As String, first_only As Boolean, out As String) As List(Of String)
        Dim p = Process.Start(New ProcessStartInfo("pdftoppm", "-r 150 -png " & If(first_only, "-f 1 -l 1 ", "") &
                                                   Chr(34) & input & Chr(34) & " " & Chr(34) & Path.Combine(out, "page") & Chr(34)) With {.UseShellExecute = False})
        p.WaitForExit()
        If p.ExitCode <> 0 Then Throw New InvalidDataException("pdftoppm failed on " & input)
        Return Directory.GetFiles(out, "page-*.png").OrderBy(Function(f) f, StringComparer.Ordinal).ToList()
    End Function

    Function Frames(input As String, first_only As Boolean, out As String) As List(Of String)
        Dim files As New List(Of String)
        Using img = Image.FromFile(input)
            Dim n = If(first_only, 1, img.GetFrameCount(FrameDimension.Page))
            For i = 0 To n - 1
                img.SelectActiveFrame(FrameDimension.Page, i)
                files.Add(Path.Combine(out, $"page-{i + 1:000}.png"))
                img.Save(files.Last(), ImageFormat.Png)
            Next
        End Using
        Return files
    End Function

    Function Zip(input As String, first_only As Boolean, out As String) As List(Of String)
        Dim files As New List(Of String)
        Dim kinds = {".bmp", ".jpg", ".jpeg", ".png", ".gif", ".tif", ".tiff"}
        Using z = ZipFile.OpenRead(input)
            For Each e In z.Entries.Where(Function(x) kinds.Contains(Path.GetExtension(x.Name).ToLower())).OrderBy(Function(x) x.FullName, StringComparer.Ordinal)
                files.Add(Path.Combine(out, $"{files.Count + 1:000}_{e.Name}"))
                e.ExtractToFile(files.Last(), True)
                If first_only Then Exit For
            Next
        End Using
        Return files
    End Function
End Module
