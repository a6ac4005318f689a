Imports solveza

<Collection("program")>
Public Class PointsTests

    ''' <summary>Where answer row n lies on Form6's picture, in its display pixels.</summary>
    Private Shared Function RowPoint(f6 As Form6, n As Integer) As Point
        Dim b = CType(Ui.CallOn(f6, "get_kaitou_ran_Bit_zahyou", n), Form6.Bit_zahyou)
        Dim sx = f6.pctSource00.Width / f6.pctSource00.Image.Width, sy = f6.pctSource00.Height / f6.pctSource00.Image.Height
        Return New Point(CInt((b.b_x + F.ux / 2) * sx), CInt((b.b_y + F.vy / 2) * sy))
    End Function

    ''' <summary>Presses on row first, moves to row last and lets go, as a drag on Form6 does.</summary>
    Friend Shared Sub Drag(f6 As Form6, first As Integer, last As Integer)
        Dim a = RowPoint(f6, first), b = RowPoint(f6, last)
        Ui.CallOn(f6, "pctSource_MouseDown", f6.pctSource00, New MouseEventArgs(MouseButtons.Left, 1, a.X, a.Y, 0))
        Ui.CallOn(f6, "pctSource00_MouseMove", f6.pctSource00, New MouseEventArgs(MouseButtons.Left, 0, b.X, b.Y, 0))
        Ui.CallOn(f6, "pctSource00_MouseUp", f6.pctSource00, New MouseEventArgs(MouseButtons.Left, 1, b.X, b.Y, 0))
    End Sub

    ''' <summary>Reads the key and, in the Form6 it leaves open, gives every marked row one point.</summary>
    Private Shared Function OnePointEach(name As String) As Form6
        Dim f6 = KeyTests.ReadKey(Sheets.Save(Sheets.Draw(KeyTests.KeyRows, "12345"), Path.Combine(Ui.NewFolder(name), "key.png")))
        Ui.WaitFor(Function() Not F.Enabled)
        Ui.Run(Sub()
                   f6.TextBox1.Text = "1"
                   f6.Button4.PerformClick()
               End Sub)
        Return f6
    End Function

    ''' <summary>Makes row base the base of a condition for row dependent.</summary>
    Private Shared Sub Condition(f6 As Form6, base As Integer, dependent As Integer)
        Ui.Expect(Of Dialog1)(Sub(d)
                                  d.RadioButton8.Checked = True
                                  d.OK_Button.PerformClick()
                              End Sub)
        Ui.Run(Sub()
                   Drag(f6, base, base)
                   Drag(f6, dependent, dependent)
               End Sub)
    End Sub

    ''' <summary>
    ''' Reads the key, then in Form6: one point on every marked row, 3 points on row 1, rows 2 and
    ''' 3 as an OR pair of 2 points each, row 4 as the base of a condition for row 5; then 確定.
    ''' </summary>
    Friend Shared Sub Allocate()
        Dim f6 = OnePointEach("points")
        Ui.Expect(Of Dialog1)(Sub(d)
                                  d.RadioButton1.Checked = True
                                  d.TextBox1.Text = "3"
                                  d.OK_Button.PerformClick()
                              End Sub)
        Ui.Run(Sub() Drag(f6, 1, 1))
        Ui.Expect(Of Dialog1)(Sub(d)
                                  Assert.Equal("×2", d.Label5.Text)
                                  d.RadioButton3.Checked = True
                                  d.TextBox2.Text = "2"
                                  d.OK_Button.PerformClick()
                              End Sub)
        Ui.Run(Sub() Drag(f6, 2, 3))
        Condition(f6, 4, 5)
        Ui.Run(Sub()
                   Assert.Equal((3 + 4 + 37).ToString(), f6.Label6.Text)
                   f6.Button1.PerformClick()
               End Sub)
    End Sub

    Friend Shared Sub AssertAllocated()
        Assert.Equal(39, F.groupe_count)
        Assert.Equal({1S, 1S, 3S}, {F.groupe(1, 1), F.groupe(1, 2), F.groupe(1, 3)})
        Assert.Equal({2S, 3S, 10002S}, {F.groupe(2, 1), F.groupe(2, 2), F.groupe(2, 3)})
        Assert.Equal({40S, 40S, 1S}, {F.groupe(39, 1), F.groupe(39, 2), F.groupe(39, 3)})
        Assert.Equal(1, F.jouken_kosu)
        Assert.Equal({4, 3, 3}, {F.jouken_tuki_mondai_groupe(1), F.jouken_mondai_groupe(1, 1), F.jouken_mondai_groupe(1, 2)})
    End Sub

    <Fact>
    Public Sub Points_set_in_Form6_are_confirmed_into_Form1_and_saved()
        Allocate()
        Ui.Run(Sub()
                   AssertAllocated()
                   Assert.True(File.Exists(solveza.My.MyProject.Forms.Form3.Label1.Text & "\haiten_kijun.mrkn"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Upward_drag_merges_rows_and_a_condition_set_before_follows_its_groups()
        Dim f6 = OnePointEach("upward")
        Condition(f6, 4, 5)
        Ui.Expect(Of Dialog1)(Sub(d)
                                  d.RadioButton1.Checked = True
                                  d.TextBox1.Text = "2"
                                  d.OK_Button.PerformClick()
                              End Sub)
        Ui.Run(Sub()
                   Drag(f6, 3, 2)
                   f6.Button1.PerformClick()
                   Assert.Equal(39, F.groupe_count)
                   Assert.Equal({2S, 3S, 2S}, {F.groupe(2, 1), F.groupe(2, 2), F.groupe(2, 3)})
                   Assert.Equal({4, 3, 3}, {F.jouken_tuki_mondai_groupe(1), F.jouken_mondai_groupe(1, 1), F.jouken_mondai_groupe(1, 2)})
               End Sub)
    End Sub
End Class
