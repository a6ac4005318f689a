' Reads a scanned answer-key mark sheet: it converts the image to a 24-bit bitmap, picks a black
' threshold and a dark-area percentage from sampled brightness, fits straight lines to edge points
' for skew, and decides cell by cell whether a mark is present. LinkLabel1 stores the grid size
' and calls read_sheet, which runs open_seikai and then set_seikai_id. chk_seikai saves a JPEG
' copy, calls chk_gyou once per sheet row, and chk_gyou calls cell_chk once per column; marked
' cells get orange outlines on bmp, and a second JPEG is saved. The methods share form state: bmp,
' def_black, the grid sizes hyou_yoko_su and hyou_tate_su, border_x and border_count, the
' direction vectors ux/uy/vx/vy, get_angle_flg, and the col_balance histogram that DrawPage plots.
' cell_chk returns -999 unless get_angle_flg is set, and rotate_ clears that flag.
Imports System.Math
Imports System.IO

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region "分類"
    ''' <summary>
    ''' Fits a least-squares line y = a + b·x to the 101 points in kaiki_x/kaiki_y (indices 0 to
    ''' 100) and stores the slope in aa(place) and the intercept in bb(place). Cases 1 and 2 also
    ''' turn the slope into the unit vectors (ux,uy) and (vx,vy) that cell_chk steps along; cases 3
    ''' and 4 store only aa and bb.
    ''' </summary>
    Private Sub kaiki_line(ByVal place As Integer)
        'Y軸方向の歪みの補正を行います。
        Dim x#, y#, xy#, xx#, yy#, a#, b#, x_1#
        Dim i As Integer, ii As Integer, j As Integer, jj As Integer
        Dim g As System.Drawing.Graphics = pctSource.CreateGraphics
        x = 0 : y = 0 : xy = 0 : xx = 0 : yy = 0
        Select Case place
            Case 1 '枠左右のy軸座標と1行目のy軸座標のずれは補正は行わない。
                ' Exchange sort into descending y, swapping x together with y so each point stays
                ' a pair.
                For i = 0 To 100 - 1
                    For ii = i + 1 To 100
                        If kaiki_y(ii) > kaiki_y(i) Then
                            x_1 = kaiki_y(ii)
                            kaiki_y(ii) = kaiki_y(i)
                            kaiki_y(i) = x_1
                            x_1 = kaiki_x(ii)
                            kaiki_x(ii) = kaiki_x(i)
                            kaiki_x(i) = x_1
                        End If
                    Next
                Next
                ' Indices 20 to 80 are the 61 middle points, so the 20 largest and 20 smallest y
                ' values do not affect the fit.
                For i = 20 To 80
                    x = kaiki_x(i) + x
                    y = kaiki_y(i) + y
                    xx = kaiki_x(i) * kaiki_x(i) + xx
                    yy = kaiki_y(i) * kaiki_y(i) + yy
                    xy = kaiki_x(i) * kaiki_y(i) + xy
                Next
                ' Divides each sum by 61 to get the means that the normal equations below need.
                x = x / 61 : y = y / 61 : xx = xx / 61 : yy = yy / 61 : xy = xy / 61
                ' Example: points (0,1),(1,3),(2,5) give x=1, y=3, xx=5/3, xy=13/3, and the
                ' denominator is 2/3, so a=1 and b=2, which is y = 1 + 2x. If all 61 x values are
                ' equal, the denominator is zero and the Double division gives Infinity or NaN.
                a = (xx * y - x * xy) / (xx - x * x)
                b = (xy - x * y) / (xx - x * x)
                ' aa keeps the slope b and bb keeps the intercept a.
                aa(1) = b
                bb(1) = a
                'Y0:OK　(下辺)
                ux = 1
                uy = b
                ' Scales (1,b) to unit length. Example: b=0.75 gives ux=1/1.25=0.8 and uy=0.6.
                ux = 1 / Sqrt(ux * ux + uy * uy)
                uy = b * ux
            Case 2 '枠上下のx座標と1列目のx座標のずれは補正は行わない。
                For i = 0 To 100 - 1
                    For ii = i + 1 To 100
                        If kaiki_y(ii) > kaiki_y(i) Then
                            x_1 = kaiki_y(ii)
                            kaiki_y(ii) = kaiki_y(i)
                            kaiki_y(i) = x_1
                            x_1 = kaiki_x(ii)
                            kaiki_x(ii) = kaiki_x(i)
                            kaiki_x(i) = x_1
                        End If
                    Next
                Next
                For i = 20 To 80
                    x = kaiki_x(i) + x
                    y = kaiki_y(i) + y
                    xx = kaiki_x(i) * kaiki_x(i) + xx
                    yy = kaiki_y(i) * kaiki_y(i) + yy
                    xy = kaiki_x(i) * kaiki_y(i) + xy
                Next
                x = x / 61 : y = y / 61 : xx = xx / 61 : yy = yy / 61 : xy = xy / 61
                a = (xx * y - x * xy) / (xx - x * x)
                b = (xy - x * y) / (xx - x * x)
                aa(2) = b
                bb(2) = a
                'X0:OK　(左辺)
                vx = b
                vy = 1
                ' Scales (b,1) to unit length, which gives the second direction vector.
                vx = b / Sqrt(b * b + 1)
                vy = 1 / Sqrt(b * b + 1)

            Case 3        '2列目の外左辺の検出
                For ii = 0 To 100
                    If kaiki_y(ii) < 400 Then j = j + 1
                Next
                If jj = 2 Then
                    End
                End If
                For i = 0 To 100 - 1
                    For ii = i + 1 To 100
                        If kaiki_y(ii) > kaiki_y(i) Then
                            x_1 = kaiki_y(ii)
                            kaiki_y(ii) = kaiki_y(i)
                            kaiki_y(i) = x_1
                            x_1 = kaiki_x(ii)
                            kaiki_x(ii) = kaiki_x(i)
                            kaiki_x(i) = x_1
                        End If
                    Next
                Next
                For i = 20 To 80
                    x = kaiki_x(i) + x
                    y = kaiki_y(i) + y
                    xx = kaiki_x(i) * kaiki_x(i) + xx
                    yy = kaiki_y(i) * kaiki_y(i) + yy
                    xy = kaiki_x(i) * kaiki_y(i) + xy
                Next
                x = x / 61 : y = y / 61 : xx = xx / 61 : yy = yy / 61 : xy = xy / 61
                a = (xx * y - x * xy) / (xx - x * x)
                b = (xy - x * y) / (xx - x * x)

                ' Place 3 stores only the coefficients; neither unit vector changes.
                aa(3) = b
                bb(3) = a
            Case 4        '下から2行目の検出
                For i = 0 To 100 - 1
                    For ii = i + 1 To 100
                        If kaiki_y(ii) > kaiki_y(i) Then
                            x_1 = kaiki_y(ii)
                            kaiki_y(ii) = kaiki_y(i)
                            kaiki_y(i) = x_1
                            x_1 = kaiki_x(ii)
                            kaiki_x(ii) = kaiki_x(i)
                            kaiki_x(i) = x_1
                        End If
                    Next
                Next
                For i = 20 To 80
                    x = kaiki_x(i) + x
                    y = kaiki_y(i) + y
                    xx = kaiki_x(i) * kaiki_x(i) + xx
                    yy = kaiki_y(i) * kaiki_y(i) + yy
                    xy = kaiki_x(i) * kaiki_y(i) + xy
                Next
                x = x / 61 : y = y / 61 : xx = xx / 61 : yy = yy / 61 : xy = xy / 61
                a = (xx * y - x * xy) / (xx - x * x)
                b = (xy - x * y) / (xx - x * x)
                aa(4) = b
                bb(4) = a
        End Select
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only when, on the last row (hyou_tate_su), cells 1, 3 and 4 read as marked and
    ''' cell 2 reads as blank. The result is also kept in seichi_flg.
    ''' </summary>
    Private Function seichi_hantei() As Boolean
        seichi_hantei = False
        ' And does not short-circuit, so all four cells are always checked, and each marked one
        ' gets an orange outline because mark_flg is True.
        If cell_chk(1, hyou_tate_su, True) = -1 And _
            cell_chk(2, hyou_tate_su, True) = 0 And _
            cell_chk(3, hyou_tate_su, True) = -1 And _
            cell_chk(4, hyou_tate_su, True) = -1 Then
            seichi_flg = True
        Else
            seichi_flg = False
        End If
        Return seichi_flg
    End Function

    ''' <summary>
    ''' Returns -1 for a marked cell, 0 for a blank one, and -999 when get_angle_flg is False. The
    ''' cell (hyou_yoko_su, hyou_tate_su) returns -1 without sampling any pixels.
    ''' </summary>
    Private Function cell_chk(ByVal cell_x As Integer, ByVal cell_y As Integer, ByVal mark_flg As Boolean) As Integer
        Dim laksa As Double '黒枠に被った面積
        Dim cell_area As Double
        Dim x1#, x2#
        Dim y1#, y2#
        Dim seki_x#, seki_y#
        Dim laksa_1#, laksa_2#

        Dim w_size As Double

        Dim myou_ritu As Double


        Dim ritu As Double
        Dim ritu_2 As Double

        Dim komoku As Integer



        '表の類
        If cell_x = hyou_yoko_su And cell_y = hyou_tate_su Then Return -1

        '鮮鋭のサイズ(判定の大きさ)
        w_size = Val(TextBox7.Text / 3) + 1
        If w_size < 10 Then w_size = 10 : TextBox7.Text = "10"
        If w_size > 30 Then w_size = 30 : TextBox7.Text = "100"

        ' The box that is sampled runs from 25% to 75% of the step (ux+vx, uy+vy) measured from
        ' the cell's reference point.
        ritu = 0.75 : ritu_2 = 1 - ritu
        cell_chk = 0

        '角度を求めた場合
        If get_angle_flg Then
            '色々な角度に対応できるようにする
            komoku = 1
            ' Picks a reference corner by the half of the grid the cell is in. With 20 columns and
            ' 30 rows: (5,10) gives 1, (5,25) gives 2, (15,10) gives 4 and (15,20) gives 3. Each
            ' case then offsets from its own corner_y, vvx, uuy and vvy entries.
            If cell_x < hyou_yoko_su / 2 Then
                If cell_y > hyou_tate_su / 2 Then
                    komoku = 2  '第二象限
                End If
            Else
                If cell_y < hyou_tate_su / 2 Then
                    komoku = 4  '第四象限
                Else
                    komoku = 3 '第三象限
                End If
            End If
            Select Case komoku
                Case 1
                    x1 = pos_x(cell_x) + (hyou_tate_su - cell_y) * vvx(2)
                    y1 = corner_y(1) + (cell_x - 1) * uuy(2) - (cell_y - 1) * vvy(2)
                Case 2
                    x1 = pos_x(cell_x) + (hyou_tate_su - cell_y + 1) * vvx(2)
                    y1 = corner_y(2) + (cell_x - 1) * uuy(2) + (hyou_tate_su - cell_y + 1) * vvy(2)
                Case 4
                    x1 = pos_x(cell_x) - (hyou_tate_su - cell_y + 1) * vvx(4)
                    y1 = corner_y(4) + (hyou_yoko_su - cell_x + 1) * uuy(4) + (cell_y - 1) * vvy(4)
                Case 3
                    x1 = pos_x(cell_x) + (hyou_tate_su - cell_y + 1) * vvx(3)
                    y1 = corner_y(3) + (hyou_yoko_su - cell_x + 1) * uuy(3) + (hyou_tate_su - cell_y + 1) * vvy(3)
            End Select

            x2 = x1 + ritu * (ux + vx)
            y2 = y1 + ritu * (uy + vy)
            x1 = x1 + ritu_2 * (ux + vx)
            y1 = y1 + ritu_2 * (uy + vy)

            laksa = 0
            ' The step keeps about w_size+1 samples per axis. Example: a span of 60 with w_size 30
            ' gives step 2, so samples fall at 0, 2, … 60 (31 of them). A span at or below w_size
            ' is sampled at every pixel.
            seki_x = 1 : If x2 - x1 > w_size Then seki_x = (x2 - x1) / w_size
            seki_y = 1 : If y2 - y1 > w_size Then seki_y = (y2 - y1) / w_size

            ' Rounds half up to whole pixel positions after the steps have been worked out from
            ' the unrounded span.
            x1 = Int(0.5 + x1)
            x2 = Int(0.5 + x2)
            y1 = Int(0.5 + y1)
            y2 = Int(0.5 + y2)
            'ここまで

            '黒枠のサイズをチェックする。
            For laksa_1 = x1 To x2 Step seki_x
                For laksa_2 = y1 To y2 Step seki_y
                    'チェックするセルのピクセルのイメージを色判断を行う。
                    If chk_cell_point(laksa_1, laksa_2) = True Then laksa = laksa + 1
                Next
            Next

            ' TextBox5 holds the percentage of sampled points that must read dark for the cell to
            ' count as marked.
            myou_ritu = Val(TextBox5.Text)

            'チェックを行う面積たて×横
            seki_x = (x2 - x1) / seki_x : seki_y = (y2 - y1) / seki_y
            ' The area is steps times steps. Example: a span of 60 at step 2 gives 30×30=900,
            ' while up to 31×31 samples can be counted. A zero span gives area 0, so the test
            ' passes and the cell counts as marked.
            cell_area = seki_x * seki_y
            ' Example: myou_ritu 55 and an area of 900 need at least 495 dark samples.
            If 100 * laksa >= cell_area * myou_ritu Then
                cell_chk = -1
                If mark_flg Then
                    ' Outline thickness follows the display scale. Example: a bitmap 2480 wide
                    ' shown in an 800-wide box gives 1+3=4 pixels.
                    di = 1 + Int(bmp.Width / pctSource.Width)
                    ' Draws the top and bottom edges downward from y1 and y2, then the left and
                    ' right edges rightward from x1 and x2, each di pixels thick. A pixel outside
                    ' the bitmap raises an error that goes up to the caller.
                    For laksa_1 = x1 - 1 To x2 + 1
                        For laksa_2 = 1 To di
                            bmp.SetPixel(laksa_1 + 1, y1 + laksa_2 - 1, System.Drawing.Color.Orange)
                            bmp.SetPixel(laksa_1 + 1, y2 + laksa_2 - 1, System.Drawing.Color.Orange)
                        Next
                    Next
                    For laksa_1 = y1 - 1 To y2 + 1
                        For laksa_2 = 1 To di
                            bmp.SetPixel(x2 + laksa_2 - 1, laksa_1, System.Drawing.Color.Orange)
                            bmp.SetPixel(x1 + laksa_2 - 1, laksa_1, System.Drawing.Color.Orange)
                        Next
                    Next
                End If

            Else
                Return 0
            End If

            Exit Function
        End If
        On Error GoTo 0
        ' chk_gyou turns this value into "err_999".
        Return -999
    End Function

    ''' <summary>
    ''' Makes sure pctSource shows a 24bpp RGB bitmap and points bmp at that same object, so later
    ''' SetPixel calls on bmp change the displayed image.
    ''' </summary>
    Private Sub index_to_bmp()
        Dim orig As System.Drawing.Image

        Dim img As System.Drawing.Bitmap
        Dim new_fmt As Boolean
        img = pctSource.Image
        new_fmt = True
        ' Any other pixel format, such as an indexed palette, is redrawn onto a new 24bpp bitmap.
        If img.PixelFormat = Drawing.Imaging.PixelFormat.Format24bppRgb Then new_fmt = False '24ビット(R8、G8、B8)

        If new_fmt Then
            orig = pctSource.Image

            Dim r As New RectangleF(0, 0, orig.Width, orig.Height)
            Dim dst As New Bitmap(orig.Width, orig.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            Dim gr As Graphics = Graphics.FromImage(dst)
            gr.DrawImage(orig, r)
            gr.Dispose()
            pctSource.Image = dst '古いフォーマットを24ビットのビットマップに変換する。
            ' Disposed only after pctSource no longer refers to it.
            orig.Dispose()
            pctSource.Refresh()
        Else
            pctSource.Image = img '24ビット(R8、G8、B8)
        End If

        '表示されたビットマップをメモリーに格納
        bmp = pctSource.Image

        Exit Sub
    End Sub

    ''' <summary>
    ''' Turns a bitmap as RotateFlip does. libgdiplus (Mono) crashes turning a 24-bit bitmap in
    ''' place, so the turn is made on a 32-bit copy and comes back as 24-bit.
    ''' </summary>
    Private Shared Function rotate_flip(ByVal b As Bitmap, ByVal t As RotateFlipType) As Bitmap
        ' Clone with a rectangle and a format makes a separate bitmap, so b itself is not turned;
        ' the caller replaces its own reference with the result.
        Dim c As Bitmap = b.Clone(New Rectangle(0, 0, b.Width, b.Height), Drawing.Imaging.PixelFormat.Format32bppArgb)
        c.RotateFlip(t)
        Return c.Clone(New Rectangle(0, 0, c.Width, c.Height), Drawing.Imaging.PixelFormat.Format24bppRgb)
    End Function

    ''' <summary>
    ''' Turns bmp by 270° clockwise, which swaps width and height, and shows it. Clearing
    ''' get_angle_flg makes cell_chk return -999 until the angle is found again. Always returns
    ''' False.
    ''' </summary>
    Private Function rotate_() As Boolean

        get_angle_flg = False '角度を求めない
        draw_lbl_flg = False
        '画像を縦、横回転
        bmp = rotate_flip(bmp, System.Drawing.RotateFlipType.Rotate270FlipNone)
        pctSource.Image = bmp

        Return False
    End Function

    ''' <summary>
    ''' Sets def_black, the brightness below which a pixel counts as black, and rebuilds the
    ''' col_balance histogram. Returns def_black, or 0 when no answer-key file is loaded or an error
    ''' occurs.
    ''' </summary>
    Private Function get_def_black() As Integer
        Dim kp As Integer, Data As Drawing.Color
        Dim x As Integer, y As Integer, kazu As Integer
        Dim ten(200) As Integer
        Dim r_, g_, b_ As Double
        Dim ritu_x, ritu_y As Double
        Dim laksa As Double
        Dim taikaku As Double

        ' The function value has not been assigned yet, so this returns 0.
        If seikaifilenam = "" Then Return get_def_black

        On Error GoTo L0
        If CheckBox1.Checked Then
            auto_black_ok = True
        Else
            auto_black_ok = False
        End If
        'def_black : 基準となる色　黒の初期値
        For i As Integer = 0 To col_balance_MAX_SU
            col_balance(i) = 0
        Next
        '黒と判定する色の自動サーチを行うか
        If auto_black_ok Then
            'ten(0)は使用しない
            For i As Integer = 1 To 200
                ten(i) = 0
            Next
            'x0　から y0 から　3から18の間のピクセルから白を検出1つ目
            For i As Integer = 1 To 100
                ' Takes 100 samples along a horizontal line near the top, shifted down by TextBox1
                ' percent of the height. The next loop takes another 100 along a vertical line
                ' near the left edge.
                x = (i + 2) * bmp.Width / 108
                y = Int(0.5 + bmp.Height * (0.008 + 0.01 * Val(TextBox1.Text)))
                Data = bmp.GetPixel(x, y)
                r_ = Int(Data.R)
                b_ = Int(Data.B)
                g_ = Int(Data.G)
                ' Brightness is the integer mean of R, G and B, from 0 to 255.
                kp = Int((r_ + g_ + b_) / 3)
                ten(i) = kp
            Next
            '200までにもう100のデータを追加する
            'x0　から y0 から　3から18の間のピクセルから白を検出2つ目
            For i As Integer = 1 To 100
                x = Int(0.5 + 0.009 * pctSource.Width)
                y = (i + 2) * bmp.Height / 108 + bmp.Height * 0.01 * Val(TextBox1.Text)
                Data = bmp.GetPixel(x, y)
                r_ = Int(Data.R)
                b_ = Int(Data.B)
                g_ = Int(Data.G)
                kp = Int((r_ + g_ + b_) / 3)
                ten(100 + i) = kp
            Next
            '大きいのを大小順並べ替え
            For i As Integer = 1 To 200
                For ii As Integer = i + 1 To 200
                    kp = ten(i)
                    If kp < ten(ii) Then
                        ten(i) = ten(ii)
                        ten(ii) = kp
                    End If
                Next
            Next
            'データの８０件の平均値計算
            kp = 0
            ' Averages the 80 brightest samples to get the white level. Example: a sum of 19200
            ' gives 240.
            For i As Integer = 1 To 80
                kp = kp + ten(i)
            Next
            kp = kp / 80
            def_white = kp
            '一番小さい値(一番黒い値)を検出
            x = bmp.Width * 0.25
            y = bmp.Width * 0.048
            kazu = bmp.Height * 0.25
            laksa = 255
            For i As Integer = 1 To 10
                For iii As Integer = bmp.Height * 0.01 * Val(TextBox1.Text) To kazu
                    Data = bmp.GetPixel(x + i * y, iii)
                    r_ = Int(Data.R)
                    b_ = Int(Data.B)
                    g_ = Int(Data.G)
                    kp = Int((r_ + g_ + b_) / 3)
                    If kp < laksa Then laksa = kp
                Next
            Next
            '表示中の黒の位置を決める
            def_black = (def_white - laksa) * TrackBar1.Value / 100 + laksa
            '黒　と白　の差
            Label39.Text = def_white
            Label40.Text = def_black

            ' Expresses def_black as a darkness percentage for TextBox6. Example: 130 gives
            ' round(49.02) = 49, which the manual branch turns back into about 130.
            kp = Int(0.5 + 100 * (255 - def_black) / 255)

            If kp > 100 Then
                kp = 100
            End If
            TextBox6.Text = kp

            x = bmp.Width : y = bmp.Height
            taikaku = Math.Sqrt(x * x + y * y)
            ' Combines the image diagonal and the contrast (white minus darkest) into the
            ' dark-area percentage, then clamps it to 50–62. Example: diagonal 4000 and contrast
            ' 220 give 0.675×71.25 = 48.09, rounded to 48, plus 5 is 53. Diagonal 1000 and
            ' contrast 210 give 95, which is clamped to 62.
            kp = Int(0.5 + (1.2 - (0.000175) * (taikaku - 1000)) * (75 - 3 * (def_white - laksa - 210) / 8)) + 5
            If kp < 50 Then kp = 50
            '開きすぎに注意
            If kp >= 62 Then kp = 62
            TextBox5.Text = kp
            ' Example: diagonal 4000 gives 70, which cell_chk turns into a sampling size of 70/3+1
            ' ≈ 24.
            TextBox7.Text = Int(0.5 + 100 * (1 - 0.0001 * (taikaku - 1000)))
        Else
            '自動を行わない場合
            taikaku = 255 * (100 - Val(TextBox6.Text)) / 100
            def_black = taikaku
        End If
        '各ラインの色情報を検出
        x = bmp.Width : y = bmp.Height
        taikaku = Math.Sqrt(x * x + y * y)
        ritu_y = y / taikaku
        ritu_x = x / taikaku
        kazu = Int(taikaku) - 1
        For i As Integer = 0 To kazu
            x = i * ritu_x
            y = i * ritu_y
            Data = bmp.GetPixel(x, y)
            r_ = Int(Data.R)
            b_ = Int(Data.B)
            g_ = Int(Data.G)
            kp = Int((r_ + g_ + b_) / 3)
            col_balance(kp) = col_balance(kp) + 1
        Next
        get_def_black = def_black
        draw_lbl_flg = True
        PictureBox1.Refresh()
        Exit Function
' Any runtime error, such as GetPixel outside the bitmap or a non-numeric text box, lands here.
' def_black may already be changed, but the function returns 0.
L0:
        On Error GoTo 0
        Return get_def_black

    End Function

    ''' <summary>
    ''' Saves a JPEG copy of the image without outlines, reads every row through chk_gyou into both
    ''' list boxes, and saves a second copy with the orange outlines. It then asks with Dialog3
    ''' whether to go on to scoring, change settings, or discard.
    ''' </summary>
    Private Sub chk_seikai()
        Dim message As String
        Dim w_moji As String
        Dim w_title As String

        Dim seikai_moji As String = ""
        Dim ii As Integer
        Dim titol_su As Integer
        Dim seikai_dsp As DialogResult
        On Error GoTo L0

        If border_count <= 0 Then
            MsgBox("認識できない画像です。002") : TabControl1.Enabled = True : Me.Enabled = True : Return
        End If
        seikai_moji = ""

        ' Each column block holds hyou_tate_su - 3 readable rows, the same count chk_gyou uses.
        ' Example: 30 rows and 4 blocks give 108 reads.
        titol_su = (hyou_tate_su - 3) * border_count
        '結果表示　各行の◎や×をリストに表示
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        'プログレスバーのチェック
        ProgressBar1.Maximum = titol_su
        w_title = System.IO.Path.GetFileName(seikaifilenam)
        ' Adds one more leading underscore each time a file with the name already exists, so
        ' earlier copies are not overwritten.
        Do
            'フォルダー及び拡張子を含まないファイル名を取得　個別正解読取り前の正解画像の読取を行いメモリーに保存する。
            If File.Exists(Form3.Label1.Text & "\" & seikai_moji & "(読取り前の正解)" & w_title) = False Then
                Exit Do
            End If
            seikai_moji = seikai_moji & "_"
        Loop
        If Directory.Exists(Form3.Label1.Text) = False Then
            Call Directory.CreateDirectory(Form3.Label1.Text)
        End If
        w_title = Form3.Label1.Text & "\" & seikai_moji & "(読取り前の正解)" & w_title
        'バックアップ「前」を保存する
        w_title = Path.ChangeExtension(w_title, "jpg")
        ' This copy is saved before any orange outlines are drawn. The (読取り済みの正解) copy
        ' saved below includes them.
        SaveImage(pctSource.Image, w_title, Drawing.Imaging.ImageFormat.Jpeg)
        seikai_blank_filenam = w_title

        seikai_moji = ""

        For i As Integer = 1 To titol_su
            w_moji = chk_gyou(i, True)
            ListBox1.Items.Add(w_moji)
            ListBox2.Items.Add(w_moji)
            ProgressBar1.Value = i
            ' chk_gyou returns "[終端]" once the row number runs past the last block, so the
            ' progress bar is filled and reading stops.
            If w_moji = "[終端]" Then
                ProgressBar1.Value = titol_su
                Exit For
            End If
            ' Disabling the form while DoEvents runs lets it repaint between rows without taking
            ' user input.
            Me.Enabled = False
            Application.DoEvents()
        Next

        fnam = Path.GetFileName(seikaifilenam)
        Do
            ii = InStr(fnam, "\", CompareMethod.Binary)
            If ii > 0 Then
                fnam = Mid$(fnam, ii + 1)
            Else
                Exit Do
            End If
        Loop
        Do
            'フォルダー及び拡張子を含まないファイル名を取得　個別正解読取り済正解画像の読取を行いメモリーに保存する。
            If File.Exists(Form3.Label1.Text & "\" & seikai_moji & "(読取り済みの正解)" & fnam) = False Then
                Exit Do
            End If
            seikai_moji = seikai_moji & "_"
        Loop
        fnam = Form3.Label1.Text & "\" & seikai_moji & "(読取り済みの正解)" & fnam

        If Dir(Form3.Label1.Text, FileAttribute.Directory) = "" Then
            System.IO.Directory.CreateDirectory(Form3.Label1.Text)
        End If

        'バックアップ「後」を保存する
        fnam = Path.ChangeExtension(fnam, "jpg")
        SaveImage(pctSource.Image, fnam, Drawing.Imaging.ImageFormat.Jpeg)
        parameter = fnam
        message = ("模範解答(正解)の画像を読み取りました。" & vbCrLf)
        message = message & vbCrLf & "引き続き配点を入力する場合は「配点」" & vbCrLf & vbCrLf
        message = vbCrLf & message & "読み取り設定を変更し再読み取りする場合「設定」" & vbCrLf & vbCrLf

        Dialog3.OK_Button.Text = "配点"
        Dialog3.Text = "正解画像読取終了"
        message = vbCrLf & message & "読取った画像が不要なら「破棄」をクリックしてください。"
        Dialog3.Label1.Text = message
        LinkLabel13.Enabled = True

        ' Removes the window's topmost setting; the NOSIZE and NOMOVE flags keep its size and
        ' position.
        SetWindowPos(Me.Handle.ToInt32(), HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)
        bmp = pctSource.Image

        'キャプチャ読み取り中に描画された図形を消すために、フォームをいったん
        'クリアしておく
        pctSource.Refresh()

        ' Cancel returns without setting up groups; Retry goes back to the first tab; any other
        ' result goes on to set_groupe_data.
        seikai_dsp = Dialog3.ShowDialog()
        If seikai_dsp = Windows.Forms.DialogResult.Cancel Then
            Me.Enabled = True
            disp_seikai_set(False)
            Exit Sub
        End If
        If seikai_dsp = Windows.Forms.DialogResult.Retry Then
            Me.Enabled = True
            LinkLabel13.Enabled = True
            LinkLabel5.Enabled = True
            disp_seikai_set(False)
        End If

        parameter = fnam

        TabControl1.Enabled = True : Me.Enabled = True
        If seikai_dsp = Windows.Forms.DialogResult.Retry Then
            TabControl1.SelectedIndex = 0
            TabControl1.Show()
            TabControl1.Enabled = True
            Exit Sub
        End If
        'グループ「マークシートサイズ変更」用のグループーデータの初期設定
        Call set_groupe_data()
L2:
        On Error GoTo 0
        Exit Sub
' Any runtime error in the reading above, including an out-of-range SetPixel in cell_chk, shows
' message 001, enables the controls again and ends the method through L2.
L0:
        MsgBox("認識できない画像です。001") : TabControl1.Enabled = True : Me.Enabled = True
        Resume L2
    End Sub

    ''' <summary>
    ''' Returns True when the pixel's mean brightness is below def_black. Example: with def_black
    ''' 130, the pixel (120,130,140) has a mean of 130 and is not black.
    ''' </summary>
    Private Function chk_line(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim w_col As System.Drawing.Color
        Dim nedan As Integer
        '黒線のチェック
        chk_line_err_flg = False '黒判定出来ない　問題あり
        On Error GoTo L0
        Dim kuroi As Boolean = False
        w_col = bmp.GetPixel(x, y)
        nedan = (Int(w_col.R) + Int(w_col.G) + Int(w_col.B)) / 3 '白の割合、実験の結果　YES
        If nedan >= def_black Then
            Return kuroi
        End If
        '黒のライン
        Return True
' An error such as coordinates outside bmp sets chk_line_err_flg and returns False, the default
' value.
L0:
        On Error GoTo 0
        kuroi = False
        chk_line_err_flg = True
    End Function

    ''' <summary>
    ''' Loads an answer-key image into seikaifilenam. If one is already loaded, the user must first
    ''' agree to discard it; that resets the settings backup and the group coordinates before
    ''' loading. In the first branch open_seika_flg stays True even if load_seikai leaves the name
    ''' empty.
    ''' </summary>
    Private Sub open_seikai()

        Dim ct As Integer
        dlgOpen.Multiselect = False
        dlgOpen.Filter = org_f_0
        dlgOpen.FileName = org_f_1
        open_seika_flg = True '開けれる正解
        If seikaifilenam = "" Then
            '正解である。
            Call load_seikai()
            If seikaifilenam = "" Then
                disp_seikai_set(False)
            End If
        Else
            ct = MsgBox("読み取り済みの正解画像情報を破棄します。", MsgBoxStyle.YesNo)
            If ct = vbNo Then
                open_seika_flg = False
                TabControl1.Enabled = True
                disp_seikai_set(False)
                Exit Sub
            End If

            Set_ini() '初期設定のデータのバックアップへコピー
            const_borderflg = False
            seikaifilenam = "" '正解ファイル初期化
            '正解の座標設定　初期化
            cler_groupe()
            Call load_seikai()
            If seikaifilenam = "" Then
                disp_seikai_set(False)
                LinkLabel15.Enabled = False
                open_seika_flg = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' set_seikai_id runs only when open_seikai leaves open_seika_flg True.
    ''' </summary>
    Private Sub read_sheet()

        Call open_seikai()
        seichi_flg = False '鮮鋭度チェック終了
        If Not open_seika_flg Then Exit Sub
        '全て0でない場合解答情報をロードする。

        Call set_seikai_id()
        If seikaifilenam = "" Then
            TabControl1.Enabled = True
        End If
        disp_seikai_set(False)
        Exit Sub
    End Sub
#End Region

#Region "処理"
#Region "マークシートの模範解答登録"
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The grid size has to be stored before reading, because cell_chk and chk_gyou depend on
        ' it.
        hyou_yoko_su = Val(TextBox9.Text)
        hyou_tate_su = Val(TextBox8.Text)

        dlgOpen.Title = "正解をマークした答案画像ファイル(BMP,JPEG,JPG,PNG,GIF,TIF)・PDF・ZIP・マルチファイルTIFのいずれかを指定してください。"
        Call read_sheet()
        Exit Sub
    End Sub

#End Region

#Region "行の個数と各項目間の比較"

    ''' <summary>
    ''' Maps a running row number to a column block and a sheet row, then reads every column of that
    ''' block. It returns a string with "1" for each marked cell and shiro_moji for each blank one,
    ''' or a bracketed code on bad settings or at the end.
    ''' </summary>
    Private Function chk_gyou(ByVal tosi_no As Integer, ByVal dip_flg As Boolean) As String
        Dim tateretsu As Integer
        Dim llx As Integer
        Dim iy As Integer
        Dim ret_u As String
        Dim koumoku_x2 As Integer
        Dim koumoku_y2 As Integer
        Dim laksa_y As Integer
        ret_u = ""

        koumoku_x2 = hyou_tate_su : koumoku_y2 = hyou_yoko_su
        ' Row counts outside 20–35 or column counts outside 13–74 are rejected before anything is
        ' read.
        If koumoku_x2 < 20 Or koumoku_x2 > 35 Or _
            koumoku_y2 < 13 Or koumoku_y2 > 74 Then
            MsgBox("マークシートの設定が異常です。")
            Return "[初期設定異常]"
        End If
        '(キャプチャしたシートの)行数が決まっている。
        '上下　２行余裕をもつ
        koumoku_x2 = koumoku_x2 - 3 : koumoku_y2 = koumoku_y2 - 6
        '列数

        tateretsu = Int((tosi_no - 1) / koumoku_x2) '１列目
        laksa_y = tosi_no - koumoku_x2 * tateretsu + 2 '行数

        tateretsu = tateretsu + 1 '列数
        If tateretsu > border_count Then Return "[終端]"

        ' border_x(block,1) and border_x(block,2) are the first and last column of that block.
        llx = border_x(tateretsu, 1)
        iy = border_x(tateretsu, 2)
        ret_u = ""
        '答案用紙の行数、列数のチェックを行う。これを越えてはいけない
        If llx > Val(TextBox9.Text) Or laksa_y > Val(TextBox8.Text) Then
            MsgBox(Str(laksa_y) & "   " & TextBox8.Text & " のエラーです")
            Return "[枠外指定]"
        End If
        Dim ket2 As Integer
        For i As Integer = llx To iy

            ket2 = cell_chk(i, laksa_y, dip_flg)
            If ket2 = -1 Then
                '黒である
                ret_u = ret_u & "1"
            Else
                If ket2 = -999 Then
                    ' -999 means no angle has been found, so the whole row is abandoned.
                    Return "err_999"
                End If
                '白である
                ret_u = ret_u & shiro_moji
            End If
        Next
        Return ret_u
    End Function

#End Region

#Region "黒枠の内部のチェック"

    ''' <summary>
    ''' Draws the brightness histogram from col_balance into g_, with a red marker at the TextBox6
    ''' darkness percentage of the box width.
    ''' </summary>
    Public Sub DrawPage(ByVal g_ As Graphics)

        Dim hirasa As Integer
        Dim tate As Integer, tate_1 As Integer
        Dim yoko_1 As Integer

        Dim seikai_lbl_text As String = "↓"
        Dim black_lbl_text As String = "｢黒｣判定境界"

        Dim seikai_lbl_font As New System.Drawing.Font("Arial", 10)
        Dim black_lbl_font As New System.Drawing.Font("Arial", 7.5!)
        Dim seikai_lbl_brush As New System.Drawing.SolidBrush(System.Drawing.Color.Red)

        Dim black_ritu As Double

        black_ritu = Val(TextBox6.Text) / 100
        '横場所の指定
        tate = PictureBox1.Width * black_ritu
        g_.DrawString(seikai_lbl_text, seikai_lbl_font, seikai_lbl_brush, tate - 5, 24)
        g_.DrawString(black_lbl_text, black_lbl_font, System.Drawing.Brushes.Chocolate, tate, 20)

        yoko_1 = PictureBox1.Height - 15

        tate_1 = yoko_1 + 3

        tate = PictureBox1.Width * black_ritu
        g_.DrawString("|", black_lbl_font, seikai_lbl_brush, tate - 3, yoko_1)
        For hirasa = 0 To col_balance_MAX_SU
            ' Bar heights are capped at the box height minus 22. Example: in a box 120 high, a
            ' count of 50 draws from y=48 to y=105, and a count of 200 is capped at 98, so its bar
            ' starts at the top.
            tate = col_balance(hirasa)

            If tate > PictureBox1.Height - 22 Then
                tate = PictureBox1.Height - 22 '白に近すぎる場合
            End If
            tate = PictureBox1.Height - tate - 22
            ' The brightness axis is mirrored, so darker values appear further right. This matches
            ' the ↓ marker drawn above, since TextBox6 is a darkness percentage.
            tate_1 = col_balance_MAX_SU - hirasa
            g_.DrawLine(Pens.Black, tate_1 + 2, tate, tate_1 + 2, yoko_1)

        Next
        ' Only the objects created here are disposed; Pens.Black and Brushes.Chocolate are shared
        ' system objects.
        seikai_lbl_font.Dispose()
        black_lbl_font.Dispose()
        seikai_lbl_brush.Dispose()
    End Sub

#End Region

#End Region

End Class
