''' <summary>
''' The trial edition's count of scored sheets only grows while the program runs, so this test
''' runs in a program of its own (tests/run starts it apart from the others).
''' </summary>
<Collection("program"), Trait("run", "alone")>
Public Class TrialTests

    <Fact>
    Public Sub Trial_edition_stops_scoring_past_ten_sheets()
        PointsTests.Allocate()
        Dim folder = Ui.NewFolder("trial")
        Dim bmp = Sheets.Draw(KeyTests.KeyRows, "12345")
        Dim files = Enumerable.Range(1, 11).Select(Function(i) Sheets.Save(bmp, Path.Combine(folder, $"s{i:00}.png"))).ToArray()
        Dim lines = ScoringTests.Score(files)
        Assert.Equal(1 + 10, lines.Length)
        Assert.Contains("試用版なので合計１０枚までで採点終了します。", Ui.Messages)
    End Sub
End Class
