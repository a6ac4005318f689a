' Draws the marking rows held in ListBox1 onto the sheet image in pctSource and saves it as a JPEG
' in the folder named by Form3.Label1. It also reads a scanned sheet back: it finds the corners,
' turns the sheet upright, detects the grid size and straightens small skew. Grid geometry is
' shared through corner_x/corner_y, border_x, hyou_yoko_su and hyou_tate_su. The working image
' lives in bmp and pctSource.Image, which read_seikai sets again after every rotation. A pixel
' counts as dark when the average of its R, G and B is below def_black, which read_seikai
' recomputes through get_def_black after reloading or rotating. get_zahyou and mark_cell share one
' scheme that measures a cell's position from the nearest sheet corner, and both skip that math
' unless get_angle_flg is set.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports Microsoft.Win32


Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Measured skew of the sheet in radians; read_seikai corrects the image when its size exceeds
    ''' about one degree.
    ''' </summary>
    Dim angle As Double
    Dim fnam As String, id_keta As Integer
    ''' <summary>
    ''' Column and row counts of the sheet grid, used to size cells and to choose which corner a
    ''' cell is measured from.
    ''' </summary>
    Dim hyou_yoko_su As Integer, hyou_tate_su As Integer
    ''' <summary>
    ''' Brightness threshold: a pixel whose R, G and B average is below this counts as dark.
    ''' </summary>
    Dim def_black As Double
    ''' <summary>
    ''' Output of get_zahyou: the image position computed for the last requested cell, or 0,0 when
    ''' no angle has been measured.
    ''' </summary>
    Dim x_zahyou As Double, y_zahyou As Double
    ''' <summary>
    ''' Per-cell step sizes; mark_cell sizes its rectangle from ux+vx across and uy+vy down.
    ''' </summary>
    Public ux As Double, vx As Double, uy As Double, vy As Double
    ''' <summary>
    ''' read_end is set once read_seikai finishes, so the next call asks before reloading the saved
    ''' image.
    ''' </summary>
    Dim draw_lbl_flg As Boolean, get_angle_flg As Boolean, read_end As Boolean
    ''' <summary>
    ''' Path of the last JPEG written by either drawing routine; read_seikai reloads the sheet from
    ''' it.
    ''' </summary>
    Dim seikaifilenam As String
    Public border_count As Integer
    Public parameter As String
    ''' <summary>
    ''' pos_x holds the x position of each grid column, indexed by cell column number, for
    ''' get_zahyou and mark_cell.
    ''' </summary>
    Dim kinji_flg As Boolean, err_log_flg As Boolean, seichi_flg As Boolean, pos_x() As Double

    Private Sub draw_seikai_img(ByVal f As String)
        Dim bmp_w As Bitmap, g As Graphics
        Dim xi As Integer, yi As Integer, hn As Integer, tn As Integer, kx As Integer, ky As Integer, n As Integer
        Dim cell_wdth As Double, cell_hght As Double
        Dim ut As String
        ' With no border pairs there are no row starts to draw from, so nothing is drawn or saved.
        If border_count < 1 Then Exit Sub

        pctSource.Refresh()
        Call disp_seikai_set(False)
        bmp_w = New Bitmap(pctSource.Width, pctSource.Height)
        bmp_w.Dispose()
        bmp_w = pctSource.Image
        g = Graphics.FromImage(pctSource.Image)
        Call disp_seikai_set(True)
        ' Cell size is the corner span divided by the column count in TextBox9 and the row count
        ' in TextBox8; a zero or non-numeric entry makes these divisions fail.
        cell_wdth = (corner_x(4) - corner_x(1)) / Val(TextBox9.Text)

        cell_hght = (corner_y(2) - corner_y(1)) / Val(TextBox8.Text)

        xi = corner_x(1) : yi = corner_y(1)
        ' Rectangle sizes are cell sizes rounded to whole pixels.
        kx = Int(0.5 + cell_wdth) : ky = Int(0.5 + cell_hght) - 0
        ' The black markers go on the row just past the last grid row, measured from the image top
        ' rather than from a corner.
        tn = (Val(TextBox8.Text) + 1) * cell_hght
        For n = 1 To border_count
            ' Markers at or beyond the column count are off the grid, so the loop stops at the
            ' first such pair.
            If border_x(n, 1) >= Val(TextBox9.Text) Then Exit For
            hn = border_x(n, 1) * cell_wdth
            g.FillRectangle(Brushes.Black, hn, tn, kx, ky)
            If border_x(n, 2) >= Val(TextBox9.Text) Then Exit For
            hn = border_x(n, 2) * cell_wdth
            g.FillRectangle(Brushes.Black, hn, tn, kx, ky)
        Next

        For xi = 1 To ListBox1.Items.Count
            ' Each border pair holds hyou_tate_su-3 rows of ListBox1. For example, with
            ' hyou_tate_su = 40, item 38 falls in group 2 as its first row and is drawn at 4 cell
            ' heights down (1 + 3 header rows).
            yi = (Int((xi - 1) / (hyou_tate_su - 3))) + 1
            ut = ListBox1.Items(xi - 1)
            tn = cell_hght * (xi - (yi - 1) * (hyou_tate_su - 3) + 3)
            For n = 1 To Len(ut)
                If border_x(yi, 1) >= Val(TextBox9.Text) Then Exit For
                ' Each character of the row is one cell, drawn rightward from the group's starting
                ' column.
                hn = border_x(yi, 1) * cell_wdth + (n - 1) * cell_wdth
                ' "1" fills the cell blue; any other character draws only a light gray outline.
                If Mid(ut, n, 1) = "1" Then
                    g.FillRectangle(Brushes.DeepSkyBlue, hn, tn, kx, ky)
                Else
                    g.DrawRectangle(Pens.LightGray, hn, tn, kx, ky)
                End If
            Next n


        Next xi


        ' A vertical rule is drawn down the grid's right edge, from corner 3's x and corner 1's y
        ' to corner 3's y.
        kx = corner_x(3) : ky = corner_y(1)
        tn = corner_y(3)
        g.DrawLine(Pens.Black, kx, ky, kx, tn)

        pctSource.Image = bmp_w
        ' The output folder is created if missing, and an earlier file of the same name is
        ' deleted, so each save replaces the last.
        If VB.Dir(Form3.Label1.Text, FileAttribute.Directory) = "" Then Call System.IO.Directory.CreateDirectory(Form3.Label1.Text)
        fnam = (Form3.Label1.Text & "\(読取り済みの正解).jpg")
        If VB.Dir(fnam) = "(読取り済みの正解).jpg" Then Kill(fnam)

        pctSource.Image.Save(fnam, System.Drawing.Imaging.ImageFormat.Jpeg)
        parameter = fnam
        seikaifilenam = fnam
        pctSource.Refresh()
        g.Dispose()

    End Sub
    Private Sub paint_black_1_cell(ByVal i As Integer, ByVal j As Integer)

        ' Pixels are written straight into the current picture, so the change lands on the image
        ' the caller is drawing over.
        Dim bmp_b As Bitmap = CType(pctSource.Image, Bitmap)
        Dim x As Integer, y As Integer, dx As Integer, dy As Integer

        ' Cell size is the corner span divided by the column or row count, stored as a rounded
        ' integer pixel count.
        dx = (corner_x(3) - corner_x(2)) / hyou_yoko_su
        dy = (corner_y(2) - corner_y(1)) / hyou_tate_su
        ' Loops run 0 to dx and 0 to dy inclusive, so each cell paints one extra pixel column and
        ' row into its neighbours; positions outside the bitmap make SetPixel throw.
        For x = 0 To dx
            For y = 0 To dy
                bmp_b.SetPixel((i - 1) * dx + corner_x(2) + x, (j - 1) * dy + corner_y(1) + y, Color.Black)
            Next y
        Next x
        pctSource.Image = bmp_b
    End Sub
    Private Sub draw_seikai_img9()
        Dim f13 As New System.Drawing.Font("Arial", 7)
        Dim g As Graphics
        Dim xi As Integer, yi As Integer, hn As Integer, tn As Integer, kx As Integer, ky As Integer, n As Integer
        Dim cell_wdth As Double, cell_hght As Double
        Dim ut As String
        Dim ix As Integer = 1
        Dim ss As String
        If border_count < 1 Then Exit Sub

        ' Angle measurement is switched off while the marker cells are painted and run again with
        ' True after saving.
        Call disp_seikai_set(False)
        Call get_angle_new(False)
        bmp = pctSource.Image

        ' Fixed black cells on the last two rows: column 1 of the second-to-last row, and columns
        ' 1, 3, 4 and id_keta+1 of the last row.
        Call paint_black_1_cell(1, hyou_tate_su - 1)
        Call paint_black_1_cell(id_keta + 1, hyou_tate_su)
        Call paint_black_1_cell(1, hyou_tate_su)

        Call paint_black_1_cell(3, hyou_tate_su)
        Call paint_black_1_cell(4, hyou_tate_su)

        ' Both columns of every border pair are also blacked out on the last row.
        For n = 1 To border_count
            Call paint_black_1_cell(border_x(n, 1), hyou_tate_su)
            Call paint_black_1_cell(border_x(n, 2), hyou_tate_su)
        Next n

        g = Graphics.FromImage(pctSource.Image)
        cell_wdth = (corner_x(4) - corner_x(1)) / Val(TextBox9.Text)
        cell_hght = (corner_y(2) - corner_y(1)) / Val(TextBox8.Text)
        xi = corner_x(1) : yi = corner_y(1)
        kx = Int(0.5 + cell_wdth) : ky = Int(0.5 + cell_hght) - 0
        For n = 1 To ListBox1.Items.Count
            ' Rows are split into groups as in draw_seikai_img, but each group starts three
            ' columns to the right of its border column.
            tn = (Int((n - 1) / (hyou_tate_su - 3))) + 1
            ut = ListBox1.Items(n - 1)

            hn = (border_x(tn, 1) + 3) * cell_wdth
            xi = cell_hght * (n - (tn - 1) * (hyou_tate_su - 3) + 3)
            ' Only rows whose text has a nonzero numeric value get a running number, drawn about
            ' two cells left of the row start; Str adds a leading space.
            If Val(ut) <> 0 Then
                g.DrawString(Str(ix), f13, Brushes.Black, hn - kx * 1.9, xi + cell_wdth / 5)
                ix += 1
            End If
            For yi = 1 To Len(ut)
                If border_x(tn, 1) >= Val(TextBox9.Text) Then Exit For
                hn = (border_x(tn, 1) + 3) * cell_wdth + (yi - 1) * cell_wdth
                If Mid(ut, yi, 1) = "1" Then
                    g.FillRectangle(Brushes.DeepSkyBlue, hn, xi, kx, ky)
                Else
                    g.DrawRectangle(Pens.LightGray, hn, xi, kx, ky)
                End If
            Next yi

        Next n

        xi = corner_x(3) : yi = corner_y(1)
        tn = corner_y(3)
        g.DrawLine(Pens.Black, xi, yi, xi, tn)

        If VB.Dir(Form3.Label1.Text, FileAttribute.Directory) = "" Then Call System.IO.Directory.CreateDirectory(Form3.Label1.Text)

        ' A trailing underscore is added until the name is unused, so earlier saves are never
        ' overwritten.
        ss = "(読取り前の正解)"
        While File.Exists(Form3.Label1.Text & "\" & ss & ".jpg")
            ss = ss & "_"
        End While
        fnam = (Form3.Label1.Text & "\" & ss & ".jpg")

        SaveImage(pctSource.Image, fnam, System.Drawing.Imaging.ImageFormat.Jpeg)

        Call get_angle_new(True)

        parameter = fnam

        seikaifilenam = fnam
        pctSource.Refresh()
        g.Dispose()

    End Sub


    Private Sub read_seikai()
        Dim n As Integer, chk As Integer, f As Boolean, hx As Integer, hy As Integer, v As Integer
        Dim cell_wdth As Double, cell_hght As Double, x As Double, y As Integer, vf() As Integer, ssum As Double
        Dim xi As Double, yi As Double
        Dim clr As Color
        ' The form stays disabled for the whole read and is enabled again only on the cancel or
        ' failure paths.
        Me.Enabled = False
        draw_lbl_flg = False
        pctSource.Visible = True


        Call disp_seikai_set(True)
        chk = 0 : hx = 0 : hy = 0
        v = 1

        ' On a repeat read the user can cancel; otherwise state is cleared and the sheet is
        ' reloaded from the last saved JPEG, and def_black is recomputed for it.
        If read_end = True Then
            chk = MsgBox("読み取った正解画像の編集を中断し,同じ画像を再読み込みします。よろしいですか。...Y/N", MsgBoxStyle.YesNo) '応答を、変数に返す
            If chk = MsgBoxResult.No Then

                Me.Enabled = True
                Call disp_seikai_set(False)
                Exit Sub
            End If
            Call all_clear()
            chk = 0
            LinkLabel13.Enabled = False 'グループカバーへのアクセスをしめす
            LinkLabel5.Enabled = False
            LinkLabel15.Enabled = False
            ListBox5.Items.Clear()
            get_angle_flg = False
            draw_lbl_flg = False
            pctSource.Image = CreateImage(seikaifilenam)
            Call index_to_bmp()
            pctSource.Enabled = True
            bmp = pctSource.Image
            Call get_def_black()
        End If

        ProgressBar1.Value = 0
        ' With CheckBox4 unchecked, orientation and size detection are skipped and only the
        ' upright check at L4 runs.
        If CheckBox4.Checked = False Then
            GoTo L4

        End If

        'コーナーを得る
        ' Without corners the patches below cannot be read, so the sheet goes straight to the
        ' upright check at L4, which measures again and reports it.
        If get_corner() = -1 Then
            err_log_flg = True
            chk = 5 '用紙が検出できない
            GoTo L4
        End If

        ' A sample patch of 1/100 of the width by 1/74 of the height is used to count dark pixels
        ' at each corner.
        cell_wdth = (corner_x(4) - corner_x(1)) / 100
        cell_hght = (corner_y(2) - corner_y(1)) / 74

        x = corner_x(1)
        y = corner_y(1)

        For xi = 0 To cell_wdth
            For yi = 0 To cell_hght
                clr = bmp.GetPixel(xi + x, yi + y)
                n = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
                If n / 3 < def_black Then

                    hx = hx + 1 '黒画素をカウント
                End If

            Next yi
        Next xi
        hy = hx
        x = corner_x(2)
        y = corner_y(2)
        hx = 0

        ' Corner 2 is sampled rightward and upward, corner 3 leftward and upward, and corner 4
        ' leftward and downward, so each patch stays inside the sheet.
        For xi = 0 To cell_wdth
            For yi = 0 To cell_hght
                clr = bmp.GetPixel(xi + x, -yi + y)
                n = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
                If n / 3 < def_black Then
                    hx = hx + 1 '黒画素をカウント

                End If

            Next yi
        Next xi
        ' The corner with the most dark pixels wins; on a tie the earlier corner is kept.
        If hx > hy Then
            hy = hx
            v = 2
        End If

        x = corner_x(3)
        y = corner_y(3)
        hx = 0

        For xi = 0 To cell_wdth
            For yi = 0 To cell_hght
                clr = bmp.GetPixel(-xi + x, -yi + y)
                n = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
                If n / 3 < def_black Then
                    hx = hx + 1 '黒画素をカウント

                End If

            Next yi
        Next xi

        If hx > hy Then
            hy = hx
            v = 3
        End If
        x = corner_x(4)
        y = corner_y(4)
        hx = 0

        For xi = 0 To cell_wdth
            For yi = 0 To cell_hght
                clr = bmp.GetPixel(-xi + x, yi + y)
                n = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
                If n / 3 < def_black Then
                    hx = hx + 1 '黒画素をカウント

                End If

            Next yi
        Next xi

        If hx > hy Then
            hy = hx
            v = 4
        End If

        ' Each rotation brings the darkest corner into corner 2's position; v = 2 needs no turn.
        Select Case v

            Case 1
                bmp = rotate_flip(bmp, RotateFlipType.Rotate270FlipNone)
            Case 3
                bmp = rotate_flip(bmp, RotateFlipType.Rotate90FlipNone)
            Case 4
                bmp = rotate_flip(bmp, RotateFlipType.Rotate180FlipNone)
        End Select
        pctSource.Image = bmp

        'もう一度コーナーを得る
        If get_corner() = -1 Then
            err_log_flg = True
            chk = 5 '用紙が検出できない
            GoTo L4
        End If


        ' cell_wdth now spans ten cells, assuming 74 rows, to bound the scan for the first dark
        ' pixel.
        cell_hght = (corner_y(2) - corner_y(1)) / 74
        cell_wdth = 10 * (corner_x(3) - corner_x(2)) / 74
        n = 9999 : hx = 0
        x = -10

        ' Starting 10 pixels left of corner 2, half a row above its y, the scan moves right until
        ' a dark pixel is found; n starts at 9999 so the loop is entered.
        While n >= def_black And x <= cell_wdth
            clr = bmp.GetPixel(x + corner_x(2), (-(cell_hght / 2) + corner_y(2)))
            n = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
            n = n / 3
            x = x + 1
        End While

        ' x is stepped back onto the first dark pixel, and vf is sized to cover every column from
        ' x to the end of the span.
        x = x - 1
        If x < 0 Then
            ReDim vf(Int(cell_wdth) + 1 - x)
        Else
            ReDim vf(Int(cell_wdth) + 1 + x)
        End If

        For xi = x To Int(cell_wdth)

            hx = 0
            For yi = 0 To Int(cell_hght)
                clr = bmp.GetPixel(xi + corner_x(2), (-yi + corner_y(2)))
                n = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
                If n / 3 < def_black Then

                    hx = hx + 1 '黒画素をカウント
                End If

            Next yi
            ' A pixel column counts as dark only when more than 40% of a cell height in it is
            ' dark.
            If hx > 0.4 * cell_hght Then hx = 1 Else hx = 0

            vf(xi - x) = hx

        Next
        If CheckBox4.Checked = True Then

            hy = 0 : n = 0
            ssum = 0
            For xi = 0 To Int(cell_wdth)
                ' The first two dark/light changes bound one run of vf; its length in pixels is
                ' one cell width.
                If System.Math.Abs(vf(xi + 1) - vf(xi)) = 1 Then
                    hy = hy + 1

                    If hy = 1 Then
                        ssum = xi
                    End If
                    If hy = 2 Then
                        ssum = xi - ssum
                        If ssum > 0 Then
                            ' The column span divided by one cell width gives the cell count
                            ' across, and the nearest of 74, 59, 50 or 36 picks the sheet type.
                            ' For example, a 1480-pixel span with a 20-pixel run gives 74, which
                            ' is index 0.
                            ssum = (corner_x(3) - corner_x(2)) / ssum
                            Dim v_size(3) As Integer
                            Dim d As Integer = 0
                            v_size(0) = 74
                            v_size(1) = 59
                            v_size(2) = 50
                            v_size(3) = 36
                            ' min_dis starts at a pixel coordinate only so that the first
                            ' candidate always becomes the closest.
                            Dim kouho As Integer = 0, min_dis As Double = corner_x(3)
                            For kouho = 0 To 3
                                If min_dis > System.Math.Abs(ssum - v_size(kouho)) Then
                                    min_dis = System.Math.Abs(ssum - v_size(kouho))
                                    d = kouho
                                End If
                            Next kouho
                            ComboBox2.SelectedIndex = d
                        Else
                            MsgBox("用紙サイズの自動検出検出不可")
                            Exit For
                        End If
                    End If
                End If
            Next

        End If
        Erase vf
L4:
        ' Each pass that finds the sheet not upright turns it 270 degrees and retries. A failed
        ' measurement, or a sixth failed upright check (chk reaching 5), shows the sheet-type
        ' message and ends the read.
        f = False : chk = 0
        While f = False
            If get_angle_new(True) < 0 Then
                err_log_flg = True
                chk = 5  '用紙が検出できない
            Else

                f = seichi_flg
                If f = True Then Exit While
                bmp = rotate_flip(bmp, RotateFlipType.Rotate270FlipNone)
                pctSource.Image = bmp
                ' def_black and bmp are refreshed after each turn so later pixel tests use the
                ' rotated image.
                Call get_def_black()
                GC.Collect()
                System.Windows.Forms.Application.DoEvents()
                bmp = (pctSource.Image)
                pctSource.Enabled = True
            End If
            If chk = 5 Then
                MsgBox("用紙の情報が正しく得られません。" + Chr(13) + Chr(10) + "マークシートタイプは" + ComboBox2.Items(ComboBox2.SelectedIndex) + " ですか?")
                Call disp_seikai_set(False)
                TabControl1.Enabled = True
                Me.Enabled = True

                Exit Sub
            End If
            chk = chk + 1
        End While
        chk = 1
        ' Skew beyond about one degree (0.01745 rad) is corrected by rotation, and the angle is
        ' measured again.
        If System.Math.Abs(angle) > 0.01745328888888889 Then
            Call correct_arg(angle, True)

            Call get_angle_new(True)
        End If
        pctSource.Image = bmp
        Call chk_seikai()
        bmp = CType(pctSource.Image, Bitmap)
        Button1.Enabled = True
        read_end = True
        pctSource.Enabled = True
    End Sub
    Private Sub get_zahyou(ByVal cell_x As Integer, ByVal cell_y As Integer)
        Dim x As Double, y As Double, wk As Integer, ww As Double
        ' The TextBox7 value is clamped so that ww stays between 1 and 33, and the text box is
        ' rewritten when it is out of range.
        ww = Val(TextBox7.Text / 3) + 1
        If ww < 1 Then ww = 1 : TextBox7.Text = 1
        If ww > 33 Then ww = 33 : TextBox7.Text = 100

        ' Without a measured angle the per-corner vectors are not usable, so the result is 0,0.
        If get_angle_flg = False Then x_zahyou = 0 : y_zahyou = 0 : Return


        wk = 1
        ' The quadrant picks the corner to measure from: left-upper is 1, left-lower is 2,
        ' right-lower is 3 and right-upper is 4. A cell exactly on the half line goes to the right
        ' side, and to the upper side on the left. For example, with 20 columns and 40 rows, cell
        ' (5,30) uses corner 2.
        If cell_x < hyou_yoko_su / 2 Then
            If cell_y > hyou_tate_su / 2 Then wk = 2

        Else
            If cell_y < hyou_tate_su / 2 Then wk = 4 Else wk = 3
        End If
        Select Case wk

            Case 1
                ' x starts from the column position and shifts by the row distance to the corner
                ' along vvx; y steps from that corner's y along uuy per column and vvy per row.
                x = pos_x(cell_x) - (hyou_tate_su - cell_y) * vvx(1)
                y = corner_y(1) + (cell_x - 1) * uuy(1) + (cell_y - 1) * vvy(1)

            Case 2
                x = pos_x(cell_x) + (hyou_tate_su - cell_y + 1) * vvx(2)

                y = corner_y(2) + (cell_x - 1) * uuy(2) + (hyou_tate_su - cell_y + 1) * vvy(2)

            Case 4
                x = pos_x(cell_x) - (hyou_tate_su - cell_y + 1) * vvx(4)


                y = corner_y(4) + (hyou_yoko_su - cell_x + 1) * uuy(4) + (cell_y - 1) * vvy(4)

            Case 3
                x = pos_x(cell_x) + (hyou_tate_su - cell_y + 1) * vvx(3)

                y = corner_y(3) + (hyou_yoko_su - cell_x + 1) * uuy(3) + (hyou_tate_su - cell_y + 1) * vvy(3)

        End Select
        x_zahyou = x : y_zahyou = y
        Return


    End Sub
    ''' <summary>
    ''' Returns True when the pixel's average brightness is below def_black.
    ''' </summary>
    Private Function chk_cell_point(ByVal x As Integer, ByVal y As Integer) As Boolean
        On Error GoTo L1
        Dim i As Integer, clr As Color
        chk_cell_point = False
        clr = bmp.GetPixel(x, y)

        i = (Int(clr.R) + Int(clr.G)) + Int(clr.B)
        i = Int(i / 3)
        If kinji_flg Then
            pctSource.Visible = True




        End If
        If (i < def_black) Then
            chk_cell_point = True
        End If
L0:
        Exit Function
' Any error, including coordinates outside the bitmap, leaves the result False.
L1:
        On Error GoTo 0
        If y < 0 Or y >= bmp.Height Or x < 0 Or x >= bmp.Width Then
            Resume L0
        End If
        Resume L0
    End Function

    Private Sub mark_cell(cell_x As Integer, ByVal cell_y As Integer)
        On Error GoTo L0
        ' With RadioButton10 checked no marking is drawn.
        If RadioButton10.Checked Then Exit Sub

        Dim a As Double, b As Double
        Dim takasa As Integer, x As Double, g As Double, margin As Double, wk As Integer
        Dim rect_left As Integer, rect_top As Integer
        Dim penMyPen As New Pen(Color.Green)
        Dim g2 As Graphics
        g2 = Graphics.FromImage(bmp)

        g = 0.9

        margin = 1 - g

        ' Without a measured angle the rectangle is not drawn, but the pen and graphics are still
        ' disposed.
        If get_angle_flg = False Then GoTo L1

        wk = 1
        ' Corner choice and position math are the same as in get_zahyou.
        If cell_x < hyou_yoko_su / 2 Then
            If cell_y > hyou_tate_su / 2 Then wk = 2

        Else
            If cell_y < hyou_tate_su / 2 Then wk = 4 Else wk = 3
        End If
        Select Case wk

            Case 1
                a = pos_x(cell_x) - (hyou_tate_su - cell_y) * vvx(1)
                b = corner_y(1) + (cell_x - 1) * uuy(1) + (cell_y - 1) * vvy(1)


            Case 2
                a = pos_x(cell_x) + (hyou_tate_su - cell_y + 1) * vvx(2)
                b = corner_y(2) + (cell_x - 1) * uuy(2) + (hyou_tate_su - cell_y + 1) * vvy(2)


            Case 4
                a = pos_x(cell_x) - (hyou_tate_su - cell_y + 1) * vvx(4)

                b = corner_y(4) + (hyou_yoko_su - cell_x + 1) * uuy(4) + (cell_y - 1) * vvy(4)

            Case 3
                a = pos_x(cell_x) + (hyou_tate_su - cell_y + 1) * vvx(3)

                b = corner_y(3) + (hyou_yoko_su - cell_x + 1) * uuy(3) + (hyou_tate_su - cell_y + 1) * vvy(3)

        End Select
        pctSource.Image = bmp


        ' The rectangle is 90% of a cell, moved inward by 10% and right by 12% of its width, with
        ' a 4-pixel green pen.
        a = a + margin * (ux + vx)
        b = b + margin * (uy + vy)
        x = g * (ux + vx) * 0.12
        rect_left = Int(0.5 + (a) + x)
        rect_top = Int(0.5 + b)

        wk = Int(g * (ux + vx))


        takasa = Int(g * (uy + vy))
        penMyPen.Width = 4
        g2.DrawRectangle(penMyPen, rect_left, rect_top, wk, takasa)

L1:
        penMyPen.Dispose()
        g2.Dispose()
        Exit Sub
' Any error shows a message and then ends the whole application.
L0:
        MsgBox("mark_cell でエラーです")
        End

    End Sub


End Class
