''' <summary>
''' The point dialog Form6 opens for a selection. OK hands the choice back in TextBox1: the
''' points themselves, an OR base (10000 or 22000 each, 20000 or 24000 together, by the answer
''' count Form6 puts in Label5) whose points stand in TextBox2 or TextBox3, or a command value.
''' </summary>
Public Class Dialog1

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If RadioButton2.Checked Then
            TextBox1.Text = "0"
        ElseIf RadioButton3.Checked Then
            TextBox1.Text = If(Label5.Text = "×3", "22000", "10000")
        ElseIf RadioButton4.Checked Then
            TextBox1.Text = If(Label5.Text = "×3", "24000", "20000")
        ElseIf RadioButton5.Checked Then
            TextBox1.Text = "-222222"
        ElseIf RadioButton6.Checked Then
            TextBox1.Text = "-999"
        ElseIf RadioButton7.Checked Then
            TextBox1.Text = "-7777"
        ElseIf RadioButton8.Checked Then
            TextBox1.Text = "-5555"
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
