' Finds the answer grid on a scanned sheet image, reads the marks along its bottom row, keeps the
' paper-size selectors in step, and turns multi-image input into image files through an external
' helper. get_corner fits one line to each grid edge using chk_line and kaiki_line. It intersects
' those lines into corner_x and corner_y and derives column and row step vectors for each corner.
' get_angle_new calls it first, computes the skew angle, then calls get_pos_x, which turns dark
' runs along the bottom row into column numbers, border_x ranges and per-column pixel positions in
' pos_x. All three share bmp, the corner arrays, hyou_yoko_su and hyou_tate_su, so ComboBox2's
' handler must set the column and row counts before a scan.
Imports System.IO

Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set just before one combo box changes another's selection; the handler that then fires sees
    ''' True, clears it and returns without working, so ComboBox1 and ComboBox2 do not keep updating
    ''' each other.
    ''' </summary>
    Public cmbo_path As Boolean

    ''' <summary>
    ''' Pixel spacing between the 101 sample columns (di) or rows (dj) in get_corner; forced to at
    ''' least 1 so small images still advance.
    ''' </summary>
    Dim di As Double
    Dim dj As Double
    Dim flg As Boolean
    ''' <summary>
    ''' Index of the last accepted paper size, used both to spot a real change and to restore the
    ''' selection when the user declines.
    ''' </summary>
    Dim paper_size_index As Integer
    ''' <summary>
    ''' Bottom-row check results by column, indexed 1 to hyou_yoko_su + 1; get_angle_new sets only
    ''' columns 1, 3 and 4 to True.
    ''' </summary>
    Dim seikai_saikadan_mark_or_not() As Boolean
    ''' <summary>
    ''' True when column 1 one row above the bottom row is also dark; get_pos_x then searches for
    ''' id_keta instead of using 5.
    ''' </summary>
    Dim seikai_saikadan_no_ue_hidarihasi As Boolean
    ''' <summary>
    ''' True only while get_corner scans the top edge.
    ''' </summary>
    Dim chk_flg As Boolean
    ''' <summary>
    ''' Read after each chk_line call during the top scan only; when set, get_corner stops and
    ''' returns -1.
    ''' </summary>
    Dim chk_line_err_flg As Boolean
    ''' <summary>
    ''' Helper output paths, stored from index 1 upward; index 0 is never filled here.
    ''' </summary>
    Dim multi_file_names() As String
    ''' <summary>
    ''' Parent folder of the tmpN work folders.
    ''' </summary>
    Dim out_folder As String

    ''' <summary>
    ''' Scans toward the centre from each side, fits a line to each edge, intersects the lines into
    ''' four corners, and returns 0, or -1 when chk_line_err_flg is raised during the top scan.
    ''' </summary>
    Private Function get_corner() As Integer

        Dim k As Integer


        Dim max_x As Integer
        Dim min_x As Integer


        ux = 0 : uy = 0 : vx = 0 : vy = 0     '読まれたシートの座標変換等用

        ' The rest of the class samples this copy; it is put back into pctSource at the end.
        bmp = New Bitmap(pctSource.Image)
        flg = True
        chk_flg = True
        '上部からの探索
        Dim p As Integer
        Dim q As Integer
        Dim top1 As Integer
        Dim btm1 As Integer
        ' Example: a 2000-pixel-wide image gives min_x 500, max_x 1500 and di = Int(1000 / 100) =
        ' 10, so the 101 columns cover x 500 to 1500; below 200 pixels di would be 0.
        min_x = bmp.Width / 4
        max_x = bmp.Width * 3 / 4
        di = Int((max_x - min_x) / 100)
        If di <= 1 Then di = 1
        For k = 0 To 100
            p = k * di + min_x
            ' TextBox1 is the top margin as a percentage of the height; e.g. 5 on a 3000-pixel
            ' image searches rows 150 to 1000. If no line is found, q leaves the loop as btm1 + 1
            ' and that value is recorded.
            top1 = Int(Val(TextBox1.Text) * bmp.Height / 100)
            btm1 = Int(bmp.Height / 3)
            For q = top1 To btm1
                If chk_line(p, q) = True Then
                    Exit For
                End If
                If chk_line_err_flg = True Then
                    Return -1
                End If
            Next
            ' Each column gives one (x, y) sample; kaiki_line runs once all 101 are stored, and
            ' the corner formulas below read line n as aa(n) and bb(n).
            kaiki_x(k) = p
            kaiki_y(k) = q
        Next
        ' Cleared before the other three scans.
        chk_flg = False
        kaiki_line(1)

        '下部からの探索
        'p,qは上に同じ
        min_x = bmp.Width / 4
        max_x = bmp.Width * 3 / 4
        di = Int((max_x - min_x) / 100)
        If di <= 1 Then di = 1

        For k = 0 To 100
            p = k * di + min_x
            ' Mirrors the top scan: TextBox2 is the bottom margin percentage, and q walks upward
            ' to two thirds of the height.
            top1 = Int((100 - Val(TextBox2.Text)) * bmp.Height / 100)
            btm1 = Int(2 * bmp.Height / 3)
            For q = top1 To btm1 Step -1
                If chk_line(p, q) = True Then
                    Exit For
                End If
            Next
            kaiki_x(k) = p
            kaiki_y(k) = q
        Next
        kaiki_line(3)

        ' For the left and right scans, min_x and max_x hold a vertical range and 101 rows are
        ' sampled.
        min_x = bmp.Height / 4
        max_x = bmp.Height * 3 / 4
        dj = Int((max_x - min_x) / 100)
        If dj <= 1 Then dj = 1

        For k = 0 To 100
            q = k * dj + min_x
            top1 = Int(Val(TextBox3.Text) * bmp.Width / 100)
            btm1 = Int(bmp.Width / 3)
            For p = top1 To btm1
                If chk_line(p, q) = True Then
                    Exit For
                End If
            Next
            ' Stored swapped so the left line is fitted as x = aa(2) * y + bb(2), which stays
            ' finite for a near-vertical edge.
            kaiki_y(k) = p
            kaiki_x(k) = q
        Next
        kaiki_line(2)

        max_x = 3 * bmp.Height / 4
        min_x = bmp.Height / 4
        dj = Int((max_x - min_x) / 100)
        If dj <= 1 Then dj = 1

        For k = 0 To 100
            q = k * dj + min_x
            ' TextBox4 is the right margin percentage; p walks left to two thirds of the width.
            top1 = Int((100 - Val(TextBox4.Text)) * bmp.Width / 100)
            btm1 = Int(2 * bmp.Width / 3)

            For p = top1 To btm1 Step -1
                If chk_line(p, q) = True Then
                    Exit For
                End If
            Next
            kaiki_y(k) = p
            kaiki_x(k) = q
        Next
        kaiki_line(4)

        ' Intersections: top y = aa(1)x + bb(1) and left x = aa(2)y + bb(2) give x = (aa(2)bb(1) +
        ' bb(2)) / (1 - aa(1)aa(2)). Corner 1 is top-left, 2 bottom-left, 3 bottom-right, 4
        ' top-right. E.g. aa(1) = aa(2) = 0, bb(1) = 100, bb(2) = 50 puts corner 1 at (50, 100).
        corner_x(1) = (aa(2) * bb(1) + bb(2)) / (1 - aa(1) * aa(2))
        corner_y(1) = aa(1) * corner_x(1) + bb(1)
        corner_x(2) = (aa(2) * bb(3) + bb(2)) / (1 - aa(3) * aa(2))
        corner_y(2) = aa(3) * corner_x(2) + bb(3)
        corner_x(3) = (aa(4) * bb(3) + bb(4)) / (1 - aa(3) * aa(4))
        corner_y(3) = aa(3) * corner_x(3) + bb(3)
        corner_x(4) = (aa(4) * bb(1) + bb(4)) / (1 - aa(1) * aa(4))
        corner_y(4) = aa(1) * corner_x(4) + bb(1)
        ' For each corner n, (uux(n), uuy(n)) is one column step along its horizontal edge toward
        ' the next corner, and (vvx(n), vvy(n)) one row step along its vertical edge. From corner
        ' 2 the row step points up toward corner 1, so vvy(2) is negative.
        uux(1) = (corner_x(4) - corner_x(1)) / hyou_yoko_su
        uuy(1) = (corner_y(4) - corner_y(1)) / hyou_yoko_su
        vvx(1) = (corner_x(2) - corner_x(1)) / hyou_tate_su
        vvy(1) = (corner_y(2) - corner_y(1)) / hyou_tate_su
        uux(2) = (corner_x(3) - corner_x(2)) / hyou_yoko_su
        uuy(2) = (corner_y(3) - corner_y(2)) / hyou_yoko_su
        vvx(2) = (corner_x(1) - corner_x(2)) / hyou_tate_su
        vvy(2) = (corner_y(1) - corner_y(2)) / hyou_tate_su
        uux(3) = (corner_x(2) - corner_x(3)) / hyou_yoko_su
        uuy(3) = (corner_y(2) - corner_y(3)) / hyou_yoko_su
        vvx(3) = (corner_x(4) - corner_x(3)) / hyou_tate_su
        vvy(3) = (corner_y(4) - corner_y(3)) / hyou_tate_su
        uux(4) = (corner_x(1) - corner_x(4)) / hyou_yoko_su
        uuy(4) = (corner_y(1) - corner_y(4)) / hyou_yoko_su
        vvx(4) = (corner_x(3) - corner_x(4)) / hyou_tate_su
        vvy(4) = (corner_y(3) - corner_y(4)) / hyou_tate_su
        ' TextBox8.Text 等を引数にするのが本来か。
        ux = (corner_x(4) - corner_x(1)) / Val(TextBox9.Text)
        ' The same column and row steps from corner 1, divided by the TextBox9 and TextBox8 values
        ' instead of hyou_yoko_su and hyou_tate_su.
        uy = (corner_y(4) - corner_y(1)) / Val(TextBox9.Text)
        vx = (corner_x(2) - corner_x(1)) / Val(TextBox8.Text)
        vy = (corner_y(2) - corner_y(1)) / Val(TextBox8.Text)
        pctSource.Image = bmp
        Return 0

    End Function

    ''' <summary>
    ''' With seikai_gazou_or_not False it only reads column marks through get_pos_x and returns
    ''' 9898, 999 or -999. With True it first requires a fixed bottom-row pattern, then rebuilds
    ''' borders and returns 1. It returns 0 on a failed check or error, and get_angle_flg records
    ''' success.
    ''' </summary>
    Private Function get_angle_new(ByVal seikai_gazou_or_not As Boolean) As Integer

        Dim i As Integer, j As Integer, k As Integer

        ' Any runtime error, and a -1 from get_corner, ends at err, which clears get_angle_flg and
        ' returns 0.
        On Error GoTo err

        If get_corner() = -1 Then
            GoTo err
        End If

        ' Sine of the top edge's slope from corner 1 to corner 4; Asin gives radians, e.g. a rise
        ' of 10 over 1000 pixels is about 0.01.
        angle = (corner_y(4) - corner_y(1)) / Math.Sqrt((corner_x(4) - corner_x(1)) ^ 2 + (corner_y(4) - corner_y(1)) ^ 2)

        angle = Math.Asin(angle)

        disp_seikai_set(True)

        Dim debug_ As Boolean

        debug_ = False
        If debug_ = True Then
            For k = 1 To 4
                For i = 0 To 8
                    For j = -8 To 8
                        If corner_x(k) > 0 And corner_y(k) > 0 And corner_x(k) < bmp.Width And corner_y(k) < bmp.Height Then
                            bmp.SetPixel(corner_x(k) + i, corner_y(k) + j, Color.Green)
                        End If
                    Next j
                Next i
            Next k
            pctSource.Image = bmp
        End If


        ' get_pos_x's 9898 and negative results get their own codes; any other value counts as
        ' success (999), and seichi_flg and get_angle_flg follow.
        If seikai_gazou_or_not = False Then
            k = get_pos_x(False)
            If k = 9898 Then
                get_angle_flg = True
                seichi_flg = True
                Return 9898
            End If
            If k < 0 Then
                seichi_flg = False
                get_angle_flg = False
                Return -999
            End If
            get_angle_flg = True
            seichi_flg = True
            Return 999
        End If

        ReDim seikai_saikadan_mark_or_not(hyou_yoko_su + 1)

        For j = 1 To hyou_yoko_su + 1
            seikai_saikadan_mark_or_not(j) = False
        Next

        Dim vvy As Double
        Dim uux As Double
        Dim corner_i As Double
        Dim corner_j As Double
        Dim saikadan_sum As Double


        ' These locals hide the class arrays: one row height measured on the left edge and one
        ' column width on the bottom edge, in pixels.
        vvy = (corner_y(2) - corner_y(1)) / hyou_tate_su
        uux = (corner_x(3) - corner_x(2)) / hyou_yoko_su

        ' border_x is cleared for every column before get_pos_x refills it.
        For j = 1 To hyou_yoko_su
            For i = 1 To 2
                border_x(j, i) = 0
            Next
        Next

        border_count = 0

        '20190203 jを取らないで最上段を検出している。

        j = 1
        saikadan_sum = 0
        ' Samples column j of the bottom row along four lines at 0.25, 0.45, 0.65 and 0.85 of a
        ' row height ((k + 1.25) / 5) above the edge. It takes one point per pixel, following the
        ' edge slope uuy(2) / uux. The For limits are read once, so reusing corner_i for y does
        ' not move them.
        For k = 0 To 3
            corner_i = corner_x(2) + (j - 1) * uux
            For corner_j = corner_i To corner_i + uux
                corner_i = corner_y(2) + (corner_j - corner_x(2)) * uuy(2) / uux - vvy * ((k + 1.25) / 5)
                If chk_cell_point(corner_j, corner_i) = True Then
                    saikadan_sum = saikadan_sum + 1
                End If
            Next
        Next

        ' Dark when at least 70% of three lines' worth of points are dark; e.g. uux = 20 gives up
        ' to 4 × 21 = 84 samples and a threshold of 42.
        If saikadan_sum >= 0.7 * uux * 3 Then
            seikai_saikadan_mark_or_not(j) = True
        Else
            get_angle_flg = False
            Exit Function
        End If

        ' Required pattern: column 1 dark, column 2 light, columns 3 and 4 dark. Any mismatch
        ' exits with get_angle_flg False and result 0. It matches the 1, 2, 3, >4 run test at the
        ' end of get_pos_x.
        j = 2
        saikadan_sum = 0
        For k = 0 To 3
            corner_i = corner_x(2) + (j - 1) * uux
            For corner_j = corner_i To corner_i + uux
                corner_i = corner_y(2) + (corner_j - corner_x(2)) * uuy(2) / uux - vvy * ((k + 1.25) / 5)
                If chk_cell_point(corner_j, corner_i) = True Then
                    saikadan_sum = saikadan_sum + 1
                End If
            Next
        Next

        If saikadan_sum >= 0.7 * uux * 3 Then
            get_angle_flg = False
            Exit Function
        End If


        For j = 3 To 4
            saikadan_sum = 0
            For k = 0 To 3
                corner_i = corner_x(2) + (j - 1) * uux
                For corner_j = corner_i To corner_i + uux

                    corner_i = corner_y(2) + (corner_j - corner_x(2)) * uuy(2) / uux - vvy * ((k + 1.25) / 5)
                    If chk_cell_point(corner_j, corner_i) = True Then
                        saikadan_sum = saikadan_sum + 1
                    End If
                Next
            Next

            pctSource.Image = bmp

            If saikadan_sum >= 0.7 * uux * 3 Then
                seikai_saikadan_mark_or_not(j) = True
            Else
                get_angle_flg = False
                Exit Function
            End If
        Next


        seichi_flg = True


        seikai_saikadan_no_ue_hidarihasi = False
        saikadan_sum = 0

        ' Same four-line test on column 1, one row higher (the extra - vvy).
        For k = 0 To 3
            corner_i = corner_x(2)
            For corner_j = corner_i To corner_i + uux
                corner_i = corner_y(2) + (corner_j - corner_x(2)) * uuy(2) / uux - vvy * ((k + 1.25) / 5) - vvy
                If chk_cell_point(corner_j, corner_i) = True Then
                    saikadan_sum = saikadan_sum + 1
                End If
            Next
        Next

        If saikadan_sum >= 0.7 * uux * 3 Then
            seikai_saikadan_no_ue_hidarihasi = True
        End If

        ' True makes it rebuild border_x as well; its return value is ignored here.
        get_pos_x(True)

        get_angle_flg = True
        If debug_ = True Then
            For k = 1 To 4
                For i = 0 To 8
                    For j = -8 To 8
                        If corner_x(k) > 0 And corner_y(k) > 0 And corner_x(k) < bmp.Width And corner_y(k) < bmp.Height Then
                            bmp.SetPixel(corner_x(k) + i, corner_y(k) + j, Color.Green)
                        End If
                    Next j
                Next i
            Next k
            pctSource.Image = bmp
        End If
        pctSource.Image = bmp


        get_angle_new = 1
        get_angle_flg = True

