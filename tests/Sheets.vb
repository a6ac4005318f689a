Imports System.Drawing.Imaging

''' <summary>
''' Draws mark sheets of the A4 type (74 columns by 33 rows, a cell 20 by 30 pixels) as a
''' scanner would give them: a white page, a black 3-pixel frame, the bottom-row marks that set
''' the orientation, the ID width and the two answer blocks (columns 8 to 17 and 20 to 29).
''' </summary>
Public Module Sheets
    Private Const CellW As Integer = 20, CellH As Integer = 30, X0 As Integer = 60, Y0 As Integer = 50

    ''' <summary>
    ''' rows: one string of 1 and 0 a question, ten characters a block row, 30 questions a block.
    ''' id: five digits, or "*" for a column left blank.
    ''' </summary>
    Public Function Draw(rows As String(), id As String) As Bitmap
        Dim bmp As New Bitmap(1600, 1100, PixelFormat.Format32bppArgb)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Black, X0, Y0, 74 * CellW, 33 * CellH)
            g.FillRectangle(Brushes.White, X0 + 3, Y0 + 3, 74 * CellW - 6, 33 * CellH - 6)
            For Each c In {1, 3, 4, 6, 8, 17, 20, 29}
                Cell(g, c, 33, 0)
            Next
            Cell(g, 1, 32, 0)
            For i = 0 To Len(id) - 1
                If Char.IsDigit(id(i)) Then Cell(g, i + 1, 3 + Val(id(i)), 4)
            Next
            For q = 0 To rows.Length - 1
                For k = 0 To rows(q).Length - 1
                    If rows(q)(k) = "1"c Then Cell(g, If(q < 30, 8, 20) + k, 3 + q Mod 30, 4)
                Next
            Next
        End Using
        Return bmp
    End Function

    Private Sub Cell(g As Graphics, col As Integer, row As Integer, inset As Integer)
        g.FillRectangle(Brushes.Black, X0 + (col - 1) * CellW + inset, Y0 + (row - 1) * CellH + inset, CellW - 2 * inset, CellH - 2 * inset)
    End Sub

    ''' <summary>60 rows: question q (1 to 60) marks choice Choice(q); the rest stay blank.</summary>
    Public Function Rows(count As Integer, choice As Func(Of Integer, Integer)) As String()
        Return Enumerable.Range(1, 60).Select(Function(q) If(q <= count Or (q > 30 And q <= 30 + count \ 3),
            StrDup(choice(q) - 1, "0"c) & "1" & StrDup(10 - choice(q), "0"c), StrDup(10, "0"c))).ToArray()
    End Function

    Public Function Save(bmp As Bitmap, file As String) As String
        bmp.Save(file, If(file.EndsWith(".jpg"), ImageFormat.Jpeg, ImageFormat.Png))
        Return file
    End Function
End Module
