' Grades scanned mark-sheet answers against the registered answer rows and point table. It records
' each sheet in two CSV files and two Form5 grids, and can draw the results onto the sheet image.
' saiten_2 asks for image files and expands TIFF, ZIP and PDF files into pages through
' multiimage_to_img. It measures each page's tilt with get_angle_new, reads every question group
' with chk_gyou, and scores it by the type encoded in groupe(i, 3). It shares form-level state
' with the rest of Form1: groupe and groupe_count, the corner and border arrays, kekka_su,
' sekisann_maisu, grid_flg, groupe_cng and the output folder in Form3.Label1. The other handlers
' start grading, request a stop, show the grid, open the output folder and show help text.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Jump targets used throughout: GoTo 1 abandons the current file and moves to the next chosen
    ''' file, skipping its remaining pages. GoTo 2 ends the whole run through the shared cleanup
    ''' that re-enables the form and restores the mode buttons. GoTo 90 stores a finished group
    ''' result.
    ''' </summary>
    Private Sub saiten_2(draw_flg As Boolean)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim n As Integer
        Dim p As Integer
        Dim s As Integer
        Dim t As Integer
        Dim f As Integer
        Dim h As Integer
        Dim jj As Integer
        Dim hh_flg(2) As Boolean
        ' One output row per sheet. Index 0 is the grid row number, 1 is the ID, i + 1 is the ○/×
        ' string of group i, groupe_count + 3 is the file label and groupe_count + 4 is the score.
        ' The array is reused from sheet to sheet without clearing.
        Dim kekka(500) As String

        ' Same layout as kekka, but each group slot holds the labels of the marks actually read,
        ' so this row feeds the analysis CSV and DataGridView2.
        Dim s_kekka(500) As String
        Dim d_haiten(500) As String
        ' Indexed by answer row, not by group. A row is True when it lies in a group worth zero
        ' points, so the final drawing pass leaves its correct cells unmarked.
        Dim false_flg(Max_groupe_count) As Boolean

        Dim moji As String
        Dim d_moji As String

        Dim seikai_pnt As Single
        Dim full_pnt As Single
        Dim mm As MsgBoxResult
        Dim mx As Integer
        Dim last_mode As Boolean

        ' Numeric forms (via Val) of the correct and the read mark strings of a three-answer
        ' group. Only indexes 0 to 2 are used.
        Dim vx(3) As Double
        Dim wx(3) As Double

        ' ind_y is the horizontal pitch of one column and ind_x the vertical pitch of one row,
        ' both in image pixels. They are measured from the sheet corners for each page.
        Dim ind_y As Integer
        Dim ind_x As Integer

        Dim tmp_str1 As String
        Dim tmp_str2 As String
        Dim tmp_str3 As String
        Dim tmp_str4 As String
        Dim ret As Integer
        Dim ii As Integer
        Dim org_group_kosu As Integer

        Dim p_spen As Pen
        Dim g_img As Graphics

        Dim font_h As Font
        Dim font_s As Font
        Dim font_ss As Font
        Dim font_sk As Font
        Dim font_sks As Font

        Dim tmp_flg As Boolean
        Dim std_str As Double
        Dim d_str As Double
        Dim fh As Double
        Dim js As Integer
        Dim kk As Integer

        Dim bikou As String
        Dim tyu_str As String

        Dim qq As Integer
        Dim sml As String
        Dim wbn As String
        Dim wkt As String
        Dim last_pnt_name As String
        Dim last_pnt_name1 As String
        Dim last_bunnseki_name1 As String
        Dim last_errs_name1 As String
        Dim last_img_name As String
        Dim last_img_name1 As String
        Dim test_file_name As String
        Dim test_last_file_name As String
        Dim all_file_name As String
        Dim gazou_maisuu As Integer
        ' Maps a group number to the number of the condition that makes it depend on other groups,
        ' or 0 when it has none.
        Dim d_tuki_mondai() As Integer

        Dim jk As Double
        Dim jl As Double
        Dim kmj As Double
        Dim kmk As Double
        Dim jjx As Integer
        Dim jjy As Integer
        Dim ckx As Single
        Dim cky As Single
        Dim x2_zahyou As Integer
        Dim x3_zahyou As Integer
        Dim bmj As Integer

        ' Rows already in the results grid, minus one. This value and the chosen file count are
        ' checked against the ten-sheet trial limit.
        all_count = Form5.DataGridView1.Rows.Count - 1

        p_spen = New Pen(Color.Blue)

        ' Starting sizes only. font_s, font_ss and font_h are rebuilt for each page from the
        ' measured row height.
        font_h = New Font("ＭＳ ゴシック", 75)
        font_s = New Font("ＭＳ ゴシック", 50)
        font_ss = New Font("ＭＳ ゴシック", 50)
        font_sk = New Font("ＭＳ ゴシック", 20)
        font_sks = New Font("ＭＳ ゴシック", 16)

        ' The note is drawn under the sheet only when at least one conditional question exists
        ' (jouken_kosu > 0).
        bikou = "（注)『▶』マークのついた箇所は、当該の問題およびその前の指定された問題が正解の場合のみ○と判定されます。"
        tyu_str = ""

        ' Default labels for mark columns 1 to 30. Position k in a correct-answer string is shown
        ' as the k-th character here.
        sml = "123456789ABCDEFGHIJKLMNOPQRSTU"

        ' The mode radio buttons are restored from last_mode on both the cancel exit and the
        ' normal exit. Without draw_flg, the sheet is graded in RadioButton5's mode, and ○/× marks
        ' are drawn only when RadioButton6 is checked.
        last_mode = RadioButton5.Checked

        If draw_flg = False Then
            RadioButton5.Checked = True
            RadioButton6.Checked = False
        End If
        last_bunnseki_name1 = ""
        last_pnt_name = "採点結果.csv"
        For i = 1 To Max_groupe_count
            false_flg(i) = False
        Next

        Dim grp_kaisu As Integer


        grp_kaisu = groupe_count

        ' Any group whose point value groupe(i, 3) is 0 flags all of its rows from groupe(i, 1) to
        ' groupe(i, 2).
        For i = 1 To grp_kaisu
            ret = groupe(i, 3)
            For j = groupe(i, 1) To groupe(i, 2)
                If ret = 0 Then
                    false_flg(j) = True
                End If
            Next
        Next


1000:

        ' Adds the separator only when the folder text does not already end in a backslash. The
        ' same test repeats for every file built below.
        If Strings.Right(RTrim(LTrim(Form3.Label1.Text)), 1) = "\" Then
            last_pnt_name1 = Form3.Label1.Text + last_pnt_name
        Else
            last_pnt_name1 = Form3.Label1.Text + "\" + last_pnt_name
        End If

        ' Dir returns the bare file name when the file exists, so an existing result file gets
        ' another "N_" prefix and the test repeats. For example, 採点結果.csv becomes N_採点結果.csv, then
        ' N_N_採点結果.csv, until the name is free. Each run therefore starts a new file.
        If Dir(last_pnt_name1) = last_pnt_name Then
            last_pnt_name = "N_" + last_pnt_name
            GoTo 1000
        End If


        wbn = "分析データ.csv"