exit1:
        Exit Function

err:

        get_angle_flg = False
        Resume exit1

    End Function

    ''' <summary>
    ''' Slides a strip one row high, one pixel at a time, along the bottom edge from corner 2. Each
    ''' dark run at least half a column wide goes into ListBox5 as start and end column numbers,
    ''' into ListBox8 as its start, and into ListBox6 as pixel x values. From these it derives
    ''' id_keta, border_x and pos_x. It returns -1 on error or a dark strip left of the grid, 1 when
    ''' runs start 1, 2, 3, &gt;4, otherwise -9898.
    ''' </summary>
    Private Function get_pos_x(ByVal seikai_or_not As Boolean) As Integer

        Dim box_i As Double
        Dim box_j As Double
        Dim j As Integer




        Dim vvy As Double
        Dim uux As Double

        '20190117 追加
        Dim id_mark_flg(hyou_yoko_su + 1) As Integer
        ' id_mark_flg gets +1 at each run's start column and -1 at its end; the running sum kept
        ' here is 1 for columns inside a run.
        Dim id_mark_check_flg(hyou_yoko_su + 1) As Integer
        Dim id_sum As Integer
        Dim box_i_start As Double
        Dim box_i_end As Double
        Dim x_cell As Double
        Dim y_cell As Double
        Dim a6_i As Double
        Dim a6_j As Double
        Dim sum_limit As Double

        Dim c As Color

        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim sum_box As Integer

        vvy = (corner_y(2) - corner_y(1)) / hyou_tate_su
        uux = (corner_x(3) - corner_x(2)) / hyou_yoko_su
        ' Darkness per pixel is 765 - (R + G + B), so the limit requires an average above 255;
        ' e.g. vvy = 30 gives 7650, while an all-black strip scores 22950.
        sum_limit = vvy * 255

        On Error GoTo err

        get_pos_x = 0

        ListBox6.Items.Clear()
        ListBox5.Items.Clear()
        ListBox8.Items.Clear()


        get_pos_cnt = get_pos_cnt + 1



        ' The first strip sits 0.3 column left of corner 2, outside the grid, and must be light.
        box_i = corner_x(2) - 0.3 * uux
        box_j = box_i - corner_x(2)
        sum_box = 0
        y_cell = box_j * uuy(2) / vvy + corner_y(2) + 1

        For box_j = 1 To vvy
            ' Me.vvy(2) is negative, so box_j from 1 to vvy climbs one row height from the edge
            ' line.
            x_cell = y_cell + box_j * Me.vvy(2) / vvy
            c = bmp.GetPixel(box_i, x_cell)
            R = c.R
            G = c.G
            B = c.B
            sum_box = sum_box + (255 * 3 - (R + G + B))
        Next

        If sum_box > sum_limit Then
            MsgBox("左下欄外にノイズがあります。")
            Return -1
        End If



        sum_box = 0

        Do

            ' Skips light strips to where a run starts, then dark strips to where it ends; both
            ' loops stop a third of a column past corner 3.
            Do While sum_box <= sum_limit And box_i < corner_x(3) + uux / 3

                box_i = box_i + 1

                box_j = box_i - corner_x(2)
                sum_box = 0
                y_cell = box_j * uuy(2) / vvy + corner_y(2) + 1
                For box_j = 1 To vvy
                    x_cell = y_cell + box_j * Me.vvy(2) / vvy
                    c = bmp.GetPixel(box_i, x_cell)
                    R = c.R
                    G = c.G
                    B = c.B
                    sum_box = sum_box + (255 * 3 - (R + G + B))
                Next
            Loop

            ' Still light at corner 3 means there are no more runs.
            If box_i >= corner_x(3) Then
                Exit Do
            End If

            box_i_start = box_i

            Do While sum_box > sum_limit And box_i < corner_x(3) + uux / 3

                box_i = box_i + 1

                box_j = box_i - corner_x(2)
                sum_box = 0
                y_cell = box_j * uuy(2) / vvy + corner_y(2) + 1
                For box_j = 1 To vvy
                    x_cell = y_cell + box_j * Me.vvy(2) / vvy
                    c = bmp.GetPixel(box_i, x_cell)
                    R = c.R
                    G = c.G
                    B = c.B
                    sum_box = sum_box + (255 * 3 - (R + G + B))
                Next
            Loop

            ' A run still dark at the right limit is reported and not recorded.
            If box_i >= corner_x(3) And sum_box > sum_limit Then
                MsgBox("左下欄外にノイズがあります。")
                Exit Do
            End If

            box_i_end = box_i

            ' Narrow runs are dropped; sum_box is light here, so the next pass resumes the search
            ' from this x.
            If (box_i_end - box_i_start) < uux * 0.5 Then
                Continue Do
            End If

            ' Rounds pixel x to a 1-based column; e.g. uux = 20 and a start 41 pixels right of
            ' corner 2 give Int(0.5 + 2.05) + 1 = 3. ListBox6 stores end - 1, the last dark pixel.
            ListBox5.Items.Add(Int(0.5 + (box_i_start - corner_x(2)) / uux) + 1)
            ListBox8.Items.Add(Int(0.5 + (box_i_start - corner_x(2)) / uux) + 1)
            ListBox5.Items.Add(Int(0.5 + (box_i_end - corner_x(2)) / uux) + 1)
            ListBox6.Items.Add(box_i_start)
            ListBox6.Items.Add(box_i_end - 1)

        Loop

        If ListBox5.Items.Count < 2 Then
            GoTo skip1
        End If

        For j = 0 To hyou_yoko_su + 1
            id_mark_flg(j) = 0
        Next
        ' Entries come in start/end pairs; a run from column 3 to 5 sets flags 3 = 1 and 5 = -1,
        ' so columns 3 and 4 sum to 1 and column 5 returns to 0.
        For j = 0 To ListBox5.Items.Count - 2 Step 2
            id_mark_flg(Val(ListBox5.Items.Item(j))) = 1
            id_mark_flg(Val(ListBox5.Items.Item(j + 1))) = -1
        Next

        id_sum = 0

        For j = 0 To hyou_yoko_su + 1
            id_sum = id_sum + id_mark_flg(j)
            id_mark_check_flg(j) = id_sum
        Next


        ' id_keta is 5 unless the next row's column 1 is dark. In that case it becomes one less
        ' than the first covered column from 5 to 15. The column after it is then forced to count
        ' as covered.
        id_keta = 5
        If seikai_saikadan_no_ue_hidarihasi = True Then
            For j = 5 To 9 + 6
                If id_mark_check_flg(j) = 1 Then
                    id_keta = j - 1
                    Exit For
                End If
            Next
        End If
        id_mark_check_flg(id_keta + 1) = 1

        id_sum = 0
        For j = 1 To hyou_yoko_su
            If id_mark_check_flg(j) = 1 Then
                id_sum = id_sum + 1
            End If
        Next

        ' An odd number of covered columns gets a closing pair at hyou_yoko_su, with pixel
        ' corner_x(3), appended.
        If (id_sum Mod 2) = 1 Then
            ListBox5.Items.Add(hyou_yoko_su)
            ListBox6.Items.Add(corner_x(3))
            ListBox5.Items.Add(hyou_yoko_su)
            ListBox6.Items.Add(corner_x(3))
        End If

        If seikai_or_not = True Then

            For j = 1 To hyou_yoko_su
                border_x(j, 1) = 0
                border_x(j, 2) = 0
            Next

            border_count = 0

            j = id_keta + 2

            id_sum = 0
            ' From id_keta + 2 on, covered columns alternately open and close a border: one fills
            ' border_x(n, 1), the next border_x(n, 2), then n advances; covered columns 8 and 12
            ' alone give border 1 = (8, 12).
            For j = id_keta + 2 To hyou_yoko_su
                If id_mark_check_flg(j) = 1 Then
                    border_count = border_count + (1 - id_sum)
                    border_x(border_count, id_sum + 1) = j
                    id_sum = (1 - id_sum)
                End If
            Next

        End If

        ' An unclosed last border is closed at hyou_yoko_su and its values are shown.
        If border_x(border_count, 2) = 0 Then
            border_x(border_count, 2) = hyou_yoko_su
            MsgBox(Str(border_count) & "    " & Str(border_x(border_count, 2)))
        End If

        '自前とは意味合い違います。自前ではクリック座標を入れていた
        '自前でカウンタ用に使ったが意味合いが異なる
        ReDim pos_x(hyou_yoko_su + 1)

        For j = 0 To hyou_yoko_su + 1
            pos_x(j) = 0
        Next


        If ListBox6.Items.Count > 4 Then
            pos_x(Val(ListBox5.Items.Item(4))) = Val(ListBox6.Items.Item(4))
        End If

        ' Every adjacent pair of entries, not only start/end pairs, is interpolated. Columns 3 to
        ' 5 at pixels 100 and 139 give pos_x(3) = 100 and pos_x(4) = 119.5. Equal column numbers
        ' skip the inner loop and so never divide by zero.
        For j = 0 To ListBox5.Items.Count - 2
            box_i_start = Val(ListBox5.Items.Item(j))
            box_i_end = Val(ListBox5.Items.Item(j + 1))
            a6_i = Val(ListBox6.Items.Item(j))
            a6_j = Val(ListBox6.Items.Item(j + 1))

            For id_sum = box_i_start To box_i_end - 1
                pos_x(id_sum) = (a6_j - a6_i) / (box_i_end - box_i_start) * (id_sum - box_i_start) + a6_i
            Next

        Next

        ' When the last entry is hyou_yoko_su, that column is placed one column width left of
        ' corner 3.
        If box_i_end = hyou_yoko_su Then
            pos_x(hyou_yoko_su) = corner_x(3) - uux
        End If

        ' Columns after the last recorded one stay 0.
        If ListBox5.Items.Item(ListBox5.Items.Count - 1) < hyou_yoko_su Then
            For j = ListBox5.Items.Item(ListBox5.Items.Count - 1) + 1 To hyou_yoko_su
                pos_x(j) = 0
            Next
        End If

        ' The searched id_keta survives only when the next row's column 1 was dark; otherwise it
        ' goes back to 5.
        If seikai_saikadan_no_ue_hidarihasi = True Then
            GoTo skip1
        End If

        id_keta = 5

skip1:

        '追加20190821

        If ListBox5.Items.Count < 4 Then
            Return -9898
        End If

        ' The first run must span columns 1 to 2 and the second start at 3 and end past 4, the
        ' same marks get_angle_new tests.
        If ListBox5.Items.Item(0) = 1 And ListBox5.Items.Item(1) = 2 And ListBox5.Items.Item(2) = 3 And ListBox5.Items.Item(3) > 4 Then
            Return 1
        Else
            Return -9898
        End If


' Shows the error text and returns -1.
err:

        MsgBox(ErrorToString())
        Return -1

    End Function

    ''' <summary>
    ''' Maps the paper size index to column and row counts (74/33, 59/30, 50/23, 36/33). It writes
    ''' them to TextBox9, TextBox8, TextBox12 and TextBox13. Every path that gets past the cmbo_path
    ''' check reloads hyou_yoko_su and hyou_tate_su from TextBox9 and TextBox8.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim hyou_suu() As Integer
        Dim hyou_suu_tate() As Integer
        Dim x As Integer

        ReDim hyou_suu(3)
        ReDim hyou_suu_tate(3)

        hyou_suu(0) = 74
        hyou_suu(1) = 59
        hyou_suu(2) = 50
        hyou_suu(3) = 36

        hyou_suu_tate(0) = 33
        hyou_suu_tate(1) = 30
        hyou_suu_tate(2) = 23
        hyou_suu_tate(3) = 33

        ' Reached from ComboBox1's handler with the flag set: clear it and do nothing else.
        If cmbo_path = True Then
            cmbo_path = False
            Exit Sub
        End If

        ' Asks only when the size really changed and Form5's grid has more than one row. Answering
        ' No restores the old index, which raises this event again with an unchanged index and so
        ' no prompt, and keeps the current counts.
        If paper_size_index <> ComboBox2.SelectedIndex And Form5.DataGridView1.Rows.Count > 1 Then

            x = MsgBox("読み取る用紙のサイズが変更されました。" & vbCr & vbLf & "[はい]をクリックすると、これまでのすべての情報は破棄されます。よろしいですか？", MsgBoxStyle.YesNo)
            If x = MsgBoxResult.No Then
                ComboBox2.SelectedIndex = paper_size_index
                GoTo skip1
            End If

        End If

        paper_size_index = ComboBox2.SelectedIndex

        TextBox9.Text = hyou_suu(paper_size_index)
        TextBox8.Text = hyou_suu_tate(paper_size_index)
        TextBox12.Text = hyou_suu(paper_size_index)
        TextBox13.Text = hyou_suu_tate(paper_size_index)

        ' Set before each programmatic change so the receiving handler returns at once.
        cmbo_path = True
        ComboBox1.SelectedIndex = ComboBox2.SelectedIndex

        cmbo_path = True
        Form3.ComboBox3.SelectedIndex = ComboBox2.SelectedIndex


skip1:

        'マーク列数
        hyou_yoko_su = Val(TextBox9.Text)
        'マーク行数
        hyou_tate_su = Val(TextBox8.Text)


    End Sub

    ''' <summary>
    ''' Copies a user change to ComboBox2, whose handler then does the full update; a change that
    ''' came from ComboBox2 finds the flag set and is ignored.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If cmbo_path = True Then
            cmbo_path = False
            Exit Sub
        End If
        ComboBox2.SelectedIndex = ComboBox1.SelectedIndex
        cmbo_path = False
    End Sub

    ''' <summary>
    ''' 複数画像の変換用. 下記を返す.
    '''無事に画像に変換した場合は、その枚数。エラーの場合は、0を返します。Windows 10 未満で pdf を指定した場合は -1 を返します。
    ''' </summary>
    ''' <param name="pdf_file_path">pdfファイルのパスです</param>
    ''' <param name="seikai_or_not">
    ''' True:　解答シートの対応画像を作る
    ''' False:回答欄の対応画像を作る
    ''' </param>
    ''' <param name="file_syu">pdfとzipのどちらかのはず？ zipの場合はzipを解凍して順序づけを行います</param>
    Private Function multiimage_to_img(ByVal pdf_file_path As String, ByVal seikai_or_not As Boolean, ByVal file_syu As String) As Integer
        Dim p As New Process
        Dim i As Integer
        Dim ret_vl As Integer
        Dim input_path As String
        Dim seikai_or_not_char As String
        Dim image_file_counter As Integer
        Dim helper_path As String

        ret_vl = 0

        seikai_or_not_char = "false"
        If seikai_or_not = True Then
            seikai_or_not_char = "true"
        End If

        helper_path = ""

        ' Uses the first tmpN from N = 0 that either does not exist and is created, or for which
        ' DeleteFolder returns True. Str puts a space before nonnegative numbers, hence Trim,
        ' giving e.g. "tmp0".
        i = 0
        Do While True
            If Directory.Exists(out_folder & "\tmp" & Str(i).Trim) = False Then
                Directory.CreateDirectory(out_folder & "\tmp" & Str(i).Trim)
                Exit Do
            ElseIf DeleteFolder(out_folder & "\tmp" & Str(i).Trim) = True Then
                Exit Do
            End If
            i = i + 1
        Loop
        ' A list from an earlier run is removed; FileClose first releases any open VB file numbers
        ' so the delete is not blocked.
        If File.Exists(out_folder & "\tmp" & Str(i).Trim & "\dest_files.txt") Then
            FileClose()
            File.Delete(out_folder & "\tmp" & Str(i).Trim & "\dest_files.txt")
        End If

        ' The window is kept not topmost while the helper runs so the helper's window can come to
        ' the front, and is made topmost again after it exits.
        SetWindowPos(Me.Handle.ToInt32(), HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)

        If file_syu = "pdf" Then
            Dim strOS As String = My.Computer.Info.OSFullName
            ' Reads the version from characters 18 to 20. "Microsoft Windows 10 Pro" gives 10 and
            ' "Microsoft Windows 7 ..." gives 7. Other systems skip the check.
            If strOS.StartsWith("Microsoft Windows") Then
                If Val(strOS.Substring(18, 3)) < 10 Then
                    MsgBox("この手続き(PDFから画像を抽出)は Windows 10 以上以外では行えません。")
                    multiimage_to_img = -1
                    GoTo err
                End If
            End If

            helper_path = Directory.GetCurrentDirectory() & "\work001.exe"

        ElseIf file_syu = "zip" Then
            helper_path = Directory.GetCurrentDirectory() & "\work003.exe"
        Else
            helper_path = Directory.GetCurrentDirectory() & "\work002.exe"
        End If

        multiimage_to_img = 0
        input_path = pdf_file_path.Trim
        p.StartInfo.FileName = helper_path
        ' Arguments start with a comma: input path, true or false, then the output folder, all in
        ' double quotes so that the helper gets them whole.
        p.StartInfo.Arguments = Chr(34) & "," & input_path & "," & seikai_or_not_char & "," & out_folder & "\tmp" & Str(i).Trim & Chr(34)
        SetWindowPos(Me.Handle.ToInt32(), HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)
        ' Blocks the UI thread until the helper process exits.
        p.Start()
        p.WaitForExit() 'プロセスが終了するまで待機する
        ret_vl = p.ExitCode
        Me.Enabled = True
        p.Dispose() 'Processオブジェクトを破棄する

        SetWindowPos(Me.Handle.ToInt32(), HWND_TOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE)


        Dim filename As String
        FileClose()

        filename = ""
        ' The helper is expected to leave dest_files.txt in the tmpN folder; its absence counts as
        ' failure.
        If File.Exists(out_folder & "\tmp" & Str(i).Trim & "\dest_files.txt") Then
            FileOpen(1, out_folder & "\tmp" & Str(i).Trim & "\dest_files.txt", OpenMode.Input)
            image_file_counter = 0
            ' Each Input reads one comma- or line-separated field; paths that do not exist are
            ' skipped, and an entry equal to 9999999999 stops reading with result 0.
            Do While Not EOF(1)
                Input(1, filename)
                filename = filename.Trim
                If filename = "9999999999" Then
                    FileClose(1)
                    multiimage_to_img = 0
                    Exit Function
                End If
                If System.IO.File.Exists(filename) Then
                    image_file_counter = image_file_counter + 1
                    ReDim Preserve multi_file_names(image_file_counter)
                    multi_file_names(image_file_counter) = filename
                End If
            Loop
            ret_vl = image_file_counter

            FileClose()
            SetWindowPos(Me.Handle.ToInt32(), HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)
            multiimage_to_img = ret_vl
        Else
            MsgBox("pdfを画像に変換できませんでした。001")
            SetWindowPos(Me.Handle.ToInt32(), HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)
            multiimage_to_img = 0
        End If

' The -1 from the Windows version check also returns through here.
err:
        Return multiimage_to_img
    End Function
End Class
