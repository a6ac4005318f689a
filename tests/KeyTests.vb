''' <summary>
''' Tests reading an answer-key sheet through Form1's LinkLabel1 with a plain sheet, a sheet turned
''' by 90 degrees, a sheet with a dark band across its top, and an image too small to be a sheet.
''' ReadKey runs Prepare, queues the file and an OK answer for Dialog3, then invokes the link
''' handler and returns Form6. Each reading test closes Form6 through CloseForm6 at its end. The
''' class shares the "program" collection with the other test classes, so xUnit runs them one after
''' another against the same forms.
''' </summary>
<Collection("program")>
Public Class KeyTests

    ''' <summary>
    ''' Thirty key rows, each got from its number by (q Mod 10) + 1, so row 12 gives 3. The reading
    ''' tests expect ListBox1 to hold exactly this array.
    ''' </summary>
    Friend Shared ReadOnly KeyRows As String() = Sheets.Rows(30, Function(q) (q Mod 10) + 1)

    ''' <summary>Closes Form3 and turns on the automatic black level, as a user does first.</summary>
    Friend Shared Sub Prepare()
        Ui.Run(Sub()
                   ' Clicking OK goes through Form3's FormClosing, which hides the window and
                   ' re-enables Form1. The root folder is remade only when its text changed while
                   ' the window was shown.
                   If solveza.My.MyProject.Forms.Form3.Visible Then solveza.My.MyProject.Forms.Form3.OK_Button.PerformClick()
                   F.CheckBox1.Checked = True
               End Sub)
    End Sub

    ''' <summary>Reads a key sheet through LinkLabel1, answering Dialog3 with 配点, and leaves Form6 open.</summary>
    Friend Shared Function ReadKey(file As String) As solveza.Form6
        Prepare()
        Ui.ExpectFiles(file)
        ' Queued before the link is invoked, because Dialog3 appears while LinkLabel1_LinkClicked
        ' is still running.
        Ui.Expect(Of solveza.Dialog3)(Sub(d) d.OK_Button.PerformClick())
        Return Ui.Run(Function()
                          Ui.Calls("LinkLabel1_LinkClicked", F.LinkLabel1, Nothing)
                          Return solveza.My.MyProject.Forms.Form6
                      End Function)
    End Function

    Friend Shared Sub CloseForm6()
        Ui.Run(Sub() solveza.My.MyProject.Forms.Form6.Button5.PerformClick())
    End Sub

    <Fact>
    Public Sub Key_sheet_read_through_LinkLabel1_gives_rows_images_and_Form6()
        Dim folder = Ui.NewFolder("key")
        Dim file = Sheets.Save(Sheets.Draw(KeyRows, "12345"), Path.Combine(folder, "key.png"))
        Dim f6 = ReadKey(file)
        Ui.Run(Sub()
                   Assert.Equal(KeyRows, F.ListBox1.Items.Cast(Of String)().ToArray())
                   ' The run's results folder is read from Form3.Label1. Both saved copies of the
                   ' key are .jpg even though the input is .png.
                   Dim run = solveza.My.MyProject.Forms.Form3.Label1.Text
                   Assert.True(System.IO.File.Exists(run & "\(読取り前の正解)key.jpg"))
                   Assert.True(System.IO.File.Exists(run & "\(読取り済みの正解)key.jpg"))
                   Assert.True(f6.Visible)
                   Assert.NotNull(f6.pctSource00.Image)
               End Sub)
        CloseForm6()
    End Sub

    <Fact>
    Public Sub Key_sheet_turned_by_90_degrees_comes_back_upright()
        Dim folder = Ui.NewFolder("turned")
        Dim bmp = Sheets.Draw(KeyRows, "12345")
        bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Dim f6 = ReadKey(Sheets.Save(bmp, Path.Combine(folder, "turned.png")))
        Ui.Run(Sub() Assert.Equal(KeyRows, F.ListBox1.Items.Cast(Of String)().ToArray()))
        CloseForm6()
    End Sub

    <Fact>
    Public Sub White_level_is_taken_from_the_brightest_samples_past_a_dark_title()
        Dim bmp = Sheets.Draw(KeyRows, "12345")
        Using g = Graphics.FromImage(bmp)
            ' The black band covers y 10 to 30 over 390 px of the sheet's top. The white level in
            ' Label39 must still come out as 255.
            g.FillRectangle(Brushes.Black, 0, 10, 390, 20)
        End Using
        ReadKey(Sheets.Save(bmp, Path.Combine(Ui.NewFolder("title"), "title.png")))
        Ui.Run(Sub() Assert.Equal("255", F.Label39.Text))
        CloseForm6()
    End Sub

    <Fact>
    Public Sub Image_too_small_for_a_sheet_is_refused_with_a_message()
        Dim file = Sheets.Save(New Bitmap(100, 100), Path.Combine(Ui.NewFolder("small"), "small.png"))
        Prepare()
        Ui.Run(Sub() F.CheckBox4.Checked = True)
        ' Cleared so that the Contains check below sees only the messages from this read.
        Ui.Messages.Clear()
        Ui.ExpectFiles(file)
        Ui.Run(Sub()
                   Ui.Calls("LinkLabel1_LinkClicked", F.LinkLabel1, Nothing)
                   Assert.True(F.Enabled)
               End Sub)
        Assert.Contains(Ui.Messages, Function(m) m.StartsWith("用紙の情報が正しく得られません。"))
    End Sub
End Class