1001:
        If Strings.Right(RTrim(LTrim(Form3.Label1.Text)), 1) = "\" Then
            last_bunnseki_name1 = Form3.Label1.Text + wbn
        Else
            last_bunnseki_name1 = Form3.Label1.Text + "\" + wbn
        End If

        ' Same free-name search for the analysis CSV.
        If Dir(last_bunnseki_name1) = wbn Then
            wbn = "N_" + wbn
            GoTo 1001
        End If

        hh_flg(0) = False
        hh_flg(1) = True
        dlgOpen.Filter = org_f_9
        dlgOpen.FileName = org_f_10
        dlgOpen.Multiselect = True
        dlgOpen.Title = "登録済みの配点データに従って採点するマークシート画像ファイル(BMP,JPG,GIF,PNG,PDF,ZIP,TIF)を指定してください" + vbCrLf
        ' Cancelling leaves before the form is disabled and before any counters change, so only
        ' the answer display and the mode buttons need restoring.
        If dlgOpen.ShowDialog() = DialogResult.Cancel Then
            disp_seikai_set(False)
            RadioButton5.Checked = last_mode
            RadioButton6.Checked = Not last_mode
            Exit Sub
        End If
        LinkLabel15.LinkColor = LinkLabel15.VisitedLinkColor
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = groupe_count
        Form5.DataGridView1.ColumnHeadersHeight = 20
        ' Without a valid point table, each ListBox1 row whose correct string contains a "1"
        ' becomes its own group of one row worth 1 point. For example, rows 1 to 3 as "00100", "",
        ' "01000" give groups (1,1,1) and (3,3,1).
        If groupe_count <= 0 Or haiten_ok = False Then
            groupe_count = 0
            org_group_kosu = ListBox1.Items.Count
            For j = 1 To org_group_kosu
                tmp_str1 = ListBox1.Items(j - 1)
                tmp_str1 = RTrim(LTrim(tmp_str1))
                If InStr(tmp_str1, "1") > 0 Then
                    If tmp_str1 = "終端" Then Exit For
                    groupe_count = groupe_count + 1
                    ' The limit of 300 follows the size of the groupe table. Past it the program
                    ' closes outright.
                    If groupe_count > 300 Then
                        MsgBox("採点対象行が大きすぎます、続行不可能です。")
                        Me.Close()
                        End
                    End If
                    groupe(groupe_count, 1) = j
                    groupe(groupe_count, 2) = j
                    groupe(groupe_count, 3) = 1
                End If
            Next
            haiten_ok = True
            LinkLabel15.Enabled = True
        End If

        Me.Enabled = False
        ' One progress step per group plus one for the scoring pass after it.
        ProgressBar1.Maximum = groupe_count + 1
        ProgressBar1.Minimum = 0
        s = dlgOpen.FileNames.Length
        ' When Label21 is showing, the chosen files are cut so the grid total stays at ten. For
        ' example, with 7 rows already graded and 5 files chosen, s becomes 3.
        If Label21.Visible = True And all_count + s > 10 Then
            MsgBox("試用版なので合計１０枚以下の答案を指定してください。")
            s = 10 - all_count
            If s < 1 Then s = 0
        End If

        all_count = all_count + s

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        test_last_file_name = ""

        ' HWND_TOPMOST followed by HWND_NOTOPMOST raises the form without leaving it pinned above
        ' other windows.
        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE)
        SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)

        ReDim d_tuki_mondai(groupe_count)

        If jouken_kosu > 0 Then
            tyu_str = bikou
        End If


        ' At most 20 conditions are honoured, and the shared jouken_kosu itself is lowered.
        If jouken_kosu > 20 Then jouken_kosu = 20

        For k = 1 To groupe_count
            d_tuki_mondai(k) = 0
        Next

        For k = 1 To jouken_kosu
            ' Each condition's dependent group must lie between 1 and groupe_count, because it is
            ' an index into d_tuki_mondai. If two conditions name the same group, the later one
            ' wins.
            d_tuki_mondai(jouken_tuki_mondai_groupe(k)) = k
        Next


        For f = 0 To s - 1
            ' A single image is handled as a one-page list: slot 1 holds the file and gazou_maisuu
            ' stays 1 unless a multi-page file sets it.
            ReDim multi_file_names(2)
            get_angle_flg = False
            draw_lbl_flg = False
            test_file_name = dlgOpen.FileNames(f)
            multi_file_names(1) = dlgOpen.FileNames(f)
            gazou_maisuu = 1
            ' The extension is lower-cased, so .TIF, .Zip and .PDF are matched as well.
            test_last_file_name = Path.GetExtension(test_file_name).ToLower
            all_file_name = ""
            If test_last_file_name = ".tif" Or test_last_file_name = ".tiff" Then
                all_file_name = "(" + Path.GetFileNameWithoutExtension(test_file_name) + "_tif)"
                gazou_maisuu = multiimage_to_img(test_file_name, False, "tiff")
                ' A multi-page file that yields no page is skipped as a whole.
                If gazou_maisuu < 1 Then
                    GoTo 1
                End If
                If Label21.Visible = True And all_count + gazou_maisuu > 10 Then
                    gazou_maisuu = 11 - all_count
                    MsgBox("試用版なので合計１０枚以下の答案を指定してください。")
                    s = 10 - all_count - gazou_maisuu
                    If s < f Then GoTo 2
                End If
            End If

            If test_last_file_name = ".zip" Then
                gazou_maisuu = multiimage_to_img(test_file_name, False, "zip")
                all_file_name = "(" + Path.GetFileNameWithoutExtension(test_file_name) + ")"

                If gazou_maisuu < 1 Then
                    GoTo 1
                End If
                If Label21.Visible = True And all_count + gazou_maisuu > 10 Then
                    gazou_maisuu = 11 - all_count
                    MsgBox("試用版なので合計１０枚以下の答案を指定してください。")
                    s = 10 - all_count - gazou_maisuu
                    If s < f Then GoTo 2
                End If

            End If

            If test_last_file_name = ".pdf" Then
                all_file_name = "(" + Path.GetFileNameWithoutExtension(test_file_name) + "_pdf)"
                gazou_maisuu = multiimage_to_img(test_file_name, False, "pdf")
                If gazou_maisuu < 1 Then
                    GoTo 1
                End If
                If Label21.Visible = True And all_count + gazou_maisuu > 10 Then
                    gazou_maisuu = 11 - all_count
                    MsgBox("試用版なので合計１０枚以下の答案を指定してください。")
                    s = 10 - all_count - gazou_maisuu
                    If s < f Then GoTo 2
                End If
            End If

            disp_seikai_set(True)
            Button10.Show()


            ' Pages are read from multi_file_names(1) to multi_file_names(gazou_maisuu).
            For ii = 1 To gazou_maisuu
                ' Collects before each page because each page loads a new full-size bitmap.
                GC.Collect()
                ' Button10 only sets tyudan_flg. The request is seen here, between pages.
                ' Answering No clears it and grading goes on.
                If tyudan_flg = True Then
                    mm = MsgBox("採点を中止しますか？", MsgBoxStyle.YesNo)
                    If mm = MsgBoxResult.Yes Then GoTo 2
                    tyudan_flg = False
                End If

                test_file_name = multi_file_names(ii)
                ' sekisann_maisu runs across files and across runs. It is also the sequence number
                ' written at the start of each CSV row.
                sekisann_maisu = sekisann_maisu + 1
                If Label21.Visible = True And sekisann_maisu > 10 Then
                    MsgBox("試用版なので合計１０枚までで採点終了します。")
                    GoTo 2
                End If

                Me.Text = tit + "          ★★★答案画像ファイル[" + test_file_name + "]処理中（他のプログラムを操作しないでください。)★★★　　　　　　　　　　　　　　　　　　　　　　　　　　　　　"

                pctSource.Image = CreateImage(test_file_name)
                bmp = pctSource.Image
                index_to_bmp()
                shrink_image()
                index_to_bmp()

                ProgressBar1.Value = 0

                ' The previous page's Graphics is disposed before drawing moves to the new bitmap.
                If g_img IsNot Nothing Then g_img.Dispose()
                g_img = Graphics.FromImage(bmp)
                get_def_black()

                pctSource.Refresh()

                ProgressBar1.Value = 0

                ' j counts rotation attempts for this page.
                j = 1

                ' get_angle_new sets seichi_flg and angle. The loop below keeps calling rotate_
                ' and measuring again until seichi_flg becomes True.
                ret = get_angle_new(False)
                Do Until seichi_flg = True

                    rotate_()

                    ret = get_angle_new(False)
                    GC.Collect()
                    Application.DoEvents()

                    pctSource.Refresh()
                    pctSource.Enabled = True
                    ' This test runs after each rotation, whether or not the new measurement
                    ' succeeded. A page that needs a fifth rotation is logged to err_log.csv and
                    ' added to ListBox3, and the rest of its file is skipped.
                    If j >= 5 Then

                        err_log_flg = True
                        ListBox3.Items.Add(test_file_name)
                        LinkLabel8.Visible = True
                        LinkLabel8.Enabled = True

                        If RadioButton17.Checked = False Then
                            MsgBox("用紙の情報が正しく得られません。" + vbCrLf +
                                       "マークシートタイプは" + ComboBox2.Items(ComboBox2.SelectedIndex) + " ですか?")
                        End If

                        If Strings.Right(RTrim(LTrim(Form3.Label1.Text)), 1) = "\" Then
                            last_errs_name1 = Form3.Label1.Text + "err_log.csv"
                        Else
                            last_errs_name1 = Form3.Label1.Text + "\err_log.csv"
                        End If

                        err_log_flg = True
                        If Dir(Form3.Label1.Text, vbDirectory) = "" Then MkDir(Form3.Label1.Text)
                        FileOpen(2, last_errs_name1, OpenMode.Append)
                        PrintLine(2, test_file_name + " が読み取れません")
                        FileClose(2)
                        GoTo 1
                    End If
                    j = j + 1


                Loop
                ' The page is rejected when the remaining tilt exceeds 0.12 radians, about 6.9
                ' degrees. Exit For leaves only the page loop, so the rest of this file's pages
                ' are skipped and no result row is written for them.
                If Math.Abs(angle) > 0.12 Then
                    If Strings.Right(RTrim(LTrim(Form3.Label1.Text)), 1) = "\" Then
                        last_errs_name1 = Form3.Label1.Text + "err_log.csv"
                    Else
                        last_errs_name1 = Form3.Label1.Text + "\err_log.csv"
                    End If

                    err_log_flg = True
                    If Dir(Form3.Label1.Text, vbDirectory) = "" Then MkDir(Form3.Label1.Text)
                    FileOpen(2, last_errs_name1, OpenMode.Append)
                    PrintLine(2, test_file_name + " が読み取れません")
                    FileClose(2)
                    ListBox3.Items.Add(test_file_name)
                    Exit For
                End If

                ' Unless RadioButton1 is checked, a tilt of one degree (π/180 radians) or more is
                ' corrected, and the angle is measured again. The new measurement refreshes the
                ' corner arrays used below.
                If RadioButton1.Checked = False Then
                    If Math.Abs(angle) >= 1 * 3.141592 / 180 Then
                        correct_arg(angle, RadioButton12.Checked)
                        ret = get_angle_new(False)
                    End If
                End If

                ' Grid pitch comes from the corner positions. For example, corners 740 pixels
                ' apart across 74 columns give ind_y = 10.
                ind_y = (corner_x(4) - corner_x(1)) / hyou_yoko_su
                ind_x = (corner_y(2) - corner_y(1)) / hyou_tate_su

                ' Scales the mark font so one line of text is about 1.3 rows tall. With
                ' font_s.Size 50, font_s.Height 67 and ind_x 30, t = Int(1.3 × 50 × 30 / 67 + 0.5)
                ' = 29. font_ss then gets Int(1.6 × 29) = 46, and font_h gets 1.5 × 46 = 69.
                t = Int(1.3 * font_s.Size * ind_x / font_s.Height + 0.5)
                font_s.Dispose()
                font_s = New Font("ＭＳ ゴシック", t, FontStyle.Bold)
                t = Int(1.6 * t)
                font_ss.Dispose()
                font_ss = New Font("ＭＳ ゴシック", t, FontStyle.Bold)

                font_h.Dispose()
                t = 1.5 * t
                font_h = New Font("ＭＳ ゴシック", t, FontStyle.Bold)

                tmp_str1 = ""

                ' Drawing goes onto a copy of the displayed image. The copy is shown at the end of
                ' the sheet and saved as the result JPEG.
                bmp = New Bitmap(pctSource.Image)
                flg = True
                g_img.Dispose()
                g_img = Graphics.FromImage(bmp)
                ' kekka_su counts graded sheets and sizes the grids when they are first built.
                kekka_su = kekka_su + 1




                For i = 1 To groupe_count


                    ProgressBar1.Value = i
                    ' A zero-point group is stored as empty, and its marks are neither read nor
                    ' drawn.
                    If groupe(i, 3) <= 0 Then
                        tmp_str1 = ""
                        tmp_str2 = ""
                        GoTo 90
                    End If
                    tmp_str2 = ""
                    tmp_str1 = ""
                    For j = groupe(i, 1) To groupe(i, 2)
                        ' A row whose correct string has numeric value 0 is taken as its own
                        ' answer and never counts against the group. Only rows with a nonzero
                        ' value are read from the sheet.
                        If Val(ListBox1.Items(j - 1)) = 0 Then
                            tmp_str3 = ListBox1.Items(j - 1)
                        Else
                            tmp_flg = RadioButton13.Checked
                            tmp_str3 = chk_gyou(j, tmp_flg)
                            ' A read error abandons the whole current file, including any pages
                            ' after this one.
                            If tmp_str3 = "err_999" Then GoTo 1
                        End If
                        ' The group's ○/× flag is sticky: once any row mismatches it stays ×, so a
                        ' plain group is ○ only when every row matches.
                        If ListBox1.Items(j - 1) = tmp_str3 And tmp_str1 <> "×" Then
                            tmp_str1 = "○"
                        Else
                            tmp_str1 = "×"
                        End If

                        tmp_str4 = ""

                        ' Custom mark labels for group i come from cell (i + 1, 0) of
                        ' DataGridView2 when that column exists.
                        If i < Form5.DataGridView2.ColumnCount - 1 Then
                            tmp_str4 = Form5.DataGridView2(i + 1, 0).Value
                            tmp_str4 = RTrim(LTrim(tmp_str4))
                        End If

                        ' Labels shorter than 20 characters are padded with spaces to 20. An empty
                        ' entry falls back to the 30 default labels.
                        If Len(tmp_str4) < 20 Then
                            If Len(tmp_str4) = 0 Then
                                tmp_str4 = "123456789ABCDEFGHIJKLMNOPQRSTU"
                            Else
                                tmp_str4 = tmp_str4 + "                   "
                                tmp_str4 = tmp_str4.Substring(0, 20)
                            End If
                        End If


                        ' The first row always contributes its labels. Later rows add theirs after
                        ' a "･" only when their correct string contains a "1".
                        If j > groupe(i, 1) Then
                            If InStr(ListBox1.Items(j - 1), "1") > 0 Then
                                tmp_str2 = tmp_str2 & "･" + dmcnv(tmp_str3, tmp_str4)
                            End If
                        Else
                            tmp_str2 = dmcnv(tmp_str3, tmp_str4)
                        End If

                    Next

                    ' Point code ranges: below 10000 is a plain group with a single ○/× for all
                    ' rows. 10000 to 19999 is a two-answer group with one mark per answer. 20000
                    ' to 21999 is a two-answer group scored as one. 22000 to 23999 is a
                    ' three-answer group with one mark per answer. 24000 and above is a
                    ' three-answer group scored as one. The special types overwrite the flag built
                    ' above.
                    If groupe(i, 3) < 10000 Then GoTo 90
                    If groupe(i, 3) < 20000 Then
                        j = groupe(i, 1)
                        tmp_str3 = chk_gyou(j, False)
                        tmp_str4 = chk_gyou(groupe(i, 2), False)
                        ' Only the first and last rows of the group are compared, in either order.
                        ' Each correct answer found among the two read answers earns a ○, so a
                        ' swapped pair still gives "○○".
                        If (ListBox1.Items(j - 1) = tmp_str3 And ListBox1.Items(groupe(i, 2) - 1) = tmp_str4) _
                        Or (ListBox1.Items(j - 1) = tmp_str4 And ListBox1.Items(groupe(i, 2) - 1) = tmp_str3) Then
                            tmp_str1 = "○○"
                            GoTo 90
                        End If
                        If ListBox1.Items(j - 1) = tmp_str3 Or ListBox1.Items(j - 1) = tmp_str4 Or ListBox1.Items(groupe(i, 2) - 1) = tmp_str4 Or ListBox1.Items(groupe(i, 2) - 1) = tmp_str3 Then
                            tmp_str1 = "○×"
                            GoTo 90
                        End If
                        tmp_str1 = "××"
                        GoTo 90
                    End If
                    If groupe(i, 3) < 22000 Then
                        GoTo 18
                    End If

                    ' Each column block holds hyou_tate_su - 3 answer rows. When all of the
                    ' group's rows fit in one block, the three answers are three consecutive rows
                    ' starting at groupe(i, 1).
                    If Int((groupe(i, 1) - 1) / (hyou_tate_su - 3)) = Int((groupe(i, 2) - 1) / (hyou_tate_su - 3)) Then
                        For k = 0 To 2
                            vx(k) = Val(ListBox1.Items(groupe(i, 1) + k - 1))
                            wx(k) = Val(chk_gyou(groupe(i, 1) + k, False))
                        Next
                    Else
                        vx(0) = Val(ListBox1.Items(groupe(i, 1) - 1))
                        wx(0) = Val(chk_gyou(groupe(i, 1), False))

                        jj = 1
                        ' The group runs into the next column block. If the row after the first
                        ' has a zero correct value, the second answer is taken from the row before
                        ' the last instead.
                        If Val(ListBox1.Items(groupe(i, 1))) = 0 Then
                            vx(1) = Val(ListBox1.Items(groupe(i, 2) - 2))
                            wx(1) = Val(chk_gyou(groupe(i, 2) - 1, False))
                        Else
                            vx(1) = Val(ListBox1.Items(groupe(i, 1)))
                            wx(1) = Val(chk_gyou(groupe(i, 1) + 1, False))
                        End If
                        vx(2) = Val(ListBox1.Items(groupe(i, 2) - 1))
                        wx(2) = Val(chk_gyou(groupe(i, 2), False))
                    End If

                    ' Both triples are sorted in descending order. The sort is not needed for the
                    ' count below, but it puts both lists in a fixed order.
                    For k = 0 To 1
                        For jj = k + 1 To 2
                            If vx(k) < vx(jj) Then
                                fh = vx(jj)
                                vx(jj) = vx(k)
                                vx(k) = fh
                            End If
                            If wx(k) < wx(jj) Then
                                fh = wx(jj)
                                wx(jj) = wx(k)
                                wx(k) = fh
                            End If
                        Next
                    Next

                    ' Counts correct answers present among the read ones, in any order. A matched
                    ' read value is replaced by -999 so it cannot match twice. For example,
                    ' correct {100, 10, 1} and read {1000, 10, 1} give jj = 2.
                    jj = 0
                    For k = 0 To 2
                        For m = 0 To 2
                            If vx(k) = wx(m) Then
                                wx(m) = -999
                                jj = jj + 1
                                Exit For
                            End If
                        Next
                    Next
                    ' Codes 22000 to 23999 give one mark per correct answer, so jj = 2 becomes
                    ' "○○×". Codes of 24000 and up give a single ○ only when all three match.
                    If groupe(i, 3) < 24000 Then
                        If jj = 3 Then tmp_str1 = "○○○"
                        If jj = 2 Then tmp_str1 = "○○×"
                        If jj = 1 Then tmp_str1 = "○××"
                        If jj = 0 Then tmp_str1 = "×××"
                    Else
                        If jj = 3 Then
                            tmp_str1 = "○"
                        Else
                            tmp_str1 = "×"
                        End If
                    End If
                    GoTo 90

