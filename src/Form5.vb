''' <summary>
''' The results window. saiten_2 fills both grids; Form1 keeps using them while the window is
''' hidden, so closing it only hides it.
''' </summary>
Public Class Form5

    Private Sub Form5_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
