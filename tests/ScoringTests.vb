Imports solveza

<Collection("program")>
Public Class ScoringTests

    ''' <summary>The key of KeyTests with rows 1, 2 and 4 answered wrong.</summary>
    Friend Shared Function WrongRows() As String()
        Dim rows = KeyTests.KeyRows.ToArray()
        For Each q In {1, 2, 4}
            rows(q - 1) = StrReverse(rows(q - 1))
        Next
        Return rows
    End Function

    ''' <summary>Scores the files through LinkLabel15 and returns the lines of the new 採点結果.csv.</summary>
    Friend Shared Function Score(ParamArray files As String()) As String()
        Return Score(files, Nothing)
    End Function

    ''' <summary>The same, giving the lines of the new 分析データ.csv too.</summary>
    Friend Shared Function Score(files As String(), ByRef analysis As String()) As String()
        Dim run = Ui.Run(Function() solveza.My.MyProject.Forms.Form3.Label1.Text)
        Dim before = If(Directory.Exists(run), Directory.GetFiles(run, "*.csv"), {})
        Ui.ExpectFiles(files)
        Ui.Run(Sub() Ui.Calls("LinkLabel15_LinkClicked", F.LinkLabel15, Nothing))
        Dim added = Directory.GetFiles(run, "*.csv").Except(before).ToList()
        analysis = File.ReadAllLines(added.Single(Function(f) f.EndsWith("分析データ.csv")), Text.Encoding.Default)
        Return File.ReadAllLines(added.Single(Function(f) f.EndsWith("採点結果.csv")), Text.Encoding.Default)
    End Function

    <Fact>
    Public Sub Sheets_score_into_csv_files_and_Form5_and_an_unreadable_one_is_logged()
        PointsTests.Allocate()
        Dim folder = Ui.NewFolder("answers")
        Dim right = Sheets.Save(Sheets.Draw(KeyTests.KeyRows, "12345"), Path.Combine(folder, "right.png"))
        Dim wrong = Sheets.Save(Sheets.Draw(WrongRows(), "67890"), Path.Combine(folder, "wrong.png"))
        Dim blank = Sheets.Save(New Bitmap(1600, 1100), Path.Combine(folder, "blank.png"))
        Dim analysis As String() = Nothing
        Dim lines = Score({right, wrong, blank}, analysis)
        Assert.Equal(2, analysis.Length)
        Assert.Equal(3, lines.Length)
        Dim a = lines(1).Split(","c), b = lines(2).Split(","c)
        Assert.Equal("12345", a(1))
        Assert.Equal("67890", b(1))
        ' Row 1 (3 points) wrong, the OR pair half right, the base of the condition wrong and so
        ' its dependent row too: 44 - 3 - 2 - 1 - 1.
        Assert.Equal({"○", "○○", "○", "○"}, a.Skip(2).Take(4))
        Assert.Equal({"×", "○×", "×", "×"}, b.Skip(2).Take(4))
        Assert.Equal(44, CInt(a.Last()))
        Assert.Equal(37, CInt(b.Last()))
        Ui.Run(Sub()
                   Dim run = solveza.My.MyProject.Forms.Form3.Label1.Text
                   Assert.Contains("blank.png", File.ReadAllText(run & "\err_log.csv", Text.Encoding.Default))
                   Assert.True(IO.File.Exists(run & "\a_result_of___right.jpg") AndAlso IO.File.Exists(run & "\a_result_of___wrong.jpg"))
                   Dim grid = solveza.My.MyProject.Forms.Form5.DataGridView1
                   Dim rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
                   Assert.Contains("12345", rows)
                   Assert.Contains("67890", rows)
                   Assert.True(F.LinkLabel18.Enabled)
               End Sub)
    End Sub
End Class