18:                 j = groupe(i, 1)
                    ' Pair scored as one: ○ only when both rows match, in either order.
                    k = groupe(i, 2)
                    tmp_str3 = chk_gyou(j, False)
                    tmp_str4 = chk_gyou(k, False)
                    If ListBox1.Items(j - 1) = tmp_str3 And ListBox1.Items(k - 1) = tmp_str4 _
                    Or ListBox1.Items(j - 1) = tmp_str4 And ListBox1.Items(k - 1) = tmp_str3 Then
                        tmp_str1 = "○"
                    Else
                        tmp_str1 = "×"
                    End If
90:                 kekka(i + 1) = tmp_str1
                    s_kekka(i + 1) = tmp_str2


                    ' A conditional group keeps its ○ marks only when it and every group in its
                    ' condition's range have no ×. Otherwise all of its marks become ×. For
                    ' example, "○×" becomes "××". The prerequisite results are read from kekka, so
                    ' only groups graded earlier in this sheet supply current results.
                    If d_tuki_mondai(i) > 0 Then
                        d_moji = tmp_str1
                        For j = jouken_mondai_groupe(d_tuki_mondai(i), 1) To jouken_mondai_groupe(d_tuki_mondai(i), 2)
                            d_moji = d_moji + kekka(j + 1)
                        Next
                        If InStr(d_moji, "×") > 0 Then
                            kekka(i + 1) = StrDup(Len(tmp_str1), "×")
                        Else
                            kekka(i + 1) = StrDup(Len(tmp_str1), "○")
                        End If
                    End If
                    Application.DoEvents()
                Next i

                ' After the loop, i equals groupe_count + 1, so the file label lands in slot
                ' groupe_count + 3 and slot groupe_count + 2 stays empty.
                kekka(i + 2) = all_file_name + "__" + Path.GetFileNameWithoutExtension(test_file_name) + ".jpg"
                s_kekka(i + 2) = all_file_name + "__" + Path.GetFileNameWithoutExtension(test_file_name) + ".jpg"

                ProgressBar1.Value = ProgressBar1.Maximum
                seikai_pnt = 0
                full_pnt = 0
                qq = 0
                On Error GoTo 0
                ' The same point code sets qq to the points per mark and mx to the number of
                ' marks. For example, 22005 gives 5 points × 3 marks, 10004 gives 4 × 2, and 24005
                ' or 20005 give 5 × 1.
                For i = 1 To groupe_count
                    mx = 1
                    qq = groupe(i, 3)

                    If qq <= 0 Then
                        GoTo 39
                    End If
                    If qq < 10000 Then
                        GoTo 20
                    End If
                    If qq >= 24000 Then
                        GoTo 200
                    End If

                    If qq >= 22000 Then

                        qq = qq - 22000
                        mx = 3
                        GoTo 20
                    End If

                    If qq >= 20000 Then
                        qq = qq - 20000
                        GoTo 20
                    End If

                    qq = qq - 10000
                    mx = 2
                    GoTo 20

