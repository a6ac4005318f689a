' Resets the form's working state and saves its option controls to a line-based settings text file
' under the application-data folder, then reads them back. Set_ini clears the tables, counters and
' flags and assigns doc_folder, which folder_set and both settings routines then use to build the
' file path. folder_set writes a settings file from the current controls when none exists and then
' reads it. The writer and the reader share file number 1 and must keep the same field order,
' because the reader takes each value by position alone. Other helpers store an entered key in a
' log file, build a timestamped result path, and empty or prune result folders.
Imports System.IO

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button

    ''' <summary>
    ''' Puts the form back into its start state; the table-size fields are read from TextBox8 and
    ''' TextBox9, so those boxes must already hold their values when this runs.
    ''' </summary>
    Public Sub Set_ini()
        doc_folder = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The workspace folder sits under the per-user application-data path and is created here
        ' on first use.
        out_folder = doc_folder & "\markuninfo\workspace"
        If System.IO.Directory.Exists(out_folder) = False Then
            IO.Directory.CreateDirectory(out_folder)
        End If

        '条件数のイニシャライズ(問題作成処理条件数)
        jouken_kosu = 0
        ' The condition tables are used from index 1 to 20; index 0 is left untouched.
        For k As Integer = 1 To 20
            jouken_mondai_groupe(k, 1) = 0
            jouken_mondai_groupe(k, 2) = 0
            jouken_tuki_mondai_groupe(k) = 0

        Next


        kinji_flg = False
        grid_flg = False
        pctsource_size = 0
        ListBox1.Items.Clear()
        '表示色関係
        color_h = 0         'color_h
        color_s = 0         'color_s
        color_v = 0         'color_v
        col_r = 0         'col_r
        col_g = 0         'col_g
        col_b = 0

        '色選択フォームからの出力　SET=TRUE
        t_f_flg = True

        'フォーム上部についているタイトル
        tit = Me.Text

        kekka_su = 0
        groupe_cng = False
        '自動設定可能
        auto_black_ok = True

        '自動モードでの自動黒色判定の黒いとみなす編差
        def_black = Int(178.5)

        hyou_yoko_su = Val(TextBox9.Text)    '表の横の罫線数
        hyou_tate_su = Val(TextBox8.Text)    '表の縦の罫線数

        haiten_ok = False
        fnam = ""   '開こうとするデータファイル名
        ' This loop starts at 0 and the group loop below starts at 1, so b_or_w also clears the
        ' slot for index 0.
        For k As Integer = 0 To Max_groupe_count
            b_or_w(k, 1) = -1
        Next

        ' Every group starts out mapped to itself with a zero in column 3; for example, group 5
        ' gets new value 5 and old value 5.
        For k As Integer = 1 To Max_groupe_count
            groupe(k, 1) = CShort(k)      'あたらしい値はk
            groupe(k, 2) = CShort(k)     '古い値はk
            groupe(k, 3) = 0
        Next
        ListBox1.Items.Clear()

        groupe_count = 0    '穴の数(一時計算用)

        For k As Integer = 1 To 75
            border_x(k, 1) = 0  'x座標
            border_x(k, 2) = 0  'y座標
        Next
        border_count = 0    'マスの数

        haiten_ok = False

        b_flg = False
        seikaifilenam = ""

        'openに設定してある種類を記録しておく
        org_f_0 = dlgOpen.Filter   '条件
        org_f_1 = dlgOpen.FileName   '対象ファイル


        pctSource.Top = 0

        disp_seikai_set(False)
        read_end = False

        flg = False
        draw_lbl_flg = False
        def_drv = CurDir()

        LinkLabel15.Enabled = False

    End Sub

    ''' <summary>
    ''' Writes the entered key into a log text file in a folder at the root of the current drive and
    ''' keeps the key in pass__.
    ''' </summary>
    Private Sub Set_infofile(ByVal pass As String)
        Dim wdir As String
        Dim wpathfilenameEvvonixLog As String
        Dim Wstr As String

        'ドライブ設定のみ
        wdir = CurDir()
        ' Only the drive letter and colon are kept. For example, "C:\Work\Sub" becomes "C:", then
        ' "C:\", and the file path becomes "C:\markuninfo\markunlog.txt".
        If wdir.Length >= 2 Then
            wdir = wdir.Substring(0, 2)
        End If
        'すでに他でオープンされている可能性もある
        FileClose(1)

        '製品リリース時の処理(上書き可能な処理を行う）

        '条件確認
        'ドライブ名の後ろの文字が "\"　でない場合
        wpathfilenameEvvonixLog = wdir
        If wpathfilenameEvvonixLog.Substring(Len(wpathfilenameEvvonixLog) - 1, 1) = "\" Then
        Else
            wpathfilenameEvvonixLog = wpathfilenameEvvonixLog + "\"
        End If

        'フォルダー（ディレクトリー)の存在確認
        '存在しない場合は作成指示
        If Directory.Exists(wpathfilenameEvvonixLog + "markuninfo") = False Then
            Directory.CreateDirectory(wpathfilenameEvvonixLog + "markuninfo")
        End If

        '作成するファイル名の設定
        wpathfilenameEvvonixLog = wpathfilenameEvvonixLog + "markuninfo\markunlog.txt"

        'すでにファイルがあれば削除する
        Wstr = Dir(wpathfilenameEvvonixLog, vbNormal)
        ' Dir returns the bare file name only when the file exists, so a match means an old log is
        ' present; it is removed before a new one is written.
        If Wstr = "markunlog.txt" Then
            Kill(wpathfilenameEvvonixLog)
        End If

        'ファイルオープン
        FileOpen(1, wpathfilenameEvvonixLog, OpenMode.Output)
        PrintLine(1, "★★★ご注意★★★　　     Copy Right 2021.3.02  サンプル工房")
        PrintLine(1, "-------------------------------------------------------------------")
        PrintLine(1, "　このファイルおよびこのファイルがあるフォルダーを削除・移動・変更しないでください。")
        PrintLine(1, "　(現在の設定は「読み出し専用」のはずです。)")
        PrintLine(1, "　削除・移動または変更などを行った場合は、次回「マーくん」起動時に認証キー(ライセンス")
        PrintLine(1, "　の入力が再度必要となります。")
        PrintLine(1, "-------------------------------------------------------------------")
        ' The key is the only variable content in the file; every other line is fixed notice text.
        PrintLine(1, "[認証番号]" + pass)
        PrintLine(1, "-------------------------------------------------------------------")
        FileClose(1)
        pass__ = pass
    End Sub

    ''' <summary>
    ''' The key is written only through the first branch, which sets passformdispflg after OK. After
    ''' that, the dialog still appears, but its result is ignored.
    ''' </summary>
    Private Sub pass_ope()


        If passformdispflg = False Then

            passformdispflg = False
            Select Case Dialog4.ShowDialog()
                Case System.Windows.Forms.DialogResult.OK
                    passformdispflg = True
                    Set_infofile(Dialog4.TextBox1.Text)
                Case System.Windows.Forms.DialogResult.Cancel

            End Select
        Else
            Select Case Dialog4.ShowDialog()
                Case System.Windows.Forms.DialogResult.OK

                Case System.Windows.Forms.DialogResult.Cancel

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Lists every subfolder under the Documents result folder, at any depth, and deletes the ones
    ''' that hold no files or folders.
    ''' </summary>
    Private Sub del_result_dir()
        Dim st As String
        Dim i As Integer
        Dim n As Integer
        Dim s As String

        s = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If s.Substring(Len(s) - 1, 1) <> "\" Then s = s + "\"
        s = s + "markunresult"
        Dim list() As String = Directory.GetDirectories(s, "*.*", SearchOption.AllDirectories)
        ListBox4.Items.AddRange(list)

        If ListBox4.Items.Count = 0 Then Exit Sub
        For i = 0 To ListBox4.Items.Count - 1
            st = ListBox4.Items.Item(i)
            n = Directory.GetFileSystemEntries(st).Length
            ' The delete is non-recursive, and it runs only when the entry count is zero.
            If n = 0 Then Directory.Delete(st, False)
        Next i


    End Sub

    ''' <summary>
    ''' Returns 1 when the folder exists and 0 when it does not.
    ''' </summary>
    Private Function dir_exit_(ByVal dir_nam As String) As Integer

        If System.IO.Directory.Exists(dir_nam) = True Then
            Return 1
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Writes every setting as its own line, in the order markuninfo_file_read expects. Check boxes
    ''' and radio buttons are written as "1" or "0", and text boxes are written as their raw text.
    ''' </summary>
    Private Sub markuninfo_file_set()
        Dim s As String
        Dim n As Integer

        On Error GoTo err

        'markuninfoファイルの準備
        markunifofile_name = doc_folder + "\markuninfo\markuninfo.txt"
        FileClose(1)
        FileOpen(1, markunifofile_name, OpenMode.Output)
        Print(1, Form3.TextBox2.Text)   'イメージファイル保存場所
        Print(1, vbCrLf)            '改行
        ' The "()" line follows the image folder path; the reader reads it and throws it away.
        Print(1, "()")              '切断するための記号
        Print(1, vbCrLf)            '改行

        n = Form3.ComboBox3.SelectedIndex
        ' Str puts a leading space before non-negative numbers, so it is trimmed; an index of 2
        ' becomes " 2" and then "2".
        s = RTrim(LTrim(Str(n)))  '回答入力速度選択
        Print(1, s)
        Print(1, vbCrLf)            '改行
        If Form3.CheckBox2.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '空白保留処理
        Print(1, vbCrLf)            '改行
        If RadioButton1.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '問題作成速度選択 正答判定100
        Print(1, vbCrLf)            '改行
        If RadioButton2.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '問題作成速度選択 正答速度判定100

        Print(1, vbCrLf)            '改行
        If RadioButton12.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 'イメージファイル自動判定　色相差
        Print(1, vbCrLf)            '改行
        If RadioButton17.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 'Ｒ＋Ｇ＋Ｂ×2/4 又は、红+绿+蓝*2/4
        Print(1, vbCrLf)            '改行
        If RadioButton16.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                  '通常の色相比達
        Print(1, vbCrLf)            '改行

        Print(1, TextBox1.Text) 'セル幅
        Print(1, vbCrLf)            '改行

        Print(1, TextBox2.Text) 'データー開始座標
        Print(1, vbCrLf)            '改行

        Print(1, TextBox3.Text) '補正値
        Print(1, vbCrLf)            '改行

        Print(1, TextBox4.Text) '白セル幅
        Print(1, vbCrLf)            '改行

        If CheckBox1.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '用紙枚数
        Print(1, vbCrLf)            '改行
        Print(1, TextBox5.Text)     '用紙枚数　左又は、上　枚数
        Print(1, vbCrLf)            '改行
        Print(1, TextBox6.Text)     '用紙枚数　右又は、下　枚数
        Print(1, vbCrLf)            '改行
        Print(1, TextBox7.Text)     '用紙枚数　補正値
        Print(1, vbCrLf)            '改行

        If RadioButton18.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '角度補正モード
        Print(1, vbCrLf)            '改行
        If RadioButton15.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '色相差補正モード
        Print(1, vbCrLf)            '改行

        If RadioButton6.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '読み込むイメージファイル　大
        Print(1, vbCrLf)            '改行
        If RadioButton5.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '読み込むイメージファイル　小
        Print(1, vbCrLf)            '改行
        If RadioButton13.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '表罫線数確認モード　大
        Print(1, vbCrLf)            '改行
        If RadioButton14.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '表罫線数確認モード　小
        Print(1, vbCrLf)            '改行


        If RadioButton19.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '表罫線数確認の補正
        Print(1, vbCrLf)            '改行

        If RadioButton9.Checked = True Then s = "1" Else s = "0"
        Print(1, s)        '梯子線なし
        Print(1, vbCrLf)            '改行

        If RadioButton8.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '梯子線あり のあり
        Print(1, vbCrLf)            '改行

        If RadioButton7.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         '梯子線あり50%
        Print(1, vbCrLf)            '改行

        '問題作成速度のキーボード設定
        If RadioButton23.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '問題作成速度　SPEED
        Print(1, vbCrLf)            '改行
        If RadioButton21.Checked = True Then s = "1" Else s = "0"
        Print(1, s)                 '問題作成速度　ACCURACY
        Print(1, vbCrLf)            '改行

        If RadioButton11.Checked = True Then s = "1" Else s = "0"
        Print(1, s)         'グリッド表示あり
        Print(1, vbCrLf)            '改行

        ' The window size is saved near the end so the reader can restore it, within a minimum
        ' size.
        s = Str(Me.Width).Trim
        Print(1, s)         'フォームの幅
        Print(1, vbCrLf)            '改行
        s = Str(Me.Height).Trim
        Print(1, s)         'フォームの高さ
        Print(1, vbCrLf)            '改行

        If CheckBox4.Checked = True Then s = "1" Else s = 0
        Print(1, s)         '連続動作 する
        Print(1, vbCrLf)            '改行

        GoTo owari

' Any write error closes all files, reports the problem and closes the form.
err:
        FileClose()
        On Error GoTo 0
        MsgBox("インフォメーションファイルへの書き込みができませんでした。" + vbCrLf +
        "（中断します)")
        Me.Close()

owari:
        FileClose()

    End Sub

    ''' <summary>
    ''' Reads the settings back value by value, in the order markuninfo_file_set writes them, and
    ''' applies them to the controls.
    ''' </summary>
    Private Sub markuninfo_file_read()


        On Error GoTo err
        'markuninfoファイルの準備
        Dim st As String
        Dim st1 As String
        Dim n As Integer
        ' Used as a lookup that turns the stored digit into a Boolean: 0 gives False and 1 gives
        ' True. Any other number is out of range and jumps to err.
        Dim i As Boolean() = New Boolean(1) {}  '1バイトデータ

        i(1) = True
        i(0) = False

        FileClose(1)

        FileOpen(1, doc_folder + "\markuninfo\markuninfo.txt", OpenMode.Input)

        st = ""
        st1 = ""
        Input(1, st)
        st1 = RTrim(LTrim(st))  'イメージファイル保存場所
        Form3.TextBox2.Text = st1
        ' Reads the "()" separator so that the next Input gets the speed index.
        Input(1, st)     '切断するための記号

        Input(1, st)
        n = CInt(Val(st))
        Form3.ComboBox3.SelectedIndex = n '回答入力速度選択

        Input(1, st)
        n = CInt(Val(st))
        Form3.CheckBox2.Checked = i(n) '空白保留処理
        CheckBox2.Checked = i(n)

        Input(1, st)
        n = CInt(Val(st))
        RadioButton1.Checked = i(n) '問題作成速度選択 正答判定100
        Input(1, st)
        n = CInt(Val(st))
        RadioButton2.Checked = i(n) '問題作成速度選択 正答速度判定100

        Input(1, st)
        n = CInt(Val(st))
        RadioButton12.Checked = i(n)     'イメージファイル自動判定　色相差

        Input(1, st)
        n = CInt(Val(st))
        RadioButton17.Checked = i(n) 'Ｒ＋Ｇ＋Ｂ×2/4 又は、红+绿+蓝*2/4
        Input(1, st)
        n = CInt(Val(st))
        RadioButton16.Checked = i(n) '通常の色相比達

        Input(1, st)
        TextBox1.Text = st       'セル幅

        Input(1, st)
        TextBox2.Text = st       'データー開始座標

        Input(1, st)
        TextBox3.Text = st       '補正値

        Input(1, st)
        TextBox4.Text = st       '白セル幅

        Input(1, st)
        n = CInt(Val(st))

        CheckBox1.Checked = i(n)     '用紙枚数

        Input(1, st)
        TextBox5.Text = st   '用紙枚数　左又は、上　枚数
        Input(1, st)
        TextBox6.Text = st   '用紙枚数　右又は、下　枚数
        Input(1, st)
        TextBox7.Text = st        '用紙枚数　補正値


        Input(1, st)
        n = CInt(Val(st))
        RadioButton18.Checked = i(n)    '角度補正モード

        Input(1, st)
        n = CInt(Val(st))
        RadioButton15.Checked = i(n)    '色相差補正モード

        Input(1, st)
        n = CInt(Val(st))
        RadioButton6.Checked = i(n) '読み込むイメージファイル　大

        Input(1, st)
        n = CInt(Val(st))
        RadioButton5.Checked = i(n) '読み込むイメージファイル　小

        Input(1, st)
        n = CInt(Val(st))
        RadioButton13.Checked = i(n) '表罫線数確認モード　大

        Input(1, st)
        n = CInt(Val(st))
        RadioButton14.Checked = i(n)    '表罫線数確認モード　小


        Input(1, st)
        n = CInt(Val(st))
        RadioButton19.Checked = i(n)    '表罫線数確認の補正

        Input(1, st)
        n = CInt(Val(st))
        RadioButton9.Checked = i(n) '梯子線なし

        Input(1, st)
        n = CInt(Val(st))
        RadioButton8.Checked = i(n) '梯子線あり100% のあり

        Input(1, st)
        n = CInt(Val(st))
        RadioButton7.Checked = i(n) '梯子線あり50%

        '問題作成速度のキーボード設定
        Input(1, st)
        n = CInt(Val(st))
        RadioButton23.Checked = i(n) '問題作成速度　SPEED

        Input(1, st)
        n = CInt(Val(st))
        RadioButton21.Checked = i(n)    '問題作成速度　ACCURACY
        ' The paired button gets the opposite value: n = 1 sets RadioButton21 to True and
        ' RadioButton20 to i(0), which is False.
        RadioButton20.Checked = i(1 - n) '問題作成速度　ACCURACY

        Input(1, st)
        n = CInt(Val(st))

        RadioButton11.Checked = i(n)    'グリッド表示あり
        RadioButton10.Checked = i((1 - n))    'グリッド表示あり


        'フォームの幅と高さ
        Input(1, st)
        n = CInt(Val(st))
        Input(1, st)
        ' When either stored value is below the minimum, both fall back to 1000 by 600. For
        ' example, a stored width of 900 with a height of 700 becomes 1000 by 600.
        If Val(st) < 600 Or n < 1000 Then
            Me.Height = 600
            Me.Width = 1000
        Else
            Me.Height = Val(st)
            Me.Width = n

        End If
        ' The size actually applied is kept as the starting size.
        start_form_width = Me.Width
        start_form_height = Me.Height

        Input(1, st)     '連続動作 する
        ' Any non-zero value ticks the check box, not just "1".
        If Val(st) = 0 Then
            CheckBox4.Checked = False
        Else
            CheckBox4.Checked = True
        End If
        GoTo owari
' When a field is missing or bad, the file is rewritten from the controls as they are at that
' moment, including any values already applied above, and then reading stops.
err:
        FileClose()
        markuninfo_file_set()
        Resume owari

owari:
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Makes sure the settings file exists, writing one from the current controls if needed, and
    ''' then loads it.
    ''' </summary>
    Private Sub folder_set()
        'フォーム１を読み込み



        markunifofile_name = doc_folder + "\markuninfo\markuninfo.txt"
        If File.Exists(markunifofile_name) = False Then
            markuninfo_file_set()
        End If

        FileClose(1)

        On Error GoTo 0

        markuninfo_file_read()

    End Sub

    ''' <summary>
    ''' Returns "無い" when the folder does not exist, "空" when it exists with no files or subfolders,
    ''' and "空でない" otherwise. Callers compare against these exact strings.
    ''' </summary>
    Private Function evvonix_result_chk(ByVal folder_name As String) As String
        Dim s As String
        Dim n As Integer

        s = folder_name

        If Directory.Exists(s) = True Then
            n = Directory.GetDirectories(s).Length + Directory.GetFiles(s).Length
            If n = 0 Then Return "空" Else Return "空でない"
        Else
            Return "無い"
        End If
    End Function

    ''' <summary>
    ''' Makes sure the base result folder exists, then builds a path for a timestamped subfolder and
    ''' shows it in three controls. The subfolder itself is not created here.
    ''' </summary>
    Friend Sub make_saving_folder()
        '無いときは作成する
        Dim dir As String

        dir = RTrim(LTrim(Form3.TextBox2.Text))
        Dim f As Date = Date.Now
        Dim c As String
        If evvonix_result_chk(dir) = "無い" Then
            IO.Directory.CreateDirectory(dir)
        End If

        ' The subfolder name is the current date followed by the time in brackets, in the pattern
        ' yyyy-MM-dd[HHmmss]; for example, a time of 14:05:09 gives "[140509]" after the date.
        c = f.ToString("yyyy-MM-dd[HHmmss]")

        If dir.Substring(Len(dir) - 1, 1) <> "\" Then dir += "\"
        Form3.Label1.Text = dir + c
        Form3.Label6.Text = Form3.Label1.Text
        TextBox10.Text = Form3.Label1.Text
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Deletes only the files directly inside the folder; subfolders and the folder itself stay.
    ''' Any exception returns False, and files deleted before that point stay deleted.
    ''' </summary>
    Public Function DeleteFolder(ByVal astrDesFolderName As String) As Boolean
        Try
            Dim s As String() = IO.Directory.GetFiles(astrDesFolderName)
            For Each sItem As String In s
                IO.File.Delete(sItem)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
