Imports solveza

<Collection("program")>
Public Class LoadTests

    ''' <summary>
    ''' Joins ListBox1's rows, groupe_count, each group's three values, jouken_kosu and 20 condition
    ''' entries into one string. A single Equal can then compare the whole key state saved before
    ''' writing with the state after loading.
    ''' </summary>
    Private Shared Function Snapshot() As String
        Return String.Join("|", F.ListBox1.Items.Cast(Of String)()) & "/" & F.groupe_count & "/" &
            String.Join(",", Enumerable.Range(1, F.groupe_count).Select(Function(i) $"{F.groupe(i, 1)}-{F.groupe(i, 2)}:{F.groupe(i, 3)}")) & "/" &
            F.jouken_kosu & "/" & String.Join(",", Enumerable.Range(1, 20).Select(Function(i) $"{F.jouken_tuki_mondai_groupe(i)}:{F.jouken_mondai_groupe(i, 1)}-{F.jouken_mondai_groupe(i, 2)}"))
    End Function

    ''' <summary>Loads a .mrkn file through LinkLabel3, dropping what is loaded now.</summary>
    Friend Shared Sub Load(file As String)
        Ui.ExpectFiles(file)
        ' When a key is already loaded, read_kaitou_data asks whether to discard it and clears the
        ' groups before reading the file.
        Ui.Run(Sub() Ui.Calls("LinkLabel3_LinkClicked", F.LinkLabel3, Nothing))
    End Sub

    <Fact>
    Public Sub Saved_key_and_points_load_back_onto_the_blank_sheet_and_into_Form6()
        PointsTests.Allocate()
        Dim file = Path.Combine(Ui.NewFolder("saved"), "chosen.mrkn")
        Ui.ExpectFiles(file)
        Dim saved = Ui.Run(Function()
                               ' The snapshot is taken right after LinkLabel5 writes the file, so
                               ' it records what the file should bring back.
                               Ui.Calls("LinkLabel5_LinkClicked", F.LinkLabel5, Nothing)
                               Return Snapshot()
                           End Function)
        Assert.True(IO.File.Exists(file))
        Load(file)
        ' Form6 shown with Form1 disabled is the state the load ends in, so the checks wait for
        ' it.
        Ui.WaitFor(Function() solveza.My.MyProject.Forms.Form6.Visible AndAlso Not F.Enabled)
        Ui.Run(Sub()
                   Assert.Equal(saved, Snapshot())
                   PointsTests.AssertAllocated()
                   Assert.Equal(New Size(820, 520), F.pctSource.Image.Size)
                   ' Row 1 of the key, choice 2, drawn in blue on the blank sheet.
                   Dim c = CType(F.pctSource.Image, Bitmap).GetPixel(125, 63)
                   Assert.True(c.B > 200 AndAlso c.R < 80, c.ToString())
                   Assert.Equal("44", solveza.My.MyProject.Forms.Form6.Label6.Text)
               End Sub)
        KeyTests.CloseForm6()
    End Sub

    <Fact>
    Public Sub File_with_border_count_outside_0_to_11_is_refused()
        Dim file = Path.Combine(Ui.NewFolder("bad"), "bad.mrkn")
        ' The second line, 12, is the border count that falls outside 0 to 11.
        IO.File.WriteAllText(file, "5" & vbCrLf & "12" & vbCrLf)
        KeyTests.Prepare()
        Ui.Messages.Clear()
        Load(file)
        Assert.Contains("ファイルに誤りがあります。続行できません。", Ui.Messages)
    End Sub
End Class