200:                qq = qq - 24000
                    GoTo 20

20:                 full_pnt = full_pnt + qq * mx
                    ' The full score adds the group's maximum, qq × mx, whatever was read.
                    j = groupe(i, 1)


                    ' Converts answer row j to a block and a row on the sheet. With hyou_tate_su
                    ' 33 (30 rows per block), j = 31 gives block 1 and sheet row 3. The mark goes
                    ' two columns left of that block's first column, border_x(2, 1).
                    m = Int((j - 1) / (hyou_tate_su - 3))
                    n = j - (hyou_tate_su - 3) * m + 2
                    m = m + 1
                    m = border_x(m, 1)
                    mx = m - 2
                    get_zahyou(mx, n)


                    ' Moves the mark 0.4 column left and 0.1 row up from the computed cell
                    ' position.
                    x_zahyou = x_zahyou - ind_y * 0.4
                    y_zahyou = y_zahyou - ind_x * 0.1
                    tmp_str1 = RTrim(LTrim(kekka(i + 1)))


                    moji = ""

                    ' Draws a bar and arrows at the top of the first prerequisite group and at the
                    ' bottom of the last one, then restores the mark position. The "▶" prefix
                    ' shifts the mark one column left.
                    If d_tuki_mondai(i) > 0 Then
                        std_str = x_zahyou
                        d_str = y_zahyou

                        jj = groupe(jouken_mondai_groupe(d_tuki_mondai(i), 1), 1)
                        k = groupe(jouken_mondai_groupe(d_tuki_mondai(i), 1), 1)
                        p = groupe(jouken_mondai_groupe(d_tuki_mondai(i), 2), 1)
                        t = groupe(jouken_mondai_groupe(d_tuki_mondai(i), 2), 2)

                        jj = Int((jj - 1) / (hyou_tate_su - 3))
                        k = k - (hyou_tate_su - 3) * jj + 2
                        jj = jj + 1
                        jj = border_x(jj, 1)
                        mx = jj - 2
                        get_zahyou(mx, k)

                        jk = x_zahyou - ind_y * 0.4
                        jl = y_zahyou

                        p = Int((p - 1) / (hyou_tate_su - 3))
                        t = t - (hyou_tate_su - 3) * p + 2
                        p = p + 1
                        p = border_x(p, 1)
                        mx = p - 2
                        get_zahyou(mx, t)

                        kmj = x_zahyou - ind_y * 0.4
                        kmk = y_zahyou + ind_x


                        jjx = jk
                        jjy = jl

                        ' Five one-pixel lines make a bar five pixels thick and one column wide.
                        For jj = 0 To 4
                            g_img.DrawLine(Pens.Blue, jjx, jjy + jj, jjx + ind_y, jjy + jj)
                        Next

                        jjx = jjx - 0.8 * ind_y
                        g_img.DrawString("↓", font_sk, Brushes.Cyan, jjx, jjy)
                        jjx = jjx - 0.2 * ind_y
                        g_img.DrawString("↓", font_sk, Brushes.Blue, jjx, jjy)

                        jjx = kmj
                        jjy = kmk

                        For jj = 0 To 4
                            g_img.DrawLine(Pens.Blue, jjx, jjy + jj, jjx + ind_y, jjy + jj)
                        Next
                        jjx = jjx - 0.8 * ind_y
                        g_img.DrawString("↑", font_sk, Brushes.Cyan, jjx, jjy - font_sk.GetHeight)
                        jjx = jjx - 0.2 * ind_y
                        g_img.DrawString("↑", font_sk, Brushes.Blue, jjx, jjy - font_sk.GetHeight)

                        x_zahyou = std_str
                        y_zahyou = d_str

                        moji = "▶"
                    End If


                    ' Mark scoring: "○" earns qq and "×" earns nothing. Two- or three-mark strings
                    ' earn qq per "○", drawn one mark per row. Marks are drawn only when
                    ' RadioButton6 is checked.
                    If tmp_str1 = "○" Then
                        seikai_pnt = seikai_pnt + qq
                        If RadioButton6.Checked = True Then
                            g_img.DrawString(moji + tmp_str1, font_s, Brushes.Red, -Len(moji) * ind_y + x_zahyou, y_zahyou)
                        End If
                        GoTo 30
                    End If
                    If tmp_str1 = "×" Then
                        If RadioButton6.Checked = True Then
                            g_img.DrawString(moji + tmp_str1, font_s, Brushes.Red, -Len(moji) * ind_y + x_zahyou, y_zahyou)
                        End If
                        GoTo 30
                    End If

                    If Len(tmp_str1) = 2 Then
                        If RadioButton6.Checked = True Then
                            g_img.DrawString(moji + tmp_str1.Substring(0, 1), font_s, Brushes.Red, -Len(moji) * ind_y + x_zahyou, y_zahyou)
                            g_img.DrawString(tmp_str1.Substring(1, 1), font_s, Brushes.Red, x_zahyou, y_zahyou + ind_x)
                        End If
                        seikai_pnt = seikai_pnt + qq * CountChar(tmp_str1, "○"c)
                        GoTo 30
                    End If

                    If RadioButton6.Checked = True And Len(tmp_str1) = 3 Then
                        g_img.DrawString(moji + tmp_str1.Substring(0, 1), font_s, Brushes.Red, -Len(moji) * ind_y + x_zahyou, y_zahyou)
                        g_img.DrawString(tmp_str1.Substring(1, 1), font_s, Brushes.Red, x_zahyou, y_zahyou + ind_x)
                        g_img.DrawString(tmp_str1.Substring(2, 1), font_s, Brushes.Red, x_zahyou, y_zahyou + ind_x + ind_x)

                    End If
                    seikai_pnt = seikai_pnt + qq * CountChar(tmp_str1, "○"c)

