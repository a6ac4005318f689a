Imports solveza

<Collection("program")>
Public Class ScoringTests

    ''' <summary>The key of KeyTests with rows 1, 2 and 4 answered wrong.</summary>
    Friend Shared Function WrongRows() As String()
        ' ToArray makes a new array, so the shared key rows stay unchanged.
        Dim rows = KeyTests.KeyRows.ToArray()
        For Each q In {1, 2, 4}
            ' Reversing the row's characters mirrors its marks within the ten-column block.
            rows(q - 1) = StrReverse(rows(q - 1))
        Next
        Return rows
    End Function

    ''' <summary>Scores the files through LinkLabel15 and returns the lines of the new 採点結果.csv.</summary>
    Friend Shared Function Score(ParamArray files As String()) As String()
        ' The analysis lines are read and thrown away, but 分析データ.csv must still appear, since the
        ' other overload takes a Single match for it.
        Return Score(files, Nothing)
    End Function

    ''' <summary>The same, giving the lines of the new 分析データ.csv too.</summary>
    Friend Shared Function Score(files As String(), ByRef analysis As String()) As String()
        Dim run = Ui.Run(Function() solveza.My.MyProject.Forms.Form3.Label1.Text)
        ' Takes a snapshot of the CSVs already there, or an empty one when the folder is new, so
        ' that the files this scoring writes are found by difference.
        Dim before = If(Directory.Exists(run), Directory.GetFiles(run, "*.csv"), {})
        ' Must be queued before the click, because the click opens the file dialog modally and
        ' only the timer can answer it.
        Ui.ExpectFiles(files)
        Ui.Run(Sub() Ui.Calls("LinkLabel15_LinkClicked", F.LinkLabel15, Nothing))
        ' A CSV that overwrites one with the same name is not counted as new, so each Single below
        ' needs exactly one new file of its kind.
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
        ' An empty bitmap with no frame and no marks, which the program cannot read as a sheet.
        Dim blank = Sheets.Save(New Bitmap(1600, 1100), Path.Combine(folder, "blank.png"))
        Dim analysis As String() = Nothing
        Dim lines = Score({right, wrong, blank}, analysis)
        Assert.Equal(2, analysis.Length)
        ' A header line and one line for each readable sheet; the blank sheet gets no line.
        Assert.Equal(3, lines.Length)
        Dim a = lines(1).Split(","c), b = lines(2).Split(","c)
        Assert.Equal("12345", a(1))
        Assert.Equal("67890", b(1))
        ' Row 1 (3 points) wrong, the OR pair half right, the base of the condition wrong and so
        ' its dependent row too: 44 - 3 - 2 - 1 - 1.
        Assert.Equal({"○", "○○", "○", "○"}, a.Skip(2).Take(4))
        ' Columns 2 to 5 hold the marks for questions 1 to 4, in the question order of the
        ' allocated points.
        Assert.Equal({"×", "○×", "×", "×"}, b.Skip(2).Take(4))
        Assert.Equal(44, CInt(a.Last()))
        Assert.Equal(37, CInt(b.Last()))
        Ui.Run(Sub()
                   Dim run = solveza.My.MyProject.Forms.Form3.Label1.Text
                   ' The unreadable sheet is named in err_log.csv instead of in the results.
                   Assert.Contains("blank.png", File.ReadAllText(run & "\err_log.csv", Text.Encoding.Default))
                   ' Each scored sheet leaves a result image named a_result_of___ plus its file
                   ' name.
                   Assert.True(IO.File.Exists(run & "\a_result_of___right.jpg") AndAlso IO.File.Exists(run & "\a_result_of___wrong.jpg"))
                   Dim grid = solveza.My.MyProject.Forms.Form5.DataGridView1
                   ' Reads the ID column of Form5's grid, leaving out the empty new-entry row.
                   Dim rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
                   Assert.Contains("12345", rows)
                   Assert.Contains("67890", rows)
                   Assert.True(F.LinkLabel18.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Points_changed_after_scoring_give_rows_with_file_name_and_score()
        PointsTests.Allocate()
        Dim right = Sheets.Save(Sheets.Draw(KeyTests.KeyRows, "12345"), Path.Combine(Ui.NewFolder("rescore"), "right.png"))
        Score(right)
        Dim f6 = Ui.Run(Function()
                            ' Reopens Form6 on the allocation already made; the wait that follows
                            ' holds until Form1 is disabled behind it.
                            Ui.Calls("LinkLabel13_LinkClicked", F.LinkLabel13, Nothing)
                            Return solveza.My.MyProject.Forms.Form6
                        End Function)
        Ui.WaitFor(Function() Not F.Enabled)
        Ui.Run(Sub()
                   f6.TextBox1.Text = "1"
                   ' Gives every marked row one point again, then confirms before the sheet is
                   ' scored a second time.
                   f6.Button4.PerformClick()
                   f6.Button1.PerformClick()
               End Sub)
        Score(right)
        Ui.Run(Sub()
                   Dim last = solveza.My.MyProject.Forms.Form5.DataGridView1.Rows.Cast(Of DataGridViewRow)().Last(Function(r) Not r.IsNewRow)
                   Assert.Equal("__right.jpg", CStr(last.Cells(43).Value))
                   ' The rescored sheet totals 40 instead of the 44 it scored under the first
                   ' points, and its row carries the file name in cell 43 and the score in cell
                   ' 44.
                   Assert.Equal(40, CInt(last.Cells(44).Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub Storage_folder_set_after_the_key_is_made_and_its_results_file_headed_when_the_first_sheet_fails()
        PointsTests.Allocate()
        Dim folder = Ui.NewFolder("late")
        ' The blank sheet is listed first, so the first sheet of the run fails.
        Dim blank = Sheets.Save(New Bitmap(1600, 1100), Path.Combine(folder, "blank.png"))
        Dim right = Sheets.Save(Sheets.Draw(KeyTests.KeyRows, "12345"), Path.Combine(folder, "right.png"))
        Dim root = Ui.NewFolder("storage")
        Ui.Run(Sub()
                   Dim form3 = solveza.My.MyProject.Forms.Form3
                   form3.Show()
                   form3.TextBox2.Text = root
                   ' Moves the storage root after the key and points are set, so the results file
                   ' is created in the new folder.
                   form3.OK_Button.PerformClick()
               End Sub)
        Dim lines = Score(blank, right)
        Assert.Equal(2, lines.Length)
        ' The header is still written although the first sheet produced no row.
        Assert.StartsWith(" ,配点→,", lines(0))
        Assert.Equal("12345", lines(1).Split(","c)(1))
        ' Label1 is read again here, so the error log is looked for in the new folder.
        Ui.Run(Sub() Assert.Contains("blank.png", File.ReadAllText(solveza.My.MyProject.Forms.Form3.Label1.Text & "\err_log.csv", Text.Encoding.Default)))
    End Sub
End Class
