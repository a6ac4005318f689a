' Edits the scoring scheme for one answer sheet: which answer fields form a group, how many points
' each group is worth, and which groups depend on others. Form_ini copies Form1's groups and
' conditions into the local tables l_groupe and l_jouken_*, and every edit changes only those
' copies. End_ writes them back to Form1 and saves them to a file, while do_quit restores
' groupe_org and closes. Mouse down, move and up select one group or a run of groups; Paint draws
' the live frame chosen by paint_flg; mouse up applies the action that Dialog1 returns. After each
' change, disp_groupe redraws all groups and conditions onto a copy of Form1's sheet image, using
' Form1's corner points, cell vectors and column borders to turn answer numbers into pixels.
Imports System.IO
Imports System.Drawing.Imaging
Public Class Form6
    Dim pen_halved As Integer
    ''' <summary>
    ''' Form_ini sets this to 0. When it is 1, mouse up skips Dialog1 and assigns 1 point straight
    ''' away.
    ''' </summary>
    Dim shft_count As Integer

    ' 拡大表示の倍率
    Dim sc_bar As Double
    ''' <summary>
    ''' groupe01 and groupe02 are the first and last group numbers that the Paint handler frames. A
    ''' value of 0 makes get_g_rect return an all-zero rectangle.
    ''' </summary>
    Dim groupe01 As Integer
    Dim groupe02 As Integer

    '枠内描画制御フラグ
    Dim paint_flg As Integer
    ''' <summary>
    ''' The cell under the pointer at the last mouse event. Every handler that sets start_cell also
    ''' copies it into end_cell.
    ''' </summary>
    Dim start_cell As cell_poit
    Dim end_cell As cell_poit

    ''' <summary>
    ''' Number of rows of l_groupe in use, counted from 1.
    ''' </summary>
    Dim l_groupe_count As Integer
    ' ビットマップのズームアップ率
    Dim bai As Double

    ' 解答用紙の寸法
    Dim pic_w As Integer
    ''' <summary>
    ''' pic_w and pic_h hold the picture box size at zoom 1. Button3 and Button6 multiply this base
    ''' by sc_bar.
    ''' </summary>
    Dim pic_h As Integer

    ' 配点処理をキャンセルする時戻す用データ
    Dim groupe_org(304, 3) As Integer
    ''' <summary>
    ''' When the edit is abandoned, do_quit copies this count and the first rows of groupe_org back
    ''' into l_groupe_count and l_groupe.
    ''' </summary>
    Dim groupe_count_org As Integer

    'マウスがダウンしているか
    Dim mouse_down As Boolean

    ' 設定できる最大グループ定義 
    Public Const Max_groupe_count = 500

    Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Long) As Integer   ' キーの状態を返す関数

    '  シフトキー・コントロールキーの状態を調べる関数
    Declare Function GetAsyncKeyState Lib "user32" Alias "GetAsyncKeyState" (ByVal vKey As System.Windows.Forms.Keys) As Short
    Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    ' ウインドウを常に最前面に持って来る処理
    Friend Const HWND_NOTOPMOST As Short = -2
    Friend Const HWND_TOPMOST As Short = -1
    Friend Const SWP_NOSIZE As Short = 1
    Friend Const SWP_NOMOVE As Short = 2
    Friend Const SWP_SHOWWINDOW As Short = 64

    ''' <summary>
    ''' groupe_handle1 and groupe_handle2 are the first and last group picked with the mouse; 0
    ''' means no group. Mouse up swaps them when needed so that groupe_handle1 is the lower number.
    ''' </summary>
    Dim groupe_handle1 As Integer '  グループは二つ選択するので、1,2とする
    Dim groupe_handle2 As Integer
    Dim groupe_handle0 As Integer
    Dim groupe_handle_count As Integer


    ''' <summary>
    ''' Mouse move stores here the cell under the pointer when that cell belongs to no group.
    ''' </summary>
    Dim no_groupe_handle1 As cell_poit
    Dim no_groupe_handle2 As cell_poit

    Dim pct_mnu As Integer

    Dim haiten_no_0 As Integer
    Dim haiten_no_1 As Integer

    ' 採点情報を一旦確保
    Dim sheet_dat(500) As String

    Dim tokubetu As Integer

    Dim pointinpok As Boolean

    ''' <summary>
    ''' Working group table, rows 1 to l_groupe_count. Column 1 is the first answer number, column 2
    ''' the last and column 3 the points code. Codes below 1000 are plain points. A base of 10000,
    ''' 20000, 22000 or 24000 plus a value marks the exchangeable kinds that set_sum and disp_groupe
    ''' decode.
    ''' </summary>
    Dim l_groupe(Max_groupe_count, 3) As Integer
    Dim l_OK_count As Integer
    Dim l_OK_no(20) As Integer

    ''' <summary>
    ''' True while disp_groupe is rebuilding bmp. A Paint that arrives during that time draws no
    ''' selection frame.
    ''' </summary>
    Dim flg As Boolean

    ' 一度読込たかどうか
    Dim readflg As Integer

    '  配点表示用のビットマップ
    Dim bmp As Bitmap

    '  採点条件(数)
    Dim l_jouken_kosu As Integer = 0
    ''' <summary>
    ''' A pixel position on the full-size sheet bitmap, not on the scaled picture box.
    ''' </summary>
    Public Structure Bit_zahyou  ' 解答用紙のビットマップ座標
        Dim b_x As Integer
        Dim b_y As Integer
    End Structure

    ''' <summary>
    ''' 1-based cell indices in the sheet grid. cell_i counts along Form1's u vector and cell_j
    ''' along its v vector, both starting from corner 1.
    ''' </summary>
    Public Structure cell_poit  ' セル座標
        Dim cell_i As Integer
        Dim cell_j As Integer
    End Structure

    ''' <summary>
    ''' Rows 1 to l_jouken_kosu are in use, at most 20. Columns 1 and 2 give the first and last
    ''' group of a condition's base range; the same row of l_jouken_tuki_mondai_groupe gives the
    ''' group that depends on that range.
    ''' </summary>
    Dim l_jouken_mondai_groupe(20, 2) As Integer '  どのグループが基準となっているか
    Dim l_jouken_tuki_mondai_groupe(20) As Integer ' 条件が付いているグループがどのグループに連動しているか

    ''' <summary>
    ''' Holds the base range between the dialog's -5555 answer and the following click on the
    ''' dependent group. Both are set to 9999 when that click is refused.
    ''' </summary>
    Dim pre_jouken_handle_1 As Integer ' 条件が付いている最初と最後のグループ
    Dim pre_jouken_handle_2 As Integer
    ''' <summary>
    ''' All corners are in bitmap pixels. get_g_rect returns all four as 0 for a group number
    ''' outside the table.
    ''' </summary>
    Public Structure Groupe_rect  ' グループ解答欄の矩形のビットマップ左上座標と右下座標
        Dim g_x0 As Integer
        Dim g_x1 As Integer
        Dim g_y0 As Integer
        Dim g_y1 As Integer
    End Structure

    ''' <summary>
    ''' Every mouse handler zeroes this rectangle.
    ''' </summary>
    Dim haiten_place As Groupe_rect

    Dim start_flg As Boolean = False
    Dim mouse_shft_down_width As Integer

    ''' <summary>
    ''' The group chosen by the first modifier click. The second modifier click reads it back as
    ''' groupe01.
    ''' </summary>
    Dim tmp_groupe_handle As Integer
    Dim sft_g_handle As Integer
    ''' <summary>
    ''' Set to "CCCCCC" when a selection is dropped. The next Paint then clears groupe01 and
    ''' groupe02 and empties this flag.
    ''' </summary>
    Dim c_flg As String
    Dim paint_flg_99 As Integer = 0
    ''' <summary>
    ''' Commits the edited groups and conditions to Form1 and saves them. If Form1 already holds
    ''' scored results (kekka_su above 0), the user must confirm that rescoring is needed; choosing
    ''' Cancel goes through do_quit, and nothing is written. Rows are copied in order and compacted,
    ''' so Form1.groupe rows 1 to mm stay contiguous and every later row up to Max_groupe_count is
    ''' zeroed.
    ''' </summary>
    Private Sub End_()
        '採点確定

        Dim iti As Integer
        Dim j As Integer
        Dim st As String
        Dim msgbox_dat As Integer
        Dim stx As String
        Dim mm As Integer

        Form1.Enabled = True
        stx = "答案（" + Str(Form1.kekka_su) + "枚)の採点が終わっています。"
        stx = stx + vbCrLf + "配点変更されたので再び採点しなおすことが必要と思われます。"
        stx = stx + vbCrLf
        stx = stx + vbCrLf + "※配点変更を確定する場合ＯＫをクリックしてください。"
        stx = stx + vbCrLf + "※キャンセルをクリックすると変更が無効になります。"


        '  再度結果出力が必要と表示し、了解を確認する。
        If Form1.kekka_su > 0 Then

            ' MsgBox returns the button value, which is compared with MsgBoxResult.Cancel just
            ' below.
            msgbox_dat = MsgBox(stx, MsgBoxStyle.OkCancel)

            If msgbox_dat = MsgBoxResult.Cancel Then
                do_quit()
                Exit Sub
            End If
            ' Form1 records that the groups changed after scoring, but only when the user confirms
            ' here.
            Form1.groupe_cng = True
        End If

        mm = 0

        Form1.ListBox4.Items.Clear()

        ' Only rows whose points code is 0 or more are copied. Coming from Button1, rows at 0 or
        ' below have already been removed, so every remaining row is kept.
        For iti = 1 To l_groupe_count
            If l_groupe(iti, 3) >= 0 Then
                mm = mm + 1

                ' 1     2       3
                ' グループの最初----->
                ' グループの最後----->
                ' 得点
                ' を記入する。

                For j = 1 To 3
                    Form1.groupe(mm, j) = l_groupe(iti, j)
                Next

            End If
        Next

        ' 条件付き採点設定　確定
        Form1.jouken_kosu = l_jouken_kosu
        ' All 20 condition rows are copied, used or not. Form1.jouken_kosu tells Form1 how many of
        ' them count.
        For iti = 1 To 20
            Form1.jouken_tuki_mondai_groupe(iti) = l_jouken_tuki_mondai_groupe(iti)
            Form1.jouken_mondai_groupe(iti, 1) = l_jouken_mondai_groupe(iti, 1)
            Form1.jouken_mondai_groupe(iti, 2) = l_jouken_mondai_groupe(iti, 2)
        Next iti

        Form1.groupe_count = mm
        l_groupe_count = mm

        ' Zeroing the tail keeps rows from an earlier, longer scheme out of Form1.groupe.
        If l_groupe_count < Form6.Max_groupe_count Then
            For iti = l_groupe_count + 1 To Form6.Max_groupe_count
                For j = 1 To 3
                    Form1.groupe(iti, j) = 0
                Next j
            Next iti

        End If
        Form1.Enabled = True
        ' 最終採点モードに設定
        Form1.haiten_ok = True

        ' These links are enabled only once the scheme has been committed.
        Form1.LinkLabel13.Enabled = True
        Form1.LinkLabel5.Enabled = True
        Form1.LinkLabel15.Enabled = True

        ' ファイル名
        st = ""
        Dim fill_mei As String

        ' One more leading underscore is added until no file of that name exists in the folder
        ' shown in Form3.Label1, so an earlier scheme is not overwritten. For example, if
        ' haiten_kijun.mrkn and _haiten_kijun.mrkn both exist, the save goes to
        ' __haiten_kijun.mrkn.
        fill_mei = "haiten_kijun.mrkn"
        Do While File.Exists(Form3.Label1.Text + "\" + st + fill_mei)
            st = st + "_"
        Loop

        ' 配点のセーブ
        Form1.save_seikai_data_save(Form3.Label1.Text + "\" + st + fill_mei)
        FileClose(1)

        Close()

    End Sub
    ''' <summary>
    ''' Confirms the scheme. After OK, groups whose points code is 0 or less are dropped, the rest
    ''' are packed into rows 1 to ad_count, and End_ commits them. Setting Label14 to "2" makes any
    ''' later Form_ini return at once.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '  配点番号の情報を配布する。
        Dim iti As Integer
        Dim ad_count As Integer
        Dim msgbox_dat As Integer



        ' 配点が終了したことを確認する

        ad_count = 0
        msgbox_dat = MsgBox("配点を確定します。" + vbCrLf + "確定すると採点か箇所から消去した部分を復活させることは出来なくなります。", MsgBoxStyle.OkCancel)
        ' Sized from the count before packing. That is enough, because packing only removes rows.
        Dim l_groupe_comp(l_groupe_count, 3) As Integer
        If msgbox_dat = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Label14.Text = "2"


        Me.Cursor = Cursors.Default
        Form1.pctSource.Cursor = Cursors.Default
        Form1.Cursor = Cursors.Default
        Me.pctSource00.Cursor = Cursors.Default
        '  配点していない点数を排除する
        For iti = 1 To l_groupe_count
            ' A group stays only if its points code is above 0.
            If l_groupe(iti, 3) > 0 Then
                ad_count = ad_count + 1
                l_groupe_comp(ad_count, 1) = l_groupe(iti, 1)
                l_groupe_comp(ad_count, 2) = l_groupe(iti, 2)
                l_groupe_comp(ad_count, 3) = l_groupe(iti, 3)
            Else
                ' Each dropped group removes one group number. Conditions that point past
                ' ad_count+1, which is the dropped group's place in the packed numbering, move
                ' down by one. Example: with groups 1 to 4 and group 2 at 0 points,
                ' shift_jouken(2, -1) turns references to 3 and 4 into 2 and 3.
                shift_jouken(ad_count + 1, -1)
            End If
        Next
        l_groupe_count = ad_count
        For iti = 1 To l_groupe_count
            l_groupe(iti, 1) = l_groupe_comp(iti, 1)
            l_groupe(iti, 2) = l_groupe_comp(iti, 2)
            l_groupe(iti, 3) = l_groupe_comp(iti, 3)
        Next

        Call End_()

    End Sub
    ''' <summary>
    ''' Loads the working copies from Form1 and lays out the window. Groups come from Form1.groupe
    ''' when Form1 has any. Otherwise each ListBox1 item containing "1" becomes its own group at 0
    ''' points, numbered by its 1-based item position. Form1 is disabled at the end and stays
    ''' disabled until End_, do_quit or closing enables it again.
    ''' </summary>
    Private Sub Form_ini()

        ' 表示データの卸し
        Dim iti As Integer
        Dim j As Integer



        ' Label14 is "2" only after Button1 has confirmed the scheme.
        If Label14.Text = "2" Then
            Exit Sub
        End If

        paint_flg = 0
        pen_halved = 0
        shft_count = 0
        c_flg = ""

        VScrollBar1.Hide()
        HScrollBar1.Hide()





        flg = False


        l_groupe_count = Form1.groupe_count

        ' 画面に表示して、計算
        GroupBox4.Left = Panel2.Left
        GroupBox1.Visible = True
        Panel2.Height = Me.Height
        Panel2.Visible = True
        Dialog1.GroupBox1.Visible = True
        Dialog1.Width = 295
        Dialog1.Height = 272
        Me.Text = "配点"
        GroupBox4.Visible = True
        ' Slides GroupBox4 to the right one pixel per step. It stops when its left edge is 1.1 of
        ' its width away from the form's right edge.
        For iti = GroupBox4.Left To Me.Width - GroupBox4.Width * 1.1
            GroupBox4.Left = iti
        Next iti


        ' 条件付き配点の設定
        l_jouken_kosu = Form1.jouken_kosu
        For iti = 1 To 20
            l_jouken_tuki_mondai_groupe(iti) = Form1.jouken_tuki_mondai_groupe(iti)
            l_jouken_mondai_groupe(iti, 1) = Form1.jouken_mondai_groupe(iti, 1)
            l_jouken_mondai_groupe(iti, 2) = Form1.jouken_mondai_groupe(iti, 2)
        Next iti


        ' Conditions are copied above whether or not groups exist. The two sources below are the
        ' only ways the table gets filled here.
        If l_groupe_count > 0 Then
            For iti = 1 To l_groupe_count
                For j = 1 To 3
                    l_groupe(iti, j) = Form1.groupe(iti, j)
                Next
            Next
        Else
            l_groupe_count = 0
            If Form1.ListBox1.Items.Count > 0 Then
                ' 答案枚数に曖昧性が生じるのを避けるため
                ' リストボックスの情報をベースとする。
                For iti = 0 To Form1.ListBox1.Items.Count - 1

                    ' ListBox1 order fixes the answer numbers: item iti is answer iti + 1.
                    If InStr(Form1.ListBox1.Items(iti), "1") > 0 Then

                        l_groupe_count = l_groupe_count + 1
                        l_groupe(l_groupe_count, 1) = iti + 1
                        l_groupe(l_groupe_count, 2) = iti + 1
                        l_groupe(l_groupe_count, 3) = 0

                    End If
                Next
            End If
        End If

        ' Shows how many groups were loaded.
        Label10.Text = l_groupe_count


        ' Ａ４サイズの設定
        Panel1.Width = Form1.pctSource.Width
        Panel1.Height = Form1.pctSource.Height
        VScrollBar1.Height = Panel1.Height - HScrollBar1.Height
        HScrollBar1.Width = Panel1.Width - VScrollBar1.Width
        Panel2.Left = Panel1.Left + Panel1.Width * 1.01
        GroupBox2.Left = Panel2.Left
        ' グローバル変数初期化
        ' 倍率をオリジナルに
        ' 採点データの卸し
        groupe_handle1 = 0
        groupe_handle2 = 0
        tokubetu = 0
        bai = 0
        set_sum()   ' 合計



        ' The picture box shares Form1's image object. disp_groupe draws on a new bitmap made from
        ' it, not on this image.
        pctSource00.Image = Form1.pctSource.Image
        pic_w = pctSource00.Width
        pic_h = pctSource00.Height

        ' Zoom restarts at 1 each time the form is loaded.
        sc_bar = 1
        pct_mnu = 0
        pen_halved = 0

        Me.Cursor = Cursors.Default
        Form1.pctSource.Cursor = Cursors.Default
        Form1.Cursor = Cursors.Default
        pctSource00.Cursor = Cursors.Default

        set_sum()   ' 合計の表示

        '  採点記録の表示
        Call disp_groupe()
        pctSource00.Refresh()

        pointinpok = False
        ' Disabling Form1 keeps it from being used while the scheme is being edited.
        Form1.Enabled = False

    End Sub
    ''' <summary>
    ''' Sizes the form to the picture box plus a tenth of its height and places it near the top
    ''' left. Shown later resizes it to match Form1.
    ''' </summary>
    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        pctSource00.Refresh()

        Me.Height = 1.1 * pctSource00.Height + pctSource00.Top
        Me.Top = 20
        Me.Left = 20

    End Sub
    ''' <summary>
    ''' Answer number from a cell column x1 and row y1. It finds the border column range that holds
    ''' x1 and returns 0 when none does. Each column holds TextBox8 minus 3 answers, and row 3 is
    ''' the first answer. Example: TextBox8 of 28 gives 25 per column, so x1 in the second column
    ''' with y1 = 5 gives 25 + 3 = 28.
    ''' </summary>
    Private Function Haiten_ban(ByVal x1 As Integer, ByVal y1 As Integer) As Integer
        Dim iti As Integer
        Dim haiten_ban_1 As Integer

        For iti = 1 To Form1.border_count
            If x1 >= Form1.border_x(iti, 1) And x1 <= Form1.border_x(iti, 2) Then Exit For

        Next iti

        If iti > Form1.border_count Then
            Haiten_ban = 0
            Exit Function
        End If

        ' The row is counted from 2 because rows 1 and 2 hold no answers.
        haiten_ban_1 = (iti - 1) * (Val(Form1.TextBox8.Text) - 3) + y1 - 2
        Haiten_ban = haiten_ban_1

    End Function
    ''' <summary>
    ''' Turns a picture box point into sheet cell indices. The point is first scaled to bitmap
    ''' pixels. Its offset from corner 1 is then solved in the slanted basis of u = (ux, uy) and v =
    ''' (vx, vy) by Cramer's rule, with u_gaiseki as the cross product. Flooring 1 plus each
    ''' coordinate gives 1-based indices. Example: u = (10, 0), v = (0, 20) and an offset of (25,
    ''' 45) give a cross product of 200, cell_i = Int(1 + 500 / 200) = 3 and cell_j = Int(1 + 450 /
    ''' 200) = 3.
    ''' </summary>
    Private Function get_no_of_cell(ByVal x As Integer, ByVal y As Integer) As cell_poit

        Dim bit_x As Integer
        Dim bit_y As Integer

        ' マウスの座標を取得
        Dim u_gaiseki As Double
        Dim u_x As Integer
        Dim u_y As Integer
        Dim u1 As Double
        Dim u2 As Double

        ' bit座標に変換
        bit_x = x * pctSource00.Image.Width / pctSource00.Width
        ' Scales from picture box size to image size, so the result does not depend on the current
        ' zoom.
        bit_y = y * pctSource00.Image.Height / pctSource00.Height

        u_gaiseki = Form1.ux * Form1.vy - Form1.vx * Form1.uy
        u_x = bit_x - Form1.corner_x(1)
        u_y = bit_y - Form1.corner_y(1)

        ' セル座標に変換
        u1 = Int(1.0 + (u_x * Form1.vy - u_y * Form1.vx) / u_gaiseki)
        u2 = Int(1.0 + (-u_x * Form1.uy + u_y * Form1.ux) / u_gaiseki)

        get_no_of_cell.cell_i = u1
        get_no_of_cell.cell_j = u2


    End Function

    ''' <summary>
    ''' Inverse of get_no_of_cell: the pixel at a cell's top-left corner, computed as corner 1 + (i
    ''' - 1) u + (j - 1) v. Indices outside 1 to 1 + TextBox9 across or 1 to TextBox8 down give (0,
    ''' 0). The allowance of one index past the last column lets a right-edge point through.
    ''' </summary>
    Private Function get_Bit_zahyou(ByVal cell As cell_poit) As Bit_zahyou

        '  解答用紙上の座標(bit_x,bit_y)に変換するメソッド


        get_Bit_zahyou.b_x = 0
        get_Bit_zahyou.b_y = 0
        If cell.cell_i < 1 Or cell.cell_j < 1 Or cell.cell_i > 1 + Val(Form1.TextBox9.Text) Or cell.cell_j > Val(Form1.TextBox8.Text) Then Exit Function

        get_Bit_zahyou.b_x = Form1.corner_x(1) + Form1.ux * (cell.cell_i - 1) + Form1.vx * (cell.cell_j - 1)
        get_Bit_zahyou.b_y = Form1.corner_y(1) + Form1.uy * (cell.cell_i - 1) + Form1.vy * (cell.cell_j - 1)


    End Function
    ''' <summary>
    ''' Group number for a cell. It first finds the cell's answer number, then the first row of
    ''' l_groupe whose range contains that number. Returns 0 when the cell is not an answer field or
    ''' no group covers it.
    ''' </summary>
    Private Function get_g_no(ByVal cp As cell_poit) As Integer

        '  グループの番号を求める
        Dim iti As Integer
        Dim kai_no As Integer

        kai_no = get_kaitouran_no(cp)

        get_g_no = 0
        If kai_no = 0 Then Exit Function
        For iti = 1 To l_groupe_count

            If kai_no >= l_groupe(iti, 1) And kai_no <= l_groupe(iti, 2) Then
                Exit For
            End If
        Next iti
        ' A For loop that runs to its end leaves iti at l_groupe_count + 1, which here means no
        ' group was found.
        If iti > l_groupe_count Then Exit Function
        get_g_no = iti
    End Function
    ''' <summary>
    ''' Top-left pixel of an answer field. Each column holds TextBox8 minus 3 answers, so k is the
    ''' column and j the row within it. Rows start at cell 3, and the column's left cell comes from
    ''' Form1.border_x. Example: with 25 per column, answer 28 gives k = 2, j = 3 and cell_j = 5.
    ''' </summary>
    Private Function get_kaitou_ran_Bit_zahyou(ByVal kaitou_no As Integer) As Bit_zahyou
        Dim iti As Integer
        Dim j As Integer
        Dim k As Integer

        Dim cell As cell_poit

        iti = kaitou_no

        ' 問題文の中央に二つ目の問題があることもある辛いトコです
        k = Int((iti - 1) / (Val(Form1.TextBox8.Text) - 3)) + 1

        iti = Form1.border_x(k, 1)

        ' 行番号でなくて、セル番号
        j = Int(kaitou_no - (k - 1) * (Val(Form1.TextBox8.Text) - 3))

        cell.cell_i = iti
        cell.cell_j = j + 2

        get_kaitou_ran_Bit_zahyou = get_Bit_zahyou(cell)

    End Function
    ''' <summary>
    ''' Bottom-right pixel of an answer field. It uses the same column and row as
    ''' get_kaitou_ran_Bit_zahyou, but one cell past the column's right border and one row lower, so
    ''' the point lands on the field's far corner.
    ''' </summary>
    Private Function get_kaitou_ran_bit_r_zahyou(ByVal kaitou_no As Integer) As Bit_zahyou
        Dim iti As Integer
        Dim j As Integer
        Dim k As Integer

        Dim cell As cell_poit

        iti = kaitou_no
        ' 問題文の中央に二つ目の問題があることもある辛いトコです
        k = Int((iti - 1) / (Val(Form1.TextBox8.Text) - 3)) + 1

        ' 行番号でなくて、セル番号
        iti = Form1.border_x(k, 2) + 1
        j = Int(kaitou_no - (k - 1) * (Val(Form1.TextBox8.Text) - 3) + 1)

        cell.cell_i = iti
        cell.cell_j = j + 2

        get_kaitou_ran_bit_r_zahyou = get_Bit_zahyou(cell)


    End Function
    ''' <summary>
    ''' A group's rectangle in bitmap pixels, from the top-left of its first answer to the
    ''' bottom-right of its last. If the group spans columns, those two corners come from different
    ''' columns. disp_groupe therefore narrows such a group to one column at a time before asking
    ''' for its rectangle.
    ''' </summary>
    Private Function get_g_rect(ByVal gn As Integer) As Groupe_rect

        '  グループ番号からグループ解答欄の矩形とそのビットマップ座標を求める
        Dim kai_mei_bottom As Integer
        Dim kai_mei_top As Integer
        Dim bb As Bit_zahyou
        Dim bb_r As Bit_zahyou


        get_g_rect.g_x0 = 0
        get_g_rect.g_x1 = 0
        get_g_rect.g_y0 = 0
        get_g_rect.g_y1 = 0
        ' Group 0 and numbers past the table give an all-zero rectangle. The Paint handler draws
        ' that as a zero-size frame at the origin.
        If gn <= 0 Or gn > l_groupe_count Then Exit Function


        kai_mei_top = l_groupe(gn, 1)

        bb = get_kaitou_ran_Bit_zahyou(kai_mei_top)
        kai_mei_bottom = l_groupe(gn, 2)
        bb_r = get_kaitou_ran_bit_r_zahyou(kai_mei_bottom)


        get_g_rect.g_x0 = bb.b_x
        get_g_rect.g_x1 = bb_r.b_x
        get_g_rect.g_y0 = bb.b_y
        get_g_rect.g_y1 = bb_r.b_y

    End Function

    ''' <summary>
    ''' Answer number of a cell. Rows 1 and 2, and rows from TextBox8 down, are not answer rows and
    ''' give 0; so does a column outside every border range. Otherwise the number is (column - 1) ×
    ''' (TextBox8 - 3) + row - 2. With TextBox8 = 28, row 5 of the second column is answer 28.
    ''' </summary>
    Private Function get_kaitouran_no(ByVal cell As cell_poit) As Integer
        Dim tate_maisuu As Integer
        Dim iti As Integer

        ' 縦の問題数を求める
        tate_maisuu = Val(Form1.TextBox8.Text)

        get_kaitouran_no = 0

        If cell.cell_j <= 2 Or cell.cell_j >= tate_maisuu Then Exit Function
        tate_maisuu = tate_maisuu - 3

        For iti = 1 To Form1.border_count
            If Form1.border_x(iti, 1) <= cell.cell_i And cell.cell_i <= Form1.border_x(iti, 2) Then Exit For
        Next iti

        If iti > Form1.border_count Then Exit Function
        get_kaitouran_no = (iti - 1) * tate_maisuu + cell.cell_j - 2


    End Function

    ''' <summary>
    ''' Starts a selection. A press outside the grid clears mouse_down, so the following move and up
    ''' handlers do nothing. A plain left press on a group sets paint_flg to 1 for a one-group
    ''' frame. With Shift or Ctrl held, the first press starts a two-column selection (paint_flg 2),
    ''' and later presses while paint_flg is 2 or 3 set its end (paint_flg 3).
    ''' </summary>
    Private Sub pctSource_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctSource00.MouseDown

        Dim y As Integer
        Dim x As Integer
        Dim msgbox_dat As Integer
        Dim st As String

        Dim iti As Integer
        Dim k As Integer
        Dim m As Integer
        Dim n As Integer

        If yohaku_nai(e.X, e.Y, "down") = False Then
            mouse_down = False
            haiten_place.g_x0 = 0
            haiten_place.g_x1 = 0
            haiten_place.g_y0 = 0
            haiten_place.g_y1 = 0

            Exit Sub
        End If

        mouse_down = True
        haiten_place.g_x0 = 0
        haiten_place.g_x1 = 0
        haiten_place.g_y0 = 0
        haiten_place.g_y1 = 0

        '  mouse_down///////////////////////////////////////////////
        '  マウスの左ボタンが押された時

        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim l_shft As Short
            Dim r_shft As Short
            Dim l_cntl As Short
            Dim r_cntl As Short
            ' GetAsyncKeyState returns a negative value while the key is held. All four values
            ' being 0 or more therefore means no modifier is down.
            l_shft = GetAsyncKeyState(Keys.LShiftKey)
            r_shft = GetAsyncKeyState(Keys.RShiftKey)
            l_cntl = GetAsyncKeyState(Keys.LControlKey)
            r_cntl = GetAsyncKeyState(Keys.RControlKey)

            ' 座標を確保
            x = e.X
            y = e.Y
            '  groupe_handleに選択されたものが入る
            start_cell = get_no_of_cell(x, y)
            end_cell = start_cell


            ' A press on a cell that belongs to no group leaves every flag untouched except
            ' mouse_down.
            groupe_handle1 = get_g_no(start_cell)
            If groupe_handle1 > 0 Then
                groupe_handle2 = groupe_handle1

                groupe01 = groupe_handle1
                groupe02 = groupe_handle2

                If l_shft >= 0 And r_shft >= 0 And l_cntl >= 0 And r_cntl >= 0 Then
                    paint_flg = 1
                    Me.pctSource00.Refresh()
                Else
                    If paint_flg < 2 Or paint_flg > 3 Then
                        '  ここからは最初のマウスダウン
                        paint_flg = 2
                        groupe01 = groupe_handle1
                        groupe02 = groupe_handle2
                        tmp_groupe_handle = groupe01
                        Me.pctSource00.Refresh()

                        ' k is the number of answers per column, taken from TextBox13 minus 3. m
                        ' is the last answer number in the column that holds the group's first
                        ' answer. Example: k = 25 and a group starting at 28 give m = 50.
                        k = Val(Form1.TextBox13.Text) - 3

                        m = (Int((l_groupe(groupe01, 1) - 1) / k) + 1) * k

                        Dim flg_0 As Boolean

                        flg_0 = False

                        ' From the group's start to the end of its column, the marked fields must
                        ' form one unbroken run. An item without "1" followed later by one with
                        ' "1" rejects the selection.
                        For iti = l_groupe(groupe01, 1) To m
                            If InStr(Form1.ListBox1.Items(iti - 1), "1") = 0 Then
                                flg_0 = True
                            Else
                                If flg_0 = True Then
                                    msgbox_dat = MsgBox("指定した範囲内にマークされていない解答欄があります。")
                                    groupe_handle2 = 0
                                    groupe_handle1 = 0
                                    Me.pctSource00.Refresh()
                                    Exit Sub
                                End If
                            End If
                        Next
                    Else
                        '  ２番目のマウスダウン
                        paint_flg = 3
                        groupe01 = tmp_groupe_handle
                        groupe02 = groupe_handle1


                        k = Val(Form1.TextBox13.Text) - 3

                        ' m is the first answer number in the column that holds the second group's
                        ' start; with k = 25 and a start of 28, m = 26. The run check mirrors the
                        ' first click, going from the top of the column down to that start.
                        m = Int((l_groupe(groupe02, 1) - 1) / k) * k + 1

                        Dim flg_1 As Boolean

                        flg_1 = False

                        For iti = m To l_groupe(groupe02, 1)
                            If InStr(Form1.ListBox1.Items(iti - 1), "1") = 0 Then
                                flg_1 = True
                            Else
                                If flg_1 = True Then
                                    msgbox_dat = MsgBox("２番目に指定した範囲内にマークされていない解答欄があります。")
                                    groupe_handle2 = 0
                                    groupe_handle1 = 0
                                    groupe02 = 0
                                    groupe01 = 0
                                    Me.pctSource00.Refresh()
                                    Exit Sub
                                End If
                            End If
                        Next

                        ' 解答欄の末尾
                        n = 0
                        ' Counts ListBox1 items whose Val is positive and stops at the groupe02-th
                        ' one. If that item is marked and its answer number lies inside the first
                        ' group, its "1" is replaced by the second group's points code.
                        For iti = 0 To Form1.ListBox1.Items.Count - 1

                            If Val(Form1.ListBox1.Items(iti)) > 0 Then
                                n = n + 1
                                If n = groupe02 Then Exit For
                            End If

                        Next
                        st = Form1.ListBox1.Items(iti)
                        If InStr(st, "1") > 0 Then

                            If iti + 1 >= l_groupe(groupe01, 1) And iti + 1 <= l_groupe(groupe01, 2) Then
                                st = Replace(st, "1", Str(l_groupe(groupe02, 3)))
                                Form1.ListBox1.Items(iti) = st
                            End If
                        End If

                        Me.pctSource00.Refresh()
                    End If
                End If

            Else

            End If


            ' 右ボタンが押された時
        Else

        End If

        '  mouse_down///////////////////////////////////////////////
        ' 枠取り直し
        Me.pctSource00.Refresh()

    End Sub
    ''' <summary>
    ''' Returns True when the point lies inside the grid bounded by Form1's four corners. The point
    ''' is scaled to bitmap pixels and doubled, so comparing it with the sum of two corners is the
    ''' same as comparing it with their midpoint. Any flg_mouse other than "move" returns there.
    ''' With "move", it also returns True only when no group is under the point, and it clears the
    ''' handles otherwise.
    ''' </summary>
    Private Function yohaku_nai(ByVal e_x As Integer, ByVal e_y As Integer, ByVal flg_mouse As String) As Boolean

        '  クリックした座標が余白すなわち当該ミッションプロシージャーの管轄の部分でなかったら、
        ' 偽を返す

        Dim xx As Double
        Dim xy As Double

        ' 拡大率を計算
        xx = (pctSource00.Image.Width / pctSource00.Width)
        xy = (pctSource00.Image.Height / pctSource00.Height)

        ' X方向が余白内にあるか
        If e_x * 2 * xx < Form1.corner_x(1) + Form1.corner_x(2) Or e_x * 2 * xx > Form1.corner_x(3) + Form1.corner_x(4) Then Return False


        ' Y方向が余白内にあるか
        If e_y * 2 * xy < Form1.corner_y(1) + Form1.corner_y(4) Or e_y * 2 * xy > Form1.corner_y(3) + Form1.corner_y(2) Then Return False

        ' The value 1 converts to True for a Boolean result.
        If flg_mouse <> "move" Then Return 1


        '  余白内にない時は、マークの始まりか?


        ' cell座標
        start_cell = get_no_of_cell(e_x, e_y)
        ' This path overwrites start_cell and groupe_handle1, which the mouse handlers also use.
        end_cell = start_cell


        '  groupe_handleに選択されたものが入る
        groupe_handle1 = get_g_no(start_cell)

        ' A point that is on the grid but not over a group counts as inside.
        If groupe_handle1 = 0 Then
            Return True
        End If

        start_cell.cell_i = 0
        start_cell.cell_j = 0
        end_cell = start_cell
        groupe_handle2 = 0
        groupe_handle1 = 0

        Return False
    End Function
    ''' <summary>
    ''' While the left button is held after an accepted press, this tracks the group under the
    ''' pointer as groupe_handle2. It then asks Paint for a paint_flg 1 frame from groupe_handle1 to
    ''' that group. Holding Shift or Ctrl, or moving with no press, clears both handles and returns
    ''' early, leaving groupe01, groupe02 and paint_flg as the modifier clicks set them.
    ''' </summary>
    Private Sub pctSource00_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctSource00.MouseMove
        '  配点の枠作成
        Dim groupe_count1 As Integer
        Dim groupe_count2 As Integer
        Dim l_shft As Short
        Dim r_shft As Short
        Dim l_cntl As Short
        Dim r_cntl As Short
        Dim k As Integer

        l_shft = GetAsyncKeyState(Keys.LShiftKey)
        r_shft = GetAsyncKeyState(Keys.RShiftKey)
        l_cntl = GetAsyncKeyState(Keys.LControlKey)
        r_cntl = GetAsyncKeyState(Keys.RControlKey)

        mouse_shft_down_width = 0
        ' A negative key state means the key is held, as in the mouse down handler.
        If l_shft < 0 Or r_shft < 0 Or l_cntl < 0 Or r_cntl < 0 Then
            groupe_handle2 = 0
            groupe_handle1 = 0

            Exit Sub
        End If

        ' マウスがダウンしていないときはスルー
        If mouse_down = False Then
            ' Without an accepted press, a move only clears the handles.
            groupe_handle2 = 0
            groupe_handle1 = 0
            Exit Sub
        Else

            ' マウスダウンが真で、
            haiten_place.g_x0 = 0
            haiten_place.g_x1 = 0
            haiten_place.g_y0 = 0
            haiten_place.g_y1 = 0

            ' マウスが左だったら計算続行
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' マウスダウンダウンから続けて押されている場合
                ' 座標を確保

                start_cell = get_no_of_cell(e.X, e.Y)
                ' The press point is replaced by the current pointer cell, so groupe_handle2
                ' follows the drag.
                end_cell = start_cell
                groupe_handle2 = get_g_no(start_cell)

            End If
            '  ここまでマウスが左
            ' 解答欄でない場合
            If groupe_handle2 = 0 Then
                ' Off every group, the pointer cell is still recorded in no_groupe_handle2.
                start_cell = get_no_of_cell(e.X, e.Y)
                end_cell = start_cell
                ' ２度押しの場合
                no_groupe_handle2 = end_cell
            End If

            ' ここから配点枠の作成

            paint_flg = 1
            ' From here on, any drag frame replaces a pending modifier selection.
            groupe01 = groupe_handle1
            groupe02 = groupe_handle2
            k = Val(Form1.TextBox13.Text) - 3
            ' groupe_count1 and groupe_count2 are 0-based column indices of the selection's first
            ' and last answers, and a drag may not cross into another column. Off any group,
            ' groupe_handle2 is 0 and row 0 of l_groupe holds 0, so Int(-1 / k) = -1. That does
            ' not match a real column, and the selection is cleared.
            groupe_count1 = Int((l_groupe(groupe_handle1, 1) - 1) / k)
            groupe_count2 = Int((l_groupe(groupe_handle2, 2) - 1) / k)
            If groupe_count1 <> groupe_count2 Then
                '  異なる部分は削除
                groupe_handle1 = 0
                groupe_handle2 = 0
                groupe01 = groupe_handle1
                groupe02 = groupe_handle2
            End If

            ' 枠取り直し
            Me.pctSource00.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Redraws the whole scheme. It copies Form1's sheet image into bmp and draws a border and
    ''' points label for every group with a positive points code. It then draws the brackets and
    ''' arrows of each condition and shows bmp in pctSource00. Fonts and offsets scale with the
    ''' sheet resolution through the cell width kx and height ky. It also sets paint_flg to 0, so
    ''' any live frame disappears at the next Paint.
    ''' </summary>
    Private Sub disp_groupe()
        Dim ten As Integer
        Dim x0 As Single
        Dim y0 As Single
        Dim dx As Single
        Dim dy As Single
        Dim dx1, dy1 As Single


        Dim iti As Integer
        Dim j As Integer
        Dim k As Integer
        Dim st As String
        Dim in_x1 As Integer
        Dim in_x2 As Integer
        Dim g_end As Integer
        Dim h As Integer
        Dim x00 As Integer
        Dim y00 As Integer

        Dim gra0 As Pen
        Dim gra1 As Pen
        Dim gra2 As Pen

        '  配点の表示用矩形
        Dim haiten_place1 As Groupe_rect
        '  左端
        Dim xx As Integer
        Dim yy As Integer
        Dim x1 As Single
        Dim y1 As Single

        Dim kx As Double
        Dim ky As Double
        Dim moji_h As Integer
        Dim tate_maisuu As Integer
        Dim ss As Integer

        Dim tatemaisuu1 As Integer

        Dim tt1 As Integer


        Dim haiten_place2 As Groupe_rect

        gra0 = New Pen(Color.Green)
        gra1 = New Pen(Color.Lime)
        gra2 = New Pen(Color.OrangeRed)


        Dim grap As Graphics
        Dim moji_font As Font

        moji_font = New System.Drawing.Font("ＭＳ ゴシック", 9, FontStyle.Bold)
        paint_flg = 0

        gra1.Width = 4
        gra0.Width = 5
        gra2.Width = 4

        pctSource00.Image = Form1.pctSource.Image
        pctSource00.BackColor = Color.White
        ' Each call makes a new bitmap, so the previous one is disposed first.
        If bmp IsNot Nothing Then bmp.Dispose()

        ' Drawing goes onto a copy, which leaves Form1's image unmarked.
        bmp = New Bitmap(pctSource00.Image)
        flg = True


        grap = Graphics.FromImage(bmp)
        ' ky is the grid height divided by TextBox8 rows, and kx is the width divided by TextBox9
        ' columns; each is one cell in bitmap pixels.
        ky = (Form1.corner_y(2) - Form1.corner_y(1)) / Val(Form1.TextBox8.Text)
        kx = (Form1.corner_x(4) - Form1.corner_x(1)) / Val(Form1.TextBox9.Text)

        ' The font size follows the cell height. Example: ky = 24 with a 9-point line height of 12
        ' gives Int(11 × 24 / 12 + 0.5) = 22.
        moji_h = Int(11 * ky / moji_font.Height + 0.5)
        moji_font.Dispose()

        moji_font = New System.Drawing.Font("ＭＳ ゴシック", moji_h, FontStyle.Bold)
        ' 表示率
        bai = 1
        ten = 0


        ' Pen width in bitmap pixels that shows as about 3.5 screen pixels at the current picture
        ' box size. A 2400-pixel bitmap in an 800-pixel box gives Int(10.5 + 0.5) = 11.
        gra0.Width = Int(3.5 * bmp.Width / pctSource00.Width + 0.5)

        ' Only the first drawing after Form_ini, which resets pen_halved, halves the pen.
        If pen_halved = 0 Then
            pen_halved = 1
            gra0.Width = gra0.Width / 2
        End If
        ' Answers per column, the same quantity the mouse handlers call k.
        tatemaisuu1 = Val(Form1.TextBox13.Text) - 3

        For iti = 1 To l_groupe_count

            ' Groups with a points code of 0 or less are not drawn.
            If l_groupe(iti, 3) <= 0 Then Continue For

            haiten_place1 = get_g_rect(iti)
            y0 = Int(haiten_place1.g_y0)
            ' 縦揺れを避ける
            x0 = Int(haiten_place1.g_x0 + 0.2 * kx)
            ' x0 moves a fifth of a cell to the right and dx shrinks by the same amount, so the
            ' frame keeps its right edge.
            dy = Int((haiten_place1.g_y1 - haiten_place1.g_y0))
            dx = Int((haiten_place1.g_x1 - haiten_place1.g_x0) - 0.2 * kx)

            ' 配点の長さの調整
            ss = tatemaisuu1 + tatemaisuu1 * Int((l_groupe(iti, 1) - 1) / tatemaisuu1)


            ' ss is the last answer of the column holding the group's start. tt1 is the last
            ' answer of the column before the one holding its end. ss <= tt1 means the group runs
            ' into a later column. Example: with 25 per column, a group from 20 to 30 gives ss =
            ' 25 and tt1 = 25.
            tt1 = tatemaisuu1 * Int((l_groupe(iti, 2) - 1) / tatemaisuu1)

            ' 問題が跨っている場合
            If ss <= tt1 Then
                ' First part: the end is cut temporarily to the last marked field of the run from
                ' the group's start, or to the column end, so that get_g_rect measures only the
                ' first column.
                ten = l_groupe(iti, 1)
                tate_maisuu = tatemaisuu1 + Int((ten - 1) / tatemaisuu1) * tatemaisuu1
                g_end = l_groupe(iti, 2)

                ' 長さを縮めないで終わる場合
                For h = ten To tate_maisuu

                    st = Form1.ListBox1.Items(h - 1)
                    If InStr(st, "1") = 0 Then
                        l_groupe(iti, 2) = h - 1
                        in_x1 = h - 1
                        haiten_place1 = get_g_rect(iti)
                        y0 = Int(haiten_place1.g_y0)
                        ' 縦揺れを避ける
                        x0 = Int(haiten_place1.g_x0 + 0.2 * kx)

                        x00 = x0 + kx / 2
                        y00 = y0 + 1

                        dy = Int((haiten_place1.g_y1 - haiten_place1.g_y0)) - gra1.Width / 2

                        dx = Int((haiten_place1.g_x1 - haiten_place1.g_x0) - 0.2 * kx)

                        ' 色を元に戻す
                        gra1.Width = gra0.Width
                        ' 移動
                        dx1 = x0 + dx
                        dy1 = y0

                        ' DrawRectangle centres its stroke on the edge. Moving the top down by
                        ' half the pen width keeps the stroke inside the field.
                        y0 = y0 + gra1.Width / 2
                        grap.DrawRectangle(gra1, x0, y0, dx, dy)

                        Exit For
                    ElseIf h = tate_maisuu Then
                        ' The column end was reached with every field marked, so the first part
                        ' runs to the end of the column.
                        l_groupe(iti, 2) = h

                        haiten_place1 = get_g_rect(iti)
                        y0 = Int(haiten_place1.g_y0)
                        ' 縦揺れを避ける
                        x0 = Int(haiten_place1.g_x0 + 0.2 * kx)

                        ' 高さ不足で終わる場合は、長さを合わせる
                        dy = Int((haiten_place1.g_y1 - haiten_place1.g_y0))
                        dx = Int((haiten_place1.g_x1 - haiten_place1.g_x0) - 0.2 * kx)

                        ' 色を元に戻す
                        gra1.Color = Color.Lime
                        gra1.Width = gra0.Width
                        ' 移動
                        dx1 = x0 + dx
                        dy1 = y0

                        y0 = y0 + gra1.Width / 2
                        dy = dy - gra1.Width / 2

                        grap.DrawRectangle(gra1, x0, y0, dx, dy) '該当する長さに併せて枠を書く

                        in_x1 = h
                        x00 = x0 + kx / 2
                        y00 = y0 + 1

                        Exit For
                    End If
                Next

                ' Second part: the end is restored, and the start moves to the first answer of the
                ' column that holds the end, then forward to the first marked field there.
                l_groupe(iti, 2) = g_end

                in_x2 = l_groupe(iti, 1)

                ' The first answer of the column holding g_end. With 25 per column and g_end = 30,
                ' this is 26.
                tate_maisuu = 1 + tatemaisuu1 * Int((g_end - 1) / tatemaisuu1)
                l_groupe(iti, 1) = tate_maisuu

                For h = tate_maisuu To g_end
                    st = Form1.ListBox1.Items(h - 1)
                    If InStr(st, "1") > 0 Then Exit For

                Next
                ' No marked field in the last column: the range is set back to the first part, so
                ' the same first rectangle is drawn again.
                If h = g_end + 1 Then
                    l_groupe(iti, 1) = in_x2
                    l_groupe(iti, 2) = in_x1

                Else
                    l_groupe(iti, 1) = h

                    ' 下の方は、次に"1"があるところ
                    For k = h To g_end
                        st = Form1.ListBox1.Items(k - 1)
                        If InStr(st, "1") = 0 Then Exit For
                    Next

                    ' The second part ends at the last marked field of its run, or at g_end if
                    ' every field up to g_end is marked.
                    If k = g_end + 1 Then
                        l_groupe(iti, 2) = g_end
                    Else
                        l_groupe(iti, 2) = k - 1
                    End If
                End If

                haiten_place1 = get_g_rect(iti)
                y0 = Int(haiten_place1.g_y0)
                ' 縦揺れを避ける
                x0 = Int(haiten_place1.g_x0 + 0.2 * kx)
                dy = Int((haiten_place1.g_y1 - haiten_place1.g_y0))
                dx = Int((haiten_place1.g_x1 - haiten_place1.g_x0) - 0.2 * kx)
                ' 色を元に戻す

                gra1.Width = gra0.Width
                y0 = y0 + gra1.Width / 2
                dy = dy - gra1.Width / 2
                grap.DrawRectangle(gra1, x0, y0, dx, dy)

                paint_flg = 0
                l_groupe(iti, 1) = in_x2

                ' Joins the first part's top-right corner, kept in dx1 and dy1, to the second
                ' part's top-left.
                grap.DrawLine(gra1, dx1, dy1, x0, y0)

            Else

                haiten_place1 = get_g_rect(iti)
                y0 = Int(haiten_place1.g_y0)
                ' 縦揺れを避ける
                x0 = Int(haiten_place1.g_x0 + 0.2 * kx)
                ' 高さ
                dy = Int((haiten_place1.g_y1 - haiten_place1.g_y0))
                ' 巾
                dx = Int((haiten_place1.g_x1 - haiten_place1.g_x0) - 0.2 * kx)

                ' The label sits half a cell in from the frame's left edge.
                x00 = x0 + kx / 2
                y00 = y0 + 2
                y0 = y0 + gra1.Width / 2
                dy = dy - gra1.Width / 2
                ' border
                grap.DrawRectangle(gra0, x0, y0, dx, dy)
                x0 = x0 + dx * 0.5
                y0 = y0 + gra0.Width
            End If
            ' 交換可の表示

            j = l_groupe(iti, 3)
            ' Codes from 10000 up are decoded for the label. The ranges 10000 to 19999 and 22000
            ' to 23999 show a value per field; 20000 to 21999 and 24000 up show one value for two
            ' or three fields together. Example: 22004 shows 4 per field, which set_sum counts as
            ' 12.
            If j >= 10000 And j < 22000 Then
                If j < 20000 Then

                    grap.DrawString("★交換可", moji_font, Brushes.Blue, CSng(x00), CSng(y00))
                    grap.DrawString("それぞれ" + RTrim(LTrim(Str(j - 10000))), moji_font, Brushes.Red, CSng(x00), CSng(y00 + 0.8 * ky))
                Else
                    grap.DrawString("★交換可", moji_font, Brushes.Blue, CSng(x00), CSng(y00))
                    grap.DrawString(" 両方で" + RTrim(LTrim(Str(j - 20000))), moji_font, Brushes.Red, CSng(x00), CSng(y00 + 0.8 * ky))
                End If
            ElseIf j >= 22000 Then
                If j >= 24000 Then
                    grap.DrawString("◆交換可", moji_font, Brushes.Blue, CSng(x00), CSng(y00))
                    grap.DrawString("３つで" + RTrim(LTrim(Str(j - 24000))), moji_font, Brushes.Red, CSng(x00), CSng(y00 + 0.8 * ky))
                Else
                    grap.DrawString("◆交換可", moji_font, Brushes.Blue, CSng(x00), CSng(y00))
                    grap.DrawString("それぞれ" + RTrim(LTrim(Str(j - 22000))), moji_font, Brushes.Red, CSng(x00), CSng(y00 + 0.8 * ky))
                End If
            Else
                grap.DrawString(RTrim(LTrim(Str(j))), moji_font, Brushes.Red, CSng(x00), CSng(y00))
            End If
        Next

        ' 条件付き採点表示

        If l_jouken_kosu < 1 Then
        Else
            ' Each condition is drawn in blue: short ticks at the top-left of the base range's
            ' first group and at the bottom-left of its last, a vertical bracket joining them, and
            ' ▶▶ with a dotted line pointing to the dependent group.
            gra0.Color = Color.Blue

            Dim haiten_place_mondai As Groupe_rect '  配点の表示用矩形(最初)
            Dim haiten_place_mondai2 As Groupe_rect '  配点の表示用矩形(最後）

            Dim range_dx As Integer

            For iti = 1 To l_jouken_kosu
                haiten_place_mondai = get_g_rect(l_jouken_mondai_groupe(iti, 1))
                haiten_place_mondai2 = get_g_rect(l_jouken_mondai_groupe(iti, 2))

                ' The tick length is a twentieth of the first base group's width.
                range_dx = Int((haiten_place_mondai.g_x1 - haiten_place_mondai.g_x0) / 20)

                ' 左の縦線
                y0 = Int(haiten_place_mondai.g_y0)
                x0 = Int(haiten_place_mondai.g_x0)


                x1 = Int(haiten_place_mondai2.g_x0)
                grap.DrawLine(gra0, x0 - range_dx, y0, x0, y0)

                y1 = Int(haiten_place_mondai2.g_y1)
                grap.DrawLine(gra0, x1 - range_dx, y1, x1, y1)

                ' 右側の最初の配点の位置より高い時間は、個別に縦線を引く
                haiten_place_mondai = get_g_rect(l_jouken_mondai_groupe(iti, 1))
                y0 = Int(haiten_place_mondai.g_y0)
                y00 = y0

                y0 = Int(haiten_place_mondai.g_y1)

                ' Walks the base groups in order. A group whose bottom lies above the previous
                ' group's bottom has wrapped into a new column, so the bracket is drawn in two
                ' pieces and the single line below is skipped. One piece runs down the first
                ' column to the previous bottom; the other runs from that group's top to the last
                ' group's bottom.
                For h = l_jouken_mondai_groupe(iti, 1) To l_jouken_mondai_groupe(iti, 2)

                    haiten_place1 = get_g_rect(h)
                    y1 = Int(haiten_place1.g_y1)

                    If y0 > y1 Then
                        grap.DrawLine(gra0, x0 - range_dx, y00, x0 - range_dx, y0)
                        y0 = Int(haiten_place1.g_y0)
                        haiten_place2 = get_g_rect(l_jouken_mondai_groupe(iti, 2))
                        y1 = Int(haiten_place2.g_y1)
                        grap.DrawLine(gra0, x1 - range_dx, y0, x1 - range_dx, y1)
                        GoTo 54

                    End If
                    y0 = y1
                Next
                ' for文で合計した当該グループより下の時は、一旦描画
                haiten_place1 = get_g_rect(l_jouken_mondai_groupe(iti, 2))
                y1 = Int(haiten_place1.g_y1)
                grap.DrawLine(gra0, x0 - range_dx, y00, x0 - range_dx, y1)
54:

                ' ▶▶ sits two cells left of the dependent group's top-left. The dotted line runs
                ' from the bracket's lower end at (x1 - range_dx, y1) to half a cell below the
                ' arrow's top.
                haiten_place1 = get_g_rect(l_jouken_tuki_mondai_groupe(iti))

                gra0.Color = Color.Blue

                xx = haiten_place1.g_x0
                yy = haiten_place1.g_y0
                '  矢印の表示

                grap.DrawString("▶▶", moji_font, Brushes.Blue, CSng(xx - 2 * kx), CSng(yy))
                Dim gr1 As Pen
                gr1 = New Pen(Color.Blue)
                gr1.DashStyle = Drawing2D.DashStyle.Dot
                Dim x99 As Integer
                Dim y99 As Integer
                x99 = xx - 2 * kx
                y99 = yy + Int(ky / 2)
                grap.DrawLine(gr1, x1 - range_dx, y1, x99 + range_dx, y99)
                gr1.Dispose()

            Next


        End If


        moji_h = Int(10.2 * ky / moji_font.Height + 0.5)
        moji_font.Dispose()
        moji_font = New System.Drawing.Font("ＭＳ ゴシック", moji_h, FontStyle.Bold)
        ' The picture box holds bmp itself, so bmp stays in a field and is disposed only at the
        ' next redraw.
        pctSource00.Image = bmp

        flg = False
        gra2.Dispose()
        gra1.Dispose()
        gra0.Dispose()
        grap.Dispose()
        moji_font.Dispose()

    End Sub
    ''' <summary>
    ''' Finishes a selection and applies it. While Label4 is shown, a click only names the dependent
    ''' group of a pending condition. Otherwise the dialog is prefilled from the first group's
    ''' points code, and deleted fields in the range may be restored. Dialog1's TextBox1 value then
    ''' picks the action: -5555 starts a condition, -222222 removes the one on this group, -7777
    ''' deletes the fields and splits, -999 splits into single fields, and any other value merges
    ''' the groups with that points code.
    ''' </summary>
    Private Sub pctSource00_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctSource00.MouseUp

        Dim groupe_info(333, 3) As Integer
        Dim msgbox_dat As Integer


        Dim st As String
        Dim result As System.Windows.Forms.DialogResult
        Dim iti As Integer
        Dim j As Integer
        Dim h As Integer
        Dim n1 As Integer
        Dim n2 As Integer
        Dim n As Integer
        Dim m As Integer
        Dim k As Integer
        Dim p As Integer

        Dim tt1 As Integer
        Dim tt2 As Integer

        Dim flg_status As Integer


        '　条件付き採点が指定されている場合の条件最大部分が決まっている状態での
        ' マウスアップ

        If Label4.Visible = True Then
            ' The dependent group must come after the base range. Clicking on or before its last
            ' group drops the pending condition, and so does a 21st condition.
            If pre_jouken_handle_2 >= groupe_handle1 Or l_jouken_kosu >= 20 Then

                ' Refusing the click also clears the pending range, so the next click starts
                ' fresh.
                Label4.Hide()
                pre_jouken_handle_2 = 9999
                pre_jouken_handle_1 = 9999
                GoTo 55
            End If
            ' The new condition goes in the next free row, and the redraw shows it at once.
            l_jouken_kosu += 1

            l_jouken_tuki_mondai_groupe(l_jouken_kosu) = groupe_handle1
            l_jouken_mondai_groupe(l_jouken_kosu, 2) = pre_jouken_handle_2
            l_jouken_mondai_groupe(l_jouken_kosu, 1) = pre_jouken_handle_1
            paint_flg = 4
            Label4.Hide()
            Call disp_groupe()
            GoTo 55
        End If

        Dialog1.RadioButton2.Show()

        ' Answers per column, as in the mouse down handler.
        k = Val(Form1.TextBox13.Text) - 3

        paint_flg_99 = 0
        mouse_down = False

        If groupe_handle1 = 0 Then Exit Sub
        ' flg_status is the points code in thousands: 0 for plain points, 10 or 22 for per-field
        ' exchange, 20 or 24 for shared exchange. Mod 1000 recovers the value for the dialog.
        ' Example: 22004 gives flg_status 22 and puts 4 in TextBox2.
        flg_status = Int(l_groupe(groupe_handle1, 3) / 1000)
        Dialog1.RadioButton5.Hide()
        ' RadioButton5 appears only when a single group is selected and that group is the
        ' dependent group of some condition.
        If groupe_handle1 = groupe_handle2 Then
            For iti = 1 To l_jouken_kosu

                If groupe_handle1 = l_jouken_tuki_mondai_groupe(iti) Then
                    Dialog1.RadioButton5.Show()
                End If
            Next
        End If

        If flg_status = 10 Or flg_status = 22 Then
            Dialog1.RadioButton3.Checked = True
            Dialog1.TextBox2.Text = l_groupe(groupe_handle1, 3) Mod 1000
            Dialog1.TextBox4.Text = ""
        Else
            If flg_status = 0 Then
                Dialog1.RadioButton1.Checked = True
                Dialog1.TextBox1.Text = l_groupe(groupe_handle1, 3) Mod 1000
                Dialog1.TextBox4.Text = Dialog1.TextBox1.Text
                Dialog1.TextBox2.Text = ""
                Dialog1.TextBox3.Text = ""
            ElseIf flg_status = 20 Or flg_status = 24 Then
                Dialog1.RadioButton4.Checked = True
                Dialog1.TextBox3.Text = l_groupe(groupe_handle1, 3) Mod 1000
                Dialog1.TextBox4.Text = ""
                Dialog1.TextBox2.Text = ""
            End If

        End If

        '  groupe_handleに選択されたものが入る
        ' 再度の指定にて、前回の区間からはずれた場合の処理

        If paint_flg = 3 Then
            ' A two-click selection replaces the handles with the groups stored by the mouse down
            ' handler.
            groupe_handle1 = groupe01
            groupe_handle2 = groupe02
            n1 = l_groupe(groupe01, 1)
            n2 = l_groupe(groupe02, 1)

            ' The two clicks must land in neighbouring columns: the last answer of n1's column has
            ' to equal the last answer of the column before n2's. With k = 25, n1 = 20 and n2 = 30
            ' both give 25, so they are accepted. n2 = 60 gives 50 and is refused.
            If k + k * (Int((n1 - 1) / k)) <> k * (Int((n2 - 1) / k)) Then
                paint_flg = 1
                Exit Sub
            End If

        End If

        ' マウスの座標を確保
        haiten_place.g_x0 = 0
        haiten_place.g_x1 = 0
        haiten_place.g_y0 = 0
        haiten_place.g_y1 = 0

        ' p keeps the first group's points code from before the dialog.
        p = l_groupe(groupe_handle1, 3)

        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim x As Integer
            Dim y As Integer

            x = e.X
            y = e.Y
            start_cell = get_no_of_cell(x, y)
            end_cell = start_cell

            ' 二つ目の解答欄番号を確保
            groupe_handle2 = get_g_no(start_cell)
            ' A drag upward ends on an earlier group, which then starts the range.
            If groupe_handle2 > 0 And groupe_handle2 < groupe_handle1 Then
                ' After this swap, groupe_handle1 is the lower group number, which every range
                ' loop below relies on.
                n = groupe_handle1
                groupe_handle1 = groupe_handle2
                groupe_handle2 = n
            End If

            ' A field whose ListBox1 item starts with "d" is deleted. Yes copies its item back
            ' from ListBox2 and tests the same answer number again through label 52; No drops the
            ' whole selection.
            For n = l_groupe(groupe_handle1, 1) To l_groupe(groupe_handle2, 2)
52:
                st = Form1.ListBox1.Items(n - 1)
                If st.Substring(0, 1) = "d" Then
                    If (k + k * (Int((l_groupe(groupe_handle1, 1) - 1) / k))) <> (k + k * (Int((l_groupe(groupe_handle2, 2) - 1) / k))) Then
                        tt1 = k + k * (Int((n - 1) / k))
                        For m = n To tt1

                            st = Form1.ListBox1.Items(m - 1)
                            msgbox_dat = MsgBox(st + " ・・配点箇所から除外(消去)されています。" + vbCrLf + "設定を元に戻し、配点できるようにしますか?　戻すなら「はい」をクリックしてください。", MsgBoxStyle.YesNo)
                            If msgbox_dat = MsgBoxResult.Yes Then
                                Form1.ListBox1.Items(n - 1) = Form1.ListBox2.Items(n - 1)
                                GoTo 52
                            Else
                                groupe_handle2 = 0
                                paint_flg = 1
                                c_flg = "CCCCCC"
                                set_sum()
                                Me.pctSource00.Refresh()
                                Exit Sub
                            End If
                        Next

                    Else
                        st = Form1.ListBox1.Items(n - 1)
                        msgbox_dat = MsgBox(st + " 配点箇所から除外(消去)されています。" + vbCrLf + "設定を元に戻し、配点できるようにしますか?　戻すなら「はい」をクリックしてください。", MsgBoxStyle.YesNo)
                        If msgbox_dat = MsgBoxResult.Yes Then
                            Form1.ListBox1.Items(n - 1) = Form1.ListBox2.Items(n - 1)
                            GoTo 52
                        Else
                            groupe_handle2 = 0
                            paint_flg = 1
                            c_flg = "CCCCCC"
                            set_sum()
                            Me.pctSource00.Refresh()
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' paint_flg 2 means only the first modifier click has happened, so there is no dialog
            ' yet.
            If paint_flg = 2 Then Exit Sub

            '  超えた場合終わり

            ' ２番目のグループ番号が指定された場合
            If groupe_handle2 > 0 Then

                '  配点情報を実際に表示した点数から算出

                Dim cb_1 As Integer
                cb_1 = 0
                ' cb_1 counts the marked fields in the range. The exchange options are enabled
                ' only when there are exactly 2 or 3.
                For iti = l_groupe(groupe_handle1, 1) To l_groupe(groupe_handle2, 2)

                    If InStr(1, Form1.ListBox1.Items(iti - 1), "1") > 0 Then

                        cb_1 = cb_1 + 1
                    End If
                Next

                If cb_1 = 2 Or cb_1 = 3 Then
                    Dialog1.RadioButton3.Enabled = True
                    Dialog1.RadioButton4.Enabled = True
                    Dialog1.TextBox2.Enabled = True
                    Dialog1.TextBox3.Enabled = True

                    Dialog1.RadioButton4.Text = "(OR配点) " + RTrim(LTrim(Str(cb_1))) + "つ正解で配点→"
                    Dialog1.Label5.Text = "×" + RTrim(LTrim(Str(cb_1)))
                Else
                    Dialog1.RadioButton3.Enabled = False
                    Dialog1.RadioButton4.Enabled = False
                    Dialog1.TextBox2.Enabled = False
                    Dialog1.TextBox3.Enabled = False

                End If

                Me.pctSource00.Refresh()

                ' When shft_count is 1, the dialog is skipped and a plain 1 point is used.
                If shft_count <> 1 Then
                    result = Dialog1.ShowDialog()
                Else
                    Dialog1.TextBox1.Text = "1"
                    result = DialogResult.OK
                End If

                ' On Cancel the selection is dropped, and c_flg makes the next Paint clear its frame.
                If result = DialogResult.Cancel Then
                    ' Cancel also clears the frame, through c_flg, and shows the total again.
                    groupe_handle2 = 0
                    paint_flg = 1
                    c_flg = "CCCCCC"
                    set_sum()
                    Me.pctSource00.Refresh()
                    Exit Sub
                End If
                c_flg = ""

                ' result now holds TextBox1's value, which serves below as both an action code and
                ' a points code.
                result = Val(Dialog1.TextBox1.Text)

                ' 条件付き配点の場合
                ' 条件付き配点の最初のグループの情報を確保する

                If Val(Dialog1.TextBox1.Text) = -5555 Then

                    ' paint_flg 4 draws no live frame. The next mouse up goes to the Label4 branch
                    ' at the top of this handler.
                    paint_flg = 4

                    Label4.Top = e.Y
                    Label4.Left = e.X
                    Label4.Text = "条件を適用する解答欄をクリックしてください    " & groupe_handle1 & "    " & groupe_handle2
                    pre_jouken_handle_1 = groupe_handle1
                    pre_jouken_handle_2 = groupe_handle2
                    Label4.Show()

                    Exit Sub

                ElseIf result = -222222 Then

                    ' 解除の操作の場合
                    If l_jouken_kosu < 1 Then GoTo 55

                    ' Finds the first condition whose dependent group is groupe_handle1, moves
                    ' later rows up one, clears the last row and redraws. If no condition matches,
                    ' nothing changes.
                    For j = 1 To l_jouken_kosu
                        If l_jouken_tuki_mondai_groupe(j) = groupe_handle1 Then
                            For k = j To l_jouken_kosu - 1
                                l_jouken_tuki_mondai_groupe(k) = l_jouken_tuki_mondai_groupe(k + 1)
                                l_jouken_mondai_groupe(k, 1) = l_jouken_mondai_groupe(k + 1, 1)
                                l_jouken_mondai_groupe(k, 2) = l_jouken_mondai_groupe(k + 1, 2)
                            Next k
                            l_jouken_tuki_mondai_groupe(l_jouken_kosu) = 0
                            l_jouken_mondai_groupe(l_jouken_kosu, 1) = 0
                            l_jouken_mondai_groupe(l_jouken_kosu, 2) = 0
                            l_jouken_kosu -= 1
                            Call disp_groupe()
                            Me.pctSource00.Refresh()
                            GoTo 55
                        End If
                    Next
                    GoTo 55


                ElseIf result = -7777 Then


                    ' 当該移動部分が既に配点されていないかをチェック
                    For iti = l_groupe(groupe_handle1, 1) To l_groupe(groupe_handle2, 2)

                        ' Deletion is refused when any condition's dependent group or base group
                        ' lies within the selected groups.
                        For j = 1 To l_jouken_kosu

                            If l_jouken_tuki_mondai_groupe(j) >= groupe_handle1 And l_jouken_tuki_mondai_groupe(j) <= groupe_handle2 Then
                                MsgBox("この配点箇所は条件付き配点に指定されています。" + vbCrLf + "条件付き配点を解除してから、再度実行してください。")
                                GoTo 51
                            End If

                        Next j
                        For j = 1 To l_jouken_kosu

                            For n1 = l_jouken_mondai_groupe(j, 1) To l_jouken_mondai_groupe(j, 2)

                                If n1 >= groupe_handle1 And n1 <= groupe_handle2 Then
                                    MsgBox("この配点箇所は条件付き配点に指定されています。" + vbCrLf + "条件付き配点を解除してから、再度実行してください。")
                                    GoTo 51

                                End If
                            Next n1
                        Next j
                    Next iti

                    For iti = l_groupe(groupe_handle1, 1) To l_groupe(groupe_handle2, 2)
                        ' Each answer in the range is replaced by an item starting with "d", which
                        ' later range checks treat as deleted. The code then continues as a split.
                        Form1.ListBox1.Items(iti - 1) = "d0000000000"
                    Next
                    result = -999
                End If

                ' Builds the new table in groupe_info: rows before groupe_handle1 unchanged, then
                ' one zero-point row per answer in the range, then the rows after groupe_handle2.
                ' groupe_info holds rows only up to 333.
                If result = (-999) Then
                    For iti = 1 To 333
                        groupe_info(iti, 1) = 0
                        groupe_info(iti, 2) = 0
                        groupe_info(iti, 3) = 0
                    Next

                    ' 配点が選択された場合
                    ' 2番目の解答欄が指定されていることが保証されている
                    ' 一旦変更部分より前をそのまま残した配列にする
                    If groupe_handle1 > 1 Then
                        For h = 1 To groupe_handle1 - 1
                            groupe_info(h, 1) = l_groupe(h, 1)
                            groupe_info(h, 2) = l_groupe(h, 2)
                            groupe_info(h, 3) = l_groupe(h, 3)
                        Next
                    End If

                    n = groupe_handle1
                    For iti = l_groupe(groupe_handle1, 1) To l_groupe(groupe_handle2, 2)
                        groupe_info(n, 1) = iti
                        groupe_info(n, 2) = iti
                        groupe_info(n, 3) = 0

                        n += 1
                        If n > 333 Then Exit For
                    Next

                    '  groupe_handleは最初であることが保証される
                    If groupe_handle2 < 333 Then

                        n1 = groupe_handle2 + 1

                        For iti = n To 333
                            groupe_info(iti, 1) = l_groupe(n1, 1)
                            groupe_info(iti, 2) = l_groupe(n1, 2)
                            groupe_info(iti, 3) = l_groupe(n1, 3)
                            n1 = n1 + 1

                            If n1 > 333 Then Exit For
                        Next
                    End If

                    ' The count grows by answers minus groups. Example: groups 3 and 4 covering
                    ' answers 5 to 9 add 5 - 2 = 3 rows, and shift_jouken moves conditions past
                    ' group 4 up by 3.
                    l_groupe_count = l_groupe_count + l_groupe(groupe_handle2, 2) - l_groupe(groupe_handle1, 1) - groupe_handle2 + groupe_handle1
                    shift_jouken(groupe_handle2, l_groupe(groupe_handle2, 2) - l_groupe(groupe_handle1, 1) - groupe_handle2 + groupe_handle1)
                    ' データーを正規化

                    For iti = 1 To 333
                        l_groupe(iti, 1) = groupe_info(iti, 1)
                        l_groupe(iti, 2) = groupe_info(iti, 2)
                        l_groupe(iti, 3) = groupe_info(iti, 3)
                    Next
51:
                    groupe_handle1 = 0
                    groupe_handle2 = 0
                    mouse_down = False
                    Call disp_groupe()

                    '*************************************************************
                Else    '重みを計算


                    ' Dialog codes 10000, 20000, 22000 and 24000 arrive without a value. The value
                    ' from TextBox2 (per field) or TextBox3 (shared) is added, so 10000 with 5
                    ' becomes 10005.
                    If result >= 10000 Then
                        If result = 10000 Then
                            result = 10000 + Val(Dialog1.TextBox2.Text)
                        End If
                        If result = 20000 Then
                            result = 20000 + Val(Dialog1.TextBox3.Text)
                        End If

                        If result = 22000 Then
                            result = 22000 + Val(Dialog1.TextBox2.Text)
                        End If

                        If result = 24000 Then
                            result = 24000 + Val(Dialog1.TextBox3.Text)
                        End If
                    End If

                    ' ここでは配点の設定をした後の処理
                    ' 配点する部分の数を求める
                    ' 移動部分の長さを求める

                    tt1 = l_groupe_count - (groupe_handle2 - groupe_handle1)
                    ' Merge: the first group takes the points and the last group's end, and the
                    ' rows after groupe_handle2 move left by tt2. Example: merging groups 2 to 4
                    ' out of 6 gives tt1 = 4 and tt2 = 2. Rows 5 and 6 become 3 and 4, and
                    ' conditions past group 4 move down by 2.
                    tt2 = groupe_handle2 - groupe_handle1
                    '  2:グループの最後 3:配点
                    l_groupe(groupe_handle1, 3) = result
                    l_groupe(groupe_handle1, 2) = l_groupe(groupe_handle2, 2)

                    ' 配列を左に移動

                    For iti = groupe_handle1 + 1 To tt1
                        l_groupe(iti, 1) = l_groupe(iti + tt2, 1)
                        l_groupe(iti, 2) = l_groupe(iti + tt2, 2)
                        l_groupe(iti, 3) = l_groupe(iti + tt2, 3)
                    Next iti
                    ' Rows past the new count are zeroed up to 333.
                    For iti = tt1 + 1 To 333
                        l_groupe(iti, 1) = 0
                        l_groupe(iti, 2) = 0
                        l_groupe(iti, 3) = 0
                    Next iti
                    shift_jouken(groupe_handle2, -tt2)

                    l_groupe_count = tt1
                    '  グループを再描画

                    Call disp_groupe()

                    groupe_handle1 = -999
                    groupe_handle2 = -999

                End If

            End If
        Else

            '  右ボタンが押された時


        End If
55:
        ' Every path that reaches label 55 recomputes the total and repaints.
        mouse_down = False

        set_sum()   ' 合計
        Me.pctSource00.Refresh()

    End Sub
    ''' <summary>
    ''' Totals the maximum score into Label6. Per-field exchange codes count once for each field
    ''' (the 10000 range times 2, the 22000 range times 3); shared codes count once. So 10005, 20006
    ''' and 22004 add 10 + 6 + 12 = 28.
    ''' </summary>
    Private Sub set_sum()


        Dim iti As Integer
        Dim n As Integer
        Dim tmp As Integer

        n = 0
        For iti = 1 To l_groupe_count
            tmp = l_groupe(iti, 3)
            If tmp >= 10000 Then
                If tmp >= 24000 Then
                    tmp = tmp - 24000
                ElseIf tmp >= 22000 Then
                    tmp = (tmp - 22000) * 3
                ElseIf tmp >= 20000 Then
                    tmp = tmp - 20000
                Else
                    tmp = (tmp - 10000) * 2
                End If
            End If
            n = n + tmp

        Next
        Label6.Text = n

    End Sub
    ''' <summary>
    ''' Moves the condition tables' group numbers above after by n, as the groups above after
    ''' move when groups are merged, split or dropped.
    ''' </summary>
    Private Sub shift_jouken(ByVal after As Integer, ByVal n As Integer)
        Dim iti As Integer
        Dim j As Integer
        For iti = 1 To l_jouken_kosu
            ' Only numbers strictly greater than after are moved. With after = 4 and n = -2, a
            ' reference to 4 stays and one to 6 becomes 4.
            If l_jouken_tuki_mondai_groupe(iti) > after Then l_jouken_tuki_mondai_groupe(iti) += n
            For j = 1 To 2
                If l_jouken_mondai_groupe(iti, j) > after Then l_jouken_mondai_groupe(iti, j) += n
            Next
        Next
    End Sub
    ''' <summary>
    ''' Draws the live selection frame over the picture box image, in control pixels, by scaling
    ''' bitmap rectangles with ph and lh. paint_flg 1 frames groupe01 through groupe02. paint_flg 2
    ''' frames the first group down to its column end. paint_flg 3 adds the second column's part in
    ''' yellow with a joining line. 4 and other values draw nothing here.
    ''' </summary>
    Private Sub pctSource00_Paint(sender As Object, e As PaintEventArgs) Handles pctSource00.Paint

        '  paint_flg = 0   描画等なし
        '  paint_flg = 1   一点化
        '  paint_flg = 2   開始点
        '  paint_flg = 3   矩形に


        If Label14.Text = "0" Then
            ' When Label14 is "0", the first Paint only resets the cursors and sets Label14 to
            ' "1".
            pctSource00.Cursor = Cursors.Default
            Me.Cursor = Cursors.Default
            Label14.Text = "1"
            Exit Sub

        End If
        Dim gr As Graphics
        Dim gr1 As Pen
        Dim moji1 As Font

        '  一点化作業でクリックされた二つのグループの解答欄


        Dim x0 As Single
        Dim x1 As Single

        Dim x2 As Single
        Dim y2 As Single
        Dim tmp As String
        Dim tmp1 As String
        Dim haiten_place1 As Groupe_rect
        Dim haiten_place2 As Groupe_rect


        Dim n As Integer
        Dim j As Integer
        Dim k As Integer
        Dim tate_maisuu As Integer
        Dim yoko_maisuu As Integer

        Dim ss1 As Integer
        Dim ss2 As Integer
        Dim w_global_mondai_kaki As Integer


        moji1 = New System.Drawing.Font("ＭＳ ゴシック", 16, FontStyle.Bold)
        Dim moji2_br1 = New System.Drawing.Pen(Color.FromArgb(255, 255, 100, 100))
        gr1 = New Pen(Color.Lime)

        w_global_mondai_kaki = Val(Form1.TextBox13.Text) - 3
        gr1.Width = 3
        moji2_br1.Width = 6
        ' A Paint raised while disp_groupe is rebuilding skips the frame.
        If flg = True Then GoTo L1
        ' 最初に白紙にされていれば移動部分は白紙に、
        ' 配点と重ると問題。
        ' 最初の重みが黄色だと、新しい重みはスルーしてpaint_flg_99は立ちっぱなし

        ' Groupe-01はマウスカーソル

        gr = e.Graphics


        ' A dropped selection leaves nothing to frame.
        If c_flg = "CCCCCC" Then
            groupe01 = 0
            groupe02 = 0
            c_flg = ""
        End If

        Dim ph As Double
        Dim lh As Double
        Dim y01 As Single
        Dim y02 As Single

        ph = pctSource00.Width / pctSource00.Image.Width
        lh = pctSource00.Height / pctSource00.Image.Height
        ' tate_maisuu here holds one cell's height in bitmap pixels, and yoko_maisuu one cell's
        ' width.
        tate_maisuu = 1.0 * (Form1.corner_y(2) - Form1.corner_y(1)) / Val(Form1.TextBox8.Text)
        yoko_maisuu = 1.0 * (Form1.corner_x(4) - Form1.corner_x(1)) / Val(Form1.TextBox9.Text)
        Select Case paint_flg

            Case 1 '一点化の場合､枠で括る
                ' 範囲指定時
                '*********配点枠のリアルタイム表示
                '  モノグループ

                yoko_maisuu = 0
                ' With yoko_maisuu set to 0 just above, the margin terms in this case add nothing.
                haiten_place1 = get_g_rect(groupe01)
                haiten_place2 = get_g_rect(groupe02)

                ' 枠の開始座標とその長さ
                y01 = Int(lh * haiten_place1.g_y0)
                x0 = Int(ph * (haiten_place1.g_x0 - yoko_maisuu)) - 0.15 * yoko_maisuu
                x1 = Int(ph * (haiten_place2.g_x1 - haiten_place1.g_x0)) + 0.15 * yoko_maisuu
                y02 = Int(lh * (haiten_place2.g_y1 - haiten_place1.g_y0))
                gr.DrawRectangle(moji2_br1, x0, y01, x1, y02)

            Case 2 '範囲の取得の場合は窓を作る


                ' 一旦保管
                j = l_groupe(groupe01, 1)
                k = l_groupe(groupe02, 1)


                ' ss1 is the last answer of the group's column, so the frame is ss1 - j + 1 cells
                ' tall. With 25 per column and j = 20, it spans 6 cells.
                ss1 = w_global_mondai_kaki + w_global_mondai_kaki * Int((j - 1) / w_global_mondai_kaki)

                haiten_place1 = get_g_rect(groupe01)

                y01 = Int(lh * haiten_place1.g_y0)
                x0 = Int(ph * haiten_place1.g_x0)
                x1 = Int(ph * (haiten_place1.g_x1 - haiten_place1.g_x0))
                y02 = Int(lh * (ss1 - j + 1) * tate_maisuu)
                gr1.Width = 4
                gr.DrawRectangle(gr1, x0, y01, x1, y02)

            Case 3 '範囲の取得の場合は窓を作る


                ' 枠取り直し
                j = l_groupe(groupe01, 1)
                k = l_groupe(groupe02, 2)
                If j > k Then
                    GoTo L1
                End If

                ss1 = w_global_mondai_kaki + w_global_mondai_kaki * Int((j - 1) / w_global_mondai_kaki)
                ' ss2 is the last answer before the column holding k. ss1 = ss2 means the end lies
                ' in the next column; otherwise no frame is drawn.
                ss2 = w_global_mondai_kaki * Int((k - 1) / w_global_mondai_kaki)

                If ss1 <> ss2 Then GoTo L1


                haiten_place1 = get_g_rect(groupe01)

                ' 枠の開始座標とその長さ
                y01 = Int(lh * haiten_place1.g_y0)
                x0 = Int(ph * haiten_place1.g_x0)
                x1 = Int(ph * (haiten_place1.g_x1 - haiten_place1.g_x0))
                y02 = Int(lh * (ss1 - j + 1) * tate_maisuu)
                gr1.Width = 4
                gr1.Color = Color.Yellow
                gr.DrawRectangle(gr1, x0, y01, x1, y02)

                x2 = x1 + x0
                y2 = y01 + y02 / 2

                ' Finds the first marked field in k's column. The second frame runs from there to
                ' k, placed by moving up k - n cells from groupe02's top.
                ss2 = ss2 + 1
                For n = ss2 To k
                    tmp = Form1.ListBox1.Items(n - 1)
                    tmp1 = "1"

                    If InStr(1, tmp, tmp1, CompareMethod.Text) > 0 Then Exit For
                Next
                If n > k Then GoTo L1
                haiten_place1 = get_g_rect(groupe02)

                ' 枠の開始座標とその長さ
                y01 = Int(lh * (haiten_place1.g_y0 + (-k + n) * tate_maisuu))
                x0 = Int(ph * haiten_place1.g_x0)
                x1 = Int(ph * (haiten_place1.g_x1 - haiten_place1.g_x0))
                y02 = Int(lh * (k - n + 1) * tate_maisuu)
                gr1.Width = 4
                gr.DrawRectangle(gr1, x0, y01, x1, y02)
                y01 = y01 + y02 / 2
                ' Joins the middle of the first frame's right edge to the middle of the second
                ' frame's left edge.
                gr.DrawLine(gr1, x0, y01, x2, y2)

            Case 4
                ' 条件付き配点
                ' おまじないとしてここに。コメント削除してはダメ
            Case Else
        End Select
        Me.Cursor = Cursors.Default
L1:
        moji1.Dispose()
        moji2_br1.Dispose()
        gr1.Dispose()
    End Sub

    ''' <summary>
    ''' Fits the panels and picture box to the current window, resets zoom to 1 and stores the new
    ''' size in pic_w and pic_h as the zoom base, then redraws.
    ''' </summary>
    Private Sub set_window()

        Panel1.Width = Form1.pctSource.Width
        Panel1.Height = Form1.pctSource.Height
        VScrollBar1.Height = Panel1.Height - HScrollBar1.Height
        HScrollBar1.Width = Panel1.Width - VScrollBar1.Width
        Panel2.Top = 60
        Panel2.Left = Panel1.Left + Panel1.Width * 1.01
        GroupBox2.Left = Panel2.Left
        ' ウインドウにフィットするように調整

        Panel2.Left = Me.Width - Panel2.Width - 30
        GroupBox1.Top = 0
        GroupBox4.Left = GroupBox1.Left
        GroupBox4.Show()

        GroupBox2.Left = Panel2.Left + 9

        Panel1.Width = Me.Width - Panel2.Width * 1.2
        Panel1.Height = Me.Height * 0.9

        sc_bar = 1
        pctSource00.Width = Panel1.Width - VScrollBar1.Width
        pctSource00.Height = Panel1.Height - HScrollBar1.Height

        pic_h = pctSource00.Height
        pic_w = pctSource00.Width


        VScrollBar1.Visible = False
        HScrollBar1.Visible = False
        VScrollBar1.Height = Panel1.Height
        HScrollBar1.Width = Panel1.Width
        HScrollBar1.Value = 0
        VScrollBar1.Value = 0
        Panel1.Top = 0
        Panel1.Left = 0

        pctSource00.Left = 5
        pctSource00.Top = 5

        Call disp_groupe()

    End Sub
    ''' <summary>
    ''' Every resize runs set_window, which also drops the zoom back to 1.
    ''' </summary>
    Private Sub Form6_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Call set_window()

    End Sub

    ''' <summary>
    ''' Cancels the edit; do_quit restores the working table and closes.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form1.Cursor = Cursors.Default
        Me.Hide()
        do_quit()

    End Sub
    ''' <summary>
    ''' Abandons the edit: restores l_groupe from groupe_org, then enables and shows Form1 and
    ''' closes. Form1's group tables are written only by End_, so they keep their values.
    ''' </summary>
    Private Sub do_quit()
        l_groupe_count = groupe_count_org
        Dim iti As Integer
        Dim j As Integer
        For iti = 1 To l_groupe_count
            For j = 1 To 3
                l_groupe(iti, j) = groupe_org(iti, j)
            Next j
        Next iti
        Form1.Enabled = True
        Close()
        Form1.TabControl1.Enabled = True
        Form1.Show()
    End Sub
    ''' <summary>
    ''' Splits every group into one row per answer, keeping the answer numbers and setting every
    ''' points code to 0. A group of answers 3 to 5 becomes three rows: 3, 4 and 5. The condition
    ''' tables are left as they are.
    ''' </summary>
    Private Sub clear_all()

        ' 採点情報をデフォルトに戻す

        Dim iti As Integer
        Dim j As Integer
        Dim next_count As Integer
        Dim flg_1(Max_groupe_count) As Integer

        For iti = 1 To Max_groupe_count
            flg_1(iti) = 0
        Next iti

        next_count = 0
        ' ここが分解するとこ
        For iti = 1 To l_groupe_count

            For j = l_groupe(iti, 1) To l_groupe(iti, 2)

                next_count = next_count + 1
                flg_1(next_count) = j
            Next

        Next
        l_groupe_count = next_count


        For iti = 1 To next_count
            l_groupe(iti, 1) = flg_1(iti)
            l_groupe(iti, 2) = flg_1(iti)
            l_groupe(iti, 3) = 0
        Next iti
        Call disp_groupe()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        '  採点情報をデフォルトに戻す
        Call clear_all()
    End Sub
    ''' <summary>
    ''' Rebuilds the table as one row per ListBox1 item, in item order. Marked items get TextBox1's
    ''' value and the rest get 0; the total is shown and the sheet redrawn. Unmarked items keep a
    ''' row here, unlike the starting table that Form_ini builds.
    ''' </summary>
    Private Sub Set_a_point_for_all()

        '  全体的に同じ点数にする場合の処理

        Dim st As String
        Dim j As Integer
        Dim tensuu As Integer
        Dim iti As Integer
        Dim tmp_sum As Integer
        tmp_sum = 0

        '  すべてに設定する場合は全ての"1"に設定する

        tensuu = Val(TextBox1.Text)
        GroupBox1.Visible = True
        j = 0

        If Form1.ListBox1.Items.Count > 0 Then
            For iti = 1 To Form1.ListBox1.Items.Count
                st = RTrim(LTrim(Form1.ListBox1.Items(iti - 1)))
                j = j + 1
                l_groupe(j, 1) = iti
                l_groupe(j, 2) = iti
                If InStr(st, "1") < 1 Then
                    l_groupe(j, 3) = 0
                Else
                    l_groupe(j, 3) = tensuu
                    tmp_sum = tmp_sum + tensuu
                End If
            Next
            l_groupe_count = j

            Label6.Text = tmp_sum
            Call disp_groupe()
        End If

        TextBox1.Text = ""
    End Sub
    Private Sub Set_a_line_for_all()


    End Sub

    ''' <summary>
    ''' set_sum recomputes the total from the rebuilt table.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Set_a_point_for_all()
        set_sum()   ' 合計
    End Sub

    ''' <summary>
    ''' Zooms in by 0.2 per click until the factor passes 1.8, scaling from the zoom-1 size. Each
    ''' scroll range is 1.3 times how far the picture overflows Panel1, and a page is a fifth of
    ''' that.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If sc_bar > 1.8 Then
            Exit Sub

        End If
        sc_bar = sc_bar + 0.2

        pctSource00.Width = pic_w * sc_bar
        pctSource00.Height = pic_h * sc_bar

        VScrollBar1.Show()
        HScrollBar1.Show()

        VScrollBar1.Maximum = Math.Abs(1.3 * (pctSource00.Height - Panel1.Height))
        HScrollBar1.Maximum = Math.Abs(1.3 * (pctSource00.Width - Panel1.Width))
        VScrollBar1.LargeChange = VScrollBar1.Maximum * 0.2
        HScrollBar1.LargeChange = HScrollBar1.Maximum * 0.2
        VScrollBar1.Left = Panel1.Width - VScrollBar1.Width
        HScrollBar1.Top = Panel1.Height - HScrollBar1.Height

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub


    ''' <summary>
    ''' Moves the picture opposite to the scroll value, so the panel shows a later part of it.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles VScrollBar1.Scroll
        pctSource00.Top = 0 - VScrollBar1.Value
    End Sub

    Private Sub HScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll
        pctSource00.Left = 0 - HScrollBar1.Value
    End Sub

    ''' <summary>
    ''' Zooms out by 0.2; below 1.1 it snaps to 1 and hides the scroll bars. Scaling Left and Top by
    ''' (sc_bar - 1) / 2 gives 0 at zoom 1, which puts the picture back at the origin.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If sc_bar < 1.1 Then
            Exit Sub
        End If

        sc_bar = sc_bar - 0.2
        If sc_bar < 1.1 Then
            sc_bar = 1
            VScrollBar1.Hide()
            HScrollBar1.Hide()
        End If
        pctSource00.Width = pic_w * sc_bar
        pctSource00.Height = pic_h * sc_bar

        pctSource00.Left = pctSource00.Left * (sc_bar - 1) / 2
        pctSource00.Top = pctSource00.Top * (sc_bar - 1) / 2

        VScrollBar1.Maximum = 1.3 * Math.Abs(pctSource00.Height - Panel1.Height)
        HScrollBar1.Maximum = 1.3 * Math.Abs(pctSource00.Width - Panel1.Width)
        VScrollBar1.LargeChange = VScrollBar1.Maximum * 0.2
        HScrollBar1.LargeChange = HScrollBar1.Maximum * 0.2
        VScrollBar1.Left = Panel1.Width - VScrollBar1.Width
        HScrollBar1.Top = Panel1.Height - HScrollBar1.Height

    End Sub

    Private Sub GroupBox3_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Matches Form1's size, then loads the data before set_window, because set_window redraws from
    ''' l_groupe.
    ''' </summary>
    Private Sub Form6_Shown(sender As Object, e As EventArgs) Handles Me.Shown


        Me.Width = Form1.Width
        Me.Height = Form1.Height


        Call Form_ini()   ' 表示データの卸し

        set_window()
        pctSource00.Refresh()

    End Sub


    ''' <summary>
    ''' Any close, including End_ and do_quit, enables Form1 again.
    ''' </summary>
    Private Sub Form6_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Form1.Enabled = True

    End Sub
End Class