30:                 If groupe(i, 3) >= 10000 Then
                        ' For multi-answer codes, a blue mark is drawn two to three rows tall, 1.7
                        ' or 2.5 columns left of the mark.
                        font_h.Dispose()

                        If groupe(i, 3) >= 22000 Then

                            t = Int(3 * font_s.Size * ind_x / font_s.Height + 0.5)
                            bmj = x_zahyou - 2.5 * ind_y
                            font_h = New Font("ＭＳ ゴシック", t, FontStyle.Bold)
                        Else
                            t = Int(2 * font_s.Size * ind_x / font_s.Height + 0.5)
                            bmj = x_zahyou - 1.7 * ind_y
                            font_h = New Font("ＭＳ ゴシック", t, FontStyle.Bold)
                        End If

                        If groupe(i, 3) < 2500 Then
                            g_img.DrawString("{", font_ss, Brushes.Blue, bmj, y_zahyou + 1)
                        Else
                            g_img.DrawString("↓", font_h, Brushes.Blue, bmj, y_zahyou + 1)
                        End If

                        font_h.Dispose()
                    End If

                    ' With draw_flg, a blue bar is drawn under the group's last row, starting 0.2
                    ' column right of the column before the block. Its half-thickness is ind_x /
                    ' 12 pixels, so ind_x = 30 gives 5 lines.
                    If draw_flg = True Then

                        ' j - 2 keeps the block of the last row, while n points to the row below
                        ' it, so the bar sits on that row's top edge.
                        j = groupe(i, 2) + 1
                        m = Int((j - 2) / (hyou_tate_su - 3))
                        n = j - (hyou_tate_su - 3) * m + 2
                        m = m + 1
                        m = border_x(m, 1)
                        mx = m - 1
                        get_zahyou(mx, n)
                        ckx = x_zahyou + ind_y * 0.2
                        cky = y_zahyou


                        j = groupe(i, 2)
                        m = Int((j - 1) / (hyou_tate_su - 3))
                        n = j - (hyou_tate_su - 3) * m + 2
                        m = m + 1
                        m = border_x(m, 2)
                        mx = m
                        get_zahyou(mx, n)

                        ' The bar stops 90% of the way to the right border of the block.
                        x2_zahyou = ckx + (x_zahyou - ckx) * 0.9
                        js = Int(ind_x / 12)
                        For m = -js To js
                            x3_zahyou = cky + m
                            g_img.DrawLine(Pens.Blue, ckx, x3_zahyou, x2_zahyou, x3_zahyou)
                        Next

                    End If

