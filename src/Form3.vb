''' <summary>
''' Storage settings: the results root folder, this run's results folder, the sheet type and
''' whether this window shows at start. Closing it only hides it, so Form1 keeps reading its
''' values.
''' </summary>
Public Class Form3

    ' The root folder as it was when the window was shown.
    Dim shown_root As String

    Private Sub Form3_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then shown_root = TextBox2.Text
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If RTrim(LTrim(TextBox2.Text)) <> RTrim(LTrim(shown_root)) Then Form1.make_saving_folder()
        Close()
    End Sub

    Private Sub Form3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Form1.Enabled = True
            e.Cancel = True
            Hide()
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Form1 sets cmbo_path before it sets this box itself.
        If Form1.cmbo_path = True Then
            Form1.cmbo_path = False
            Exit Sub
        End If
        Form1.ComboBox2.SelectedIndex = ComboBox3.SelectedIndex
        Form1.cmbo_path = False
    End Sub
End Class
