Imports System.Drawing.Imaging
Imports System.IO.Compression

''' <summary>
''' The PDF-, TIFF- and ZIP-reading tests share the one running program through the "program"
''' collection, so they never run beside other tests that drive its windows.
''' </summary>
<Collection("program")>
Public Class MultiPageTests

    ''' <summary>A PDF with one page a sheet, each a JPEG at 150 dpi.</summary>
    Private Shared Function Pdf(file As String, pages As Bitmap()) As String
        ' Object n of the file is objects(n - 1): the catalog is object 1, the page tree is object
        ' 2, and each page i then adds three objects, in this order: its page, its image and its
        ' content stream.
        Dim objects As New List(Of Byte())
        Dim text = Function(s As String) System.Text.Encoding.ASCII.GetBytes(s)
        ' Page i's own object is 3 + 3 * i, so for two pages the Kids array reads "3 0 R 6 0 R".
        Dim kids = String.Join(" ", pages.Select(Function(p, i) $"{3 + 3 * i} 0 R"))
        objects.Add(text("<< /Type /Catalog /Pages 2 0 R >>"))
        objects.Add(text($"<< /Type /Pages /Kids [{kids}] /Count {pages.Length} >>"))
        For i = 0 To pages.Length - 1
            Dim jpeg As New MemoryStream()
            pages(i).Save(jpeg, ImageFormat.Jpeg)
            ' Converts pixels at 150 dpi to PDF points at 72 a inch, with integer division: a 1600
            ' by 1100 sheet becomes 768 by 528 points.
            Dim w = pages(i).Width * 72 \ 150, h = pages(i).Height * 72 \ 150
            objects.Add(text($"<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {w} {h}] /Resources << /XObject << /I {4 + 3 * i} 0 R >> >> /Contents {5 + 3 * i} 0 R >>"))
            ' The JPEG bytes go into the stream unchanged under DCTDecode, so /Length is the
            ' JPEG's byte count.
            objects.Add(text($"<< /Type /XObject /Subtype /Image /Width {pages(i).Width} /Height {pages(i).Height} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length {jpeg.Length} >>" & vbLf & "stream" & vbLf).Concat(jpeg.ToArray()).Concat(text(vbLf & "endstream")).ToArray())
            ' The cm operator stretches the unit-square image to the full w by h page before /I is
            ' painted.
            Dim draw = $"q {w} 0 0 {h} 0 0 cm /I Do Q"
            objects.Add(text($"<< /Length {draw.Length} >>" & vbLf & "stream" & vbLf & draw & vbLf & "endstream"))
        Next
        Using s = IO.File.Create(file)
            Dim offsets As New List(Of Long)
            ' "%PDF-1.4" and its line feed are exactly 9 bytes.
            s.Write(text("%PDF-1.4" & vbLf), 0, 9)
            For i = 0 To objects.Count - 1
                ' Records where each object starts, before its header is written, for the
                ' cross-reference table.
                offsets.Add(s.Position)
                Dim body = text($"{i + 1} 0 obj" & vbLf).Concat(objects(i)).Concat(text(vbLf & "endobj" & vbLf)).ToArray()
                s.Write(body, 0, body.Length)
            Next
            Dim xref = s.Position
            ' Entry 0 is the free-list head, and every later entry is a 20-byte line holding a
            ' ten-digit offset, so /Size is the object count plus one.
            Dim tail = text($"xref{vbLf}0 {objects.Count + 1}{vbLf}0000000000 65535 f {vbLf}" &
                            String.Concat(offsets.Select(Function(o) $"{o:0000000000} 00000 n {vbLf}")) &
                            $"trailer << /Size {objects.Count + 1} /Root 1 0 R >>{vbLf}startxref{vbLf}{xref}{vbLf}%%EOF{vbLf}")
            s.Write(tail, 0, tail.Length)
        End Using
        Return file
    End Function

    ''' <summary>The key sheet and one with wrong answers, as a PDF, a TIFF and a ZIP.</summary>
    Private Shared Function Files() As String()
        Dim folder = Ui.NewFolder("multi")
        Dim pages = {Sheets.Draw(KeyTests.KeyRows, "12345"), Sheets.Draw(ScoringTests.WrongRows(), "67890")}
        Dim pngs = {Sheets.Save(pages(0), Path.Combine(folder, "a.png")), Sheets.Save(pages(1), Path.Combine(folder, "b.png"))}
        Dim tif = Path.Combine(folder, "two.tif")
        ' The external convert command joins the two PNGs into a two-page TIFF; the test waits for
        ' it to exit.
        Process.Start(New ProcessStartInfo("convert", $"""{pngs(0)}"" ""{pngs(1)}"" ""{tif}""") With {.UseShellExecute = False}).WaitForExit()
        Dim zip = Path.Combine(folder, "two.zip")
        Using z = ZipFile.Open(zip, ZipArchiveMode.Create)
            z.CreateEntryFromFile(pngs(0), "1.png")
            z.CreateEntryFromFile(pngs(1), "2.png")
        End Using
        ' Callers index this order: 0 is the PDF, 1 the TIFF and 2 the ZIP.
        Return {Pdf(Path.Combine(folder, "two.pdf"), pages), tif, zip}
    End Function

    <Fact>
    Public Sub PDF_TIFF_and_ZIP_give_an_image_a_page()
        Dim all = Files()
        For Each kind In {"pdf", "tif", "zip"}
            ' Single requires exactly one file ending in the kind, and the three names differ in
            ' their extensions.
            Dim file = all.Single(Function(f) f.EndsWith(kind))
            Ui.Run(Sub()
                       Assert.Equal(2, CInt(Ui.Calls("multiimage_to_img", file, False, kind)))
                       Dim names = CType(Ui.Field("multi_file_names"), String())
                       ' multi_file_names is read from index 1, one image a page.
                       Assert.True(IO.File.Exists(names(1)) AndAlso IO.File.Exists(names(2)), kind)
                   End Sub)
        Next
    End Sub

    <Fact>
    Public Sub Key_read_from_a_PDF_is_its_first_page()
        Dim f6 = KeyTests.ReadKey(Files()(0))
        ' The key list matches only the first page's rows, so the wrong-answer second page was not
        ' read into the key.
        Ui.Run(Sub() Assert.Equal(KeyTests.KeyRows, F.ListBox1.Items.Cast(Of String)().ToArray()))
        KeyTests.CloseForm6()
    End Sub

    <Fact>
    Public Sub Scoring_a_ZIP_gives_a_row_a_sheet()
        ' Points must be allocated before any sheet can be scored.
        PointsTests.Allocate()
        Dim lines = ScoringTests.Score(Files()(2))
        ' Skips the header line; column 1 holds each sheet's ID, in the ZIP's entry order.
        Assert.Equal({"12345", "67890"}, lines.Skip(1).Select(Function(l) l.Split(","c)(1)))
    End Sub
End Class