39:
                Next

                ' The score goes near the top-left corner of the image, offset by the mark font's
                ' height.
                x_zahyou = 2 * font_s.Height
                y_zahyou = font_s.Height / 2

                ' Str puts a leading space before non-negative numbers, so 7 of 10 points shows as
                ' " 7/10".
                tmp_str1 = Str(seikai_pnt) + "/" + RTrim(LTrim(Str(full_pnt)))

                ' The score slot is groupe_count + 4, one past the file label. The CSV loop below
                ' stops at groupe_count + 3 and writes the score separately with PrintLine.
                kekka(groupe_count + 4) = Str(seikai_pnt)
                kekka(1) = get_id()
                s_kekka(1) = kekka(1)
                kekka(0) = ""
                s_kekka(0) = ""
                ' File number 1 is closed before reuse, in case an earlier pass left it open.
                FileClose(1)

                wkt = Form3.Label1.Text
                If Dir(wkt, vbDirectory) = "" Then
                    MkDir(wkt)
                End If

                FileOpen(1, last_pnt_name1, OpenMode.Append)

                ' The point-allocation header is written only while the run's new file is still
                ' empty, so it heads the file even when the first sheets could not be read.
                If LOF(1) = 0 Then
                    Print(1, " ,配点→,")
                    For h = 1 To groupe_count
                        Print(1, Str(groupe(h, 3)) + ",")
                    Next
                    Print(1, vbCrLf)
                End If

                ' Each row is the running sheet number, ID, group results, an empty slot, the file
                ' label and then the score.
                Print(1, Str(sekisann_maisu) + ",")

                For h = 1 To groupe_count + 3
                    Print(1, kekka(h) + ",")
                Next
                PrintLine(1, Str(seikai_pnt))
                FileClose(1)
                FileClose(2)

                ' The analysis row has the same layout but with mark labels and no score.
                FileOpen(2, last_bunnseki_name1, OpenMode.Append)

                For h = 1 To groupe_count + 3
                    Print(2, s_kekka(h) + ",")
                Next

                PrintLine(2, "")
                FileClose(2)

                If draw_flg = True Then
                    ' get_angle_new returns 9898 when it flags bottom-edge noise. The warning is
                    ' drawn just below the lower-left corner.
                    If ret = 9898 Then
                        g_img.DrawString("下端のノイズのために、正確に読み取れなかった可能性があります。", font_sk, Brushes.Red, corner_x(2), corner_y(2) + 10)
                        ret = 0
                    End If
                    If RadioButton20.Checked = False Then
                        g_img.DrawString(tmp_str1, font_ss, Brushes.Red, x_zahyou, y_zahyou)
                    End If

                    tyu_str = LTrim(RTrim(tyu_str))
                    g_img.DrawString(tyu_str, font_sks, Brushes.Black, x_zahyou, corner_y(2) + ind_x / 2)

                    ' Marks the correct cells of every answer row on the image. Rows of zero-point
                    ' groups are skipped, and the loop stops at the "[終端]" row.
                    For j = 0 To ListBox1.Items.Count - 1
                        tmp_str1 = ListBox1.Items(j)
                        If tmp_str1 = "[終端]" Then Exit For
                        If false_flg(j + 1) = False Then

                            For k = 1 To Len(tmp_str1)
                                If Val(Mid(tmp_str1, k, 1)) = 1 Then
                                    ' Here j is zero-based, so + 3 gives the same sheet row as the
                                    ' one-based + 2 used above. Position k of the string maps to
                                    ' column border_x(block, 1) + k - 1.
                                    m = Int(j / (hyou_tate_su - 3))
                                    n = j - (hyou_tate_su - 3) * m + 3
                                    m = m + 1
                                    m = border_x(m, 1) + k - 1
                                    mark_cell(m, n)
                                End If

                            Next
                        End If
                    Next

                End If



                ' The grid header rows are built only once, before the first result row. They are
                ' a points row in DataGridView1 and a mark-label row in DataGridView2.
                If grid_flg = False And groupe_cng = False Then

                    Form5.DataGridView1.ColumnCount = groupe_count + 5
                    Form5.DataGridView1.RowCount = kekka_su

                    Form5.DataGridView2.ColumnCount = groupe_count + 5
                    Form5.DataGridView2.RowCount = kekka_su

                    For j = 1 To groupe_count
                        tmp_str1 = RTrim(LTrim(Str(groupe(j, 3))))

                        ret = groupe(j, 3)
                        If ret >= 10000 Then
                            If ret >= 20000 Then
                                ' Codes of 20000 and up show their per-mark points, ret mod 1000
                                ' (for example, 22005 shows 5). Codes 10000 to 19999 show the full
                                ' value, so 10004 shows 8.
                                tmp_str1 = Str(ret - 1000 * Int(ret / 1000))
                            Else
                                tmp_str1 = RTrim(LTrim(Str(2 * (ret - 10000))))
                            End If
                        End If
                        d_haiten(j + 1) = tmp_str1
                    Next
                    d_haiten(1) = "配点→"
                    d_haiten(0) = ""

                    For j = 1 To groupe_count
                        Form5.DataGridView1.Columns(j + 1).HeaderText = RTrim(LTrim(Str(j)))
                        Form5.DataGridView2.Columns(j + 1).HeaderText = RTrim(LTrim(Str(j)))
                    Next

                    Form5.DataGridView1.Rows.Add(d_haiten)
                    Form5.DataGridView1.Columns(groupe_count + 3).HeaderText = "ファイル名"
                    Form5.DataGridView1.Columns(groupe_count + 4).HeaderText = "得点"

                    d_haiten(1) = "ﾏｰｸ文字列→"
                    d_haiten(0) = ""

                    For j = 1 To groupe_count
                        ' Shows as many labels as the first row of the group has characters, for
                        ' example "12345" for "00100". Correct strings must not exceed 30
                        ' characters, the length of sml.
                        d_haiten(j + 1) = sml.Substring(0, Len(ListBox1.Items(groupe(j, 1) - 1)))
                    Next

                    Form5.DataGridView2.Rows.Add(d_haiten)
                    Form5.DataGridView2.Columns(groupe_count + 3).HeaderText = "ファイル名"
                    Form5.DataGridView2.Columns(groupe_count + 4).HeaderText = "得点"


                    grid_flg = True
                    groupe_cng = False

                End If

                ' すでに採点して配点を変更する場合には、分析結果のフォーマットを
                ' 更新してEXCELファイルを開きなおすことができない。しかたがないので
                ' 配点が変わったときには、データを残して新しいフォーマットの情報を
                ' データグリッドに既存データの下側に追加するようにする。

                kk = Form5.DataGridView1.ColumnCount


                ' After a point change, a row of "/", a new header row and a new points row are
                ' appended, and the new results continue below them.
                If groupe_cng = True Then
                    If kk < groupe_count + 5 Then
                        Form5.DataGridView1.ColumnCount = groupe_count + 5
                        Form5.DataGridView2.ColumnCount = groupe_count + 5
                    End If

                    For j = 0 To groupe_count + 4
                        d_haiten(j) = "/"
                    Next
                    Form5.DataGridView1.Rows.Add(d_haiten)
                    Form5.DataGridView2.Rows.Add(d_haiten)

                    For j = 1 To groupe_count
                        d_haiten(j + 1) = RTrim(LTrim(Str(j)))
                    Next
                    d_haiten(groupe_count + 3) = "ファイル名"
                    d_haiten(groupe_count + 4) = "得点"
                    d_haiten(1) = "(配点変更)"
                    d_haiten(0) = ""

                    Form5.DataGridView1.Rows.Add(d_haiten)
                    Form5.DataGridView2.Rows.Add(d_haiten)


                    For j = 1 To groupe_count
                        tmp_str1 = RTrim(LTrim(Str(groupe(j, 3))))

                        ret = groupe(j, 3)
                        If ret >= 10000 Then
                            If ret >= 20000 Then
                                tmp_str1 = ret - 1000 * Int(ret / 1000)
                            Else
                                tmp_str1 = RTrim(LTrim(Str(2 * (ret - 10000))))
                            End If
                        End If
                        d_haiten(j + 1) = tmp_str1
                    Next
                    d_haiten(groupe_count + 3) = ""
                    d_haiten(groupe_count + 4) = ""

                    Form5.DataGridView1.Rows.Add(d_haiten)
                    Form5.DataGridView2.Rows.Add(d_haiten)

                End If
                groupe_cng = False
                ' Before the row is added, the grid's row count minus one becomes the row number
                ' in column 0.
                kekka(0) = Form5.DataGridView1.RowCount - 1
                Form5.DataGridView1.Rows.Add(kekka)
                s_kekka(0) = Form5.DataGridView2.RowCount - 1
                Form5.DataGridView2.Rows.Add(s_kekka)
                grid_flg = True

                pctSource.Image = bmp

                pctSource.Refresh()

                ' With RadioButton18, the marked image is saved as
                ' a_result_of_<container>__<name>.jpg. The same "N_" prefix search keeps it from
                ' overwriting an earlier result.
                If RadioButton18.Checked = True Then

                    moji = Path.GetFileName(test_file_name)
                    jj = Len(moji)

                    For j = jj To 1 Step -1
                        If Mid(moji, j, 1) = "\" Or Mid(moji, j, 1) = ":" Then
                            moji = Strings.Right(moji, jj - j)
                            Exit For
                        End If
                    Next
                    jj = Len(moji)
                    For j = jj To 1 Step -1
                        If Mid(moji, j, 1) = "." Then
                            moji = Strings.Left(moji, j - 1)
                            Exit For
                        End If
                    Next

                    last_img_name = "a_result_of_" + all_file_name + "__" + moji + ".jpg"
1015:
                    If Strings.Right(RTrim(LTrim(Form3.Label1.Text)), 1) = "\" Then
                        last_img_name1 = Form3.Label1.Text + last_img_name
                    Else
                        last_img_name1 = Form3.Label1.Text + "\" + last_img_name
                    End If

                    If Dir(last_img_name1) = last_img_name Then
                        last_img_name = "N_" + last_img_name
                        GoTo 1015
                    End If

                    SaveImage(pctSource.Image, last_img_name1, ImageFormat.Jpeg)
                End If

            Next ii

1:
        Next f

2:
        ' All exits except the early cancel meet here. A pending stop request is cleared so the
        ' next run starts fresh.
        tyudan_flg = False

        Button10.Hide()
        Label28.Visible = True
        SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_SHOWWINDOW)
        Cursor = System.Windows.Forms.Cursors.Default

        Label28.Visible = False
        tmp_str1 = "指定した答案の採点が終了しました。"
        tmp_str1 = tmp_str1 + vbCrLf + vbCrLf + "採点/分析結果は、" + last_pnt_name1 + " および " + last_bunnseki_name1 + " に保存されました."
        ' ListBox3 keeps every unreadable sheet added in this and earlier runs, so the notice also
        ' appears when only an earlier run failed.
        If ListBox3.Items.Count > 0 Then
            tmp_str1 = tmp_str1 + vbCrLf + vbCrLf + " ※※読み取れない用紙がありました。ファイル名を err_log.csv に記録しました。"
        End If
        Label28.Visible = False

        MsgBox(tmp_str1, MsgBoxStyle.OkOnly, "採点終了")

        Me.Text = tit
        disp_seikai_set(False)
        Me.Enabled = True


        ' The Graphics of the last page is disposed, and one made just for the final bitmap is
        ' disposed right away.
        p_spen.Dispose()
        font_s.Dispose()
        font_ss.Dispose()

        If g_img IsNot Nothing Then g_img.Dispose()
        g_img = Graphics.FromImage(bmp)
        g_img.Dispose()

        RadioButton5.Checked = last_mode
        RadioButton6.Checked = Not last_mode
    End Sub

    ''' <summary>
    ''' The examinee's ID: id_keta digits in columns 1 to id_keta, rows 3 to 12 standing for the
    ''' digits 0 to 9. A column with no mark or more than one gives "*".
    ''' </summary>
    Private Function get_id() As String
        Dim i As Integer, j As Integer, n As Integer, d As Integer

        get_id = ""
        For i = 1 To id_keta
            n = 0
            For j = 3 To 12
                ' cell_chk returns -1 for a filled cell. The RadioButton13 setting passed in is
                ' the same one chk_gyou gets for answer rows.
                If cell_chk(i, j, RadioButton13.Checked) = -1 Then
                    n = n + 1
                    d = j - 3
                End If
            Next
            ' A mark in row 7 alone gives the digit 4, because d = j - 3. With id_keta 0 the ID is
            ' empty.
            If n = 1 Then get_id = get_id & CStr(d) Else get_id = get_id & "*"
        Next
    End Function

    Private Sub LinkLabel15_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel15.LinkClicked
        ' Starts a graded and marked run. Opening the folder and showing the results grid are
        ' enabled only after a run.
        saiten_2(True)
        LinkLabel17.Enabled = True
        LinkLabel18.Enabled = True
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' The request takes effect at the next page check inside saiten_2, after the current sheet
        ' is finished.
        tyudan_flg = True
    End Sub

    Private Sub LinkLabel18_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel18.LinkClicked
        Form5.Show()
    End Sub

    Private Sub LinkLabel8_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        ' GroupBox15 holds the explanations for unreadable sheets. Button13 hides it again.
        GroupBox15.Show()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        GroupBox15.Hide()
    End Sub

    Private Sub LinkLabel22_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel22.LinkClicked
        ' The three help handlers below show fixed text titled with the clicked link's own text.
        MsgBox("・黒い外枠が用紙の上下左右の余白の内側に見つからない。" + vbCrLf +
               "・最下行のマーク（1・3・4列目、ID欄の次の列、各解答欄の最初と最後の列）が塗られていない。" + vbCrLf +
               "・用紙の種類（行数・列数）が設定と違う。" + vbCrLf +
               "・左下の角より左の欄外に汚れや書き込みがある。", MsgBoxStyle.OkOnly, LinkLabel22.Text)
    End Sub

    Private Sub LinkLabel23_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel23.LinkClicked
        MsgBox("・用紙が約7度を超えて傾いて読み取られている。" + vbCrLf +
               "・用紙の端や外枠が切れて読み取られている。" + vbCrLf +
               "・読み取りが薄すぎる、または濃すぎる（「黒」の判定は設定で変えられます）。" + vbCrLf +
               "・左下の角より左の欄外に影やごみが写っている。", MsgBoxStyle.OkOnly, LinkLabel23.Text)
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        MsgBox("用紙の種類は次の4つです（列数×行数）。" + vbCrLf +
               "A4 用 74×33、B5 用 59×30、A5 用 50×23、A5縦置き 36×33" + vbCrLf +
               "正解の読取りでは最下行のマークから種類を判定します。" + vbCrLf +
               "答案は正解と同じ種類の用紙にしてください。", MsgBoxStyle.OkOnly, LinkLabel4.Text)
    End Sub

    Private Sub LinkLabel17_LinkClicked(sender As Object, e As EventArgs) Handles LinkLabel17.LinkClicked, LinkLabel6.LinkClicked, Button3.Click
        ' The folder goes in double quotes, so its backslashes reach the file window.
        Process.Start("explorer.exe", Chr(34) & Form3.Label1.Text & Chr(34))
    End Sub


End Class
