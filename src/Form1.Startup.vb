' Runs the main form's one-time startup. It refuses a second running instance, resets controls,
' prepares working folders under the user's application-data folder and under the current drive,
' then checks a license key stored in a log file. The result, kept in passformdispflg, decides
' whether the license link and label stay visible. Startup ends by making sure a results folder
' exists and, unless Form3's CheckBox2 is ticked, opening Form3 while this form is disabled.
' Form1_Load runs before Form1_Shown, so version_text is ready when it is copied into Form5. The
' shared helpers at the end encrypt and decrypt strings with Rijndael, deriving both the key and
' the IV from a password.
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports System.IO.Compression
Imports System.Security
Imports System.Security.Cryptography

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private pctsource_visible As Boolean
    Public cmbo_path2 As Boolean
    Private panel_close As Boolean
    Private const_borderflg As Boolean
    Private all_count As Integer
    ''' <summary>
    ''' True only when a license key has passed chk_pass during startup; it decides whether Label21
    ''' and LinkLabel2 are shown.
    ''' </summary>
    Private passformdispflg As Boolean
    ''' <summary>
    ''' Drive prefix of the current directory, such as "C:" from "C:\work", under which the
    ''' markuninfo log folder is kept.
    ''' </summary>
    Private def_drv As String
    ''' <summary>
    ''' Parent folder of the path shown in Form3.Label1; it keeps its previous value if that path
    ''' cannot be parsed.
    ''' </summary>
    Public inst_drv As String

    ''' <summary>
    ''' Dialog filter and file name as they were at startup, so later code can restore dlgOpen to
    ''' them.
    ''' </summary>
    Dim org_f_0 As String
    Dim org_f_1 As String
    ''' <summary>
    ''' Holds the full path of markunlog.txt on def_drv, not just a folder.
    ''' </summary>
    Private prg_data_folder As String
    Private markuninfopathcreate As Boolean
    Dim doc_folder As String
    Private naming_pass As Boolean
    Private version_text As String
    ''' <summary>
    ''' True only while Form1_Shown is running; it is cleared as the last step.
    ''' </summary>
    Public st_flg As Boolean


    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim prg_data_drv As String
        Dim msg As DialogResult
        Dim datalist(90) As String ''日本漢字存在チェックリスト
        Dim datalist2(10) As String ''漢字存在チェックリスト
        Dim repname As String = ""
        Dim line_cnt As Integer
        Dim key_num As Integer




        doc_folder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)

        ' GetProcessesByName includes this process, so an upper bound above 0 means at least two
        ' processes share this name, and the new one ends at once.
        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            ' すでに起動していると判断する 
            MsgBox("このプログラムの二重起動はできません。", MsgBoxStyle.OkOnly, "Evvonix Ver4.7 二重起動")
            End
        End If
        CheckBox4.Checked = True
        cmbo_path = False
        cmbo_path2 = False

        Me.pctsource_visible = True
        naming_pass = False
        Me.ComboBox2.SelectedIndex = 0
        Me.ComboBox1.SelectedIndex = 0
        Me.RadioButton12.Checked = True
        Me.RadioButton17.Checked = True
        Me.TextBox10.TextAlign = HorizontalAlignment.Right
        If Directory.Exists(doc_folder & "\markuninfo") = False Then
            Directory.CreateDirectory(doc_folder & "\markuninfo")
        End If

        If File.Exists(doc_folder & "\markuninfo\markuninfo.txt") Then

        Else
            markuninfo_file_set()
        End If

        ''ワークスペースフォルダ
        out_folder = doc_folder & "\markuninfo\workspace"
        If Not Directory.Exists(out_folder) Then
            Directory.CreateDirectory(out_folder)
        End If
        ' Any files left in the workspace from an earlier run are removed; the result of
        ' DeleteFolder is ignored.
        If System.IO.Directory.EnumerateFileSystemEntries(out_folder).Any Then
            If DeleteFolder(out_folder) = False Then
            End If
        End If

        def_drv = CurDir()
        If def_drv.Length >= 2 Then
            def_drv = def_drv.Substring(0, 2)
        End If

        'データフォルダ設定
        If Directory.Exists(def_drv & "\markuninfo") = False Then
            Directory.CreateDirectory(def_drv & "\markuninfo")
        End If

        If File.Exists(def_drv & "\markuninfo\markunlog.txt") Then

        Else
            Set_infofile("未認証")
        End If
        prg_data_folder = def_drv & "\markuninfo\markunlog.txt"

        st_flg = True
        ' Sizes the license dialog to Label4's far edge plus 20% of its size: Left 10 and Width
        ' 300 give 10 + 360 = 370.
        Dialog4.Width = CInt(Dialog4.Label4.Left + Dialog4.Label4.Width * 1.2)
        Dialog4.Height = CInt(Dialog4.Label4.Top + Dialog4.Label4.Height * 1.2)


        Dim fn As String = ""
        Dim fn2 As String = ""
        Dim fn3 As String = ""
        all_count = 1

        Form5.DataGridView1.ReadOnly = True
        Form5.DataGridView2.ReadOnly = True

        Form5.Label2.Text = version_text
        err_log_flg = False
        flg = False
        repname = ""
        panel_close = False
        kinji_flg = False
        const_borderflg = False
        markuninfopathcreate = False
        repname = "下記のそれぞれのリンクテキストをクリックして作業を進めてください"

        Label15.Text = repname

        org_f_0 = Me.dlgOpen.Filter
        org_f_1 = Me.dlgOpen.FileName

        Set_ini()
        passformdispflg = False

        ' If Form3.Label1 does not hold a usable path, GetParent raises an error, Resume skips to
        ' ii, and inst_drv is left unchanged.
        On Error GoTo jj
        fn3 = Form3.Label1.Text

        inst_drv = IO.Directory.GetParent(fn3).ToString
        GoTo ii
jj:

        Resume ii
ii:

        ' Turns the error handler off again, so later errors in this method are raised normally.
        On Error GoTo 0
        FileClose(1)
        folder_set()

        prg_data_drv = prg_data_folder


        ' Dir returns the bare file name only when the log file exists, so the license check is
        ' skipped when it is missing.
        If Dir(prg_data_drv) = "markunlog.txt" Then
            Dim objReader = New StreamReader(prg_data_drv, System.Text.Encoding.Default)
            Dim sline As String
            ' Only the eighth line is kept; it holds the license entry that is checked next.
            For line_cnt = 1 To 8
                sline = objReader.ReadLine()
                repname = sline
            Next
            objReader.Close()

            ' A stored key entry is exactly 12 characters long, so anything else, or the
            ' not-yet-licensed marker, sends the user to the license dialog.
            If repname = "[認証番号]未認証" Or Len(repname) <> 12 Then
                passformdispflg = False
                msg = Dialog4.ShowDialog()
                If msg = DialogResult.OK Then
                    If chk_pass(RTrim(LTrim(Dialog4.TextBox1.Text))) Then
                        passformdispflg = True
                        Set_infofile(Dialog4.TextBox1.Text)
                    End If
                Else
                    ' When the dialog is not confirmed, the last six characters of the stored
                    ' entry are tried as the key.
                    key_num = Val(repname.Substring(Len(repname) - 6, 6))
                    repname = repname.Substring(Len(repname) - 6, 6)
                    LinkLabel2.Hide()
                    Label21.Hide()
                    If chk_pass(repname) Then
                        LinkLabel2.Hide()
                        Label21.Hide()
                        passformdispflg = True
                        ' For a valid stored key, the dialog is turned into a read-only display of
                        ' that key, with no cancel button.
                        Dialog4.Cancel_Button.Hide()
                        Dialog4.Text = "Evvonix V4.7 ライセンスキー"
                        Dialog4.Label2.Hide()
                        Dialog4.Label3.Text = "お買い上げありがとうございました。" & vbCrLf & "ライセンスキーは下記のとおりです。"
                        Dialog4.TextBox1.PasswordChar = ""
                        Dialog4.TextBox1.Text = repname
                        Dialog4.TextBox1.ReadOnly = True
                    Else
                        passformdispflg = False
                        If msg = DialogResult.OK Then
                            passformdispflg = True
                            Set_infofile(Dialog4.TextBox1.Text)
                        End If
                    End If
                End If
            Else
                ' The entry is a six-character label followed by a six-digit key, so
                ' "[認証番号]123456" yields "123456".
                Dim key_str As String = repname.Substring(6, 6)
                TextBox14.Text = key_str
                If chk_pass(key_str) Then
                    passformdispflg = True
                    Label21.Hide()
                    LinkLabel2.Hide()
                    Set_infofile(key_str)
                Else
                    Set_infofile("未認証")
                End If
            End If

        Else


        End If

        If passformdispflg = False Then
            Label21.Visible = True
            LinkLabel2.Visible = True
        Else
            Label21.Visible = False
            LinkLabel2.Visible = False
        End If

        fn = RTrim(LTrim(Form3.TextBox2.Text))
        ' Only the drive part of the save path is checked; if that drive is missing, the default
        ' results folder under doc_folder is used.
        fn2 = Strings.Left(fn, 2)

        If Directory.Exists(fn2) = False Then
            fn = "未設定"
        End If
        If fn = "未設定" Then
            Form3.TextBox2.Text = doc_folder & "\markunresults"
            If Directory.Exists(Form3.TextBox2.Text) Then
            Else
                Directory.CreateDirectory(Form3.TextBox2.Text)
            End If
            MessageBox.Show(doc_folder & "を保存場所に設定しました。")
            fn = doc_folder
        End If
        If Form3.CheckBox2.Checked = False Then

            make_saving_folder()
            Me.Enabled = False
            ' Puts Form3's top-left corner at the centre of this form; this form stays disabled
            ' while Form3 is open.
            Form3.Top = CInt(Me.Top + Me.Height / 2)
            Form3.Left = CInt(Me.Left + Me.Width / 2)
            Form3.Show()

        Else
            make_saving_folder()

        End If


        repname = RTrim(LTrim(Form3.TextBox2.Text))
        st_flg = False
    End Sub


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Keeps the title from "Ver" onward, trimmed, so a title of "Tool Ver1.0" gives "Ver1.0".
        version_text = Trim(Mid(Me.Text, InStr(Me.Text, "Ver")))
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click, 保存設定OToolStripMenuItem.Click
        ' Opens the save-location settings the same way startup does, disabling this form first.
        Me.Enabled = False
        Form3.Top = CInt(Me.Top + Me.Height / 2)
        Form3.Left = CInt(Me.Left + Me.Width / 2)
        Form3.Show()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        pass_ope()
    End Sub

    Private Sub ライセンスキーについてLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ライセンスキーについてLToolStripMenuItem.Click, ライセンスキーについてLToolStripMenuItem3.Click
        GroupBox14.Visible = True
    End Sub

    Private Sub Version_Click(sender As Object, e As EventArgs) Handles マーくんVer44についてAToolStripMenuItem2.Click
        MsgBox(version_text & vbCrLf & Label17.Text)
    End Sub

    Private Sub Button10_MouseMove(sender As Object, e As MouseEventArgs) Handles Button10.MouseMove
        Button10.Cursor = Cursors.Default
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Toggles TextBox14 between masked and plain display of the license key; the button
        ' caption records the current state.
        If Button6.Text = "表示" Then
            TextBox14.PasswordChar = ""
            Button6.Text = "非表示"
        Else
            TextBox14.PasswordChar = "*"
            Button6.Text = "表示"
        End If
    End Sub
    Private Sub Button7_Click_1(sender As Object, e As EventArgs) Handles Button7.Click
        GroupBox14.Visible = False
    End Sub


    ''' <summary>
    ''' Returns True only for a folder that exists and has no files or subfolders; it returns False
    ''' for a missing folder or when listing fails.
    ''' </summary>
    Public Shared Function IsEmptyDirectory(dir As String) As Boolean
        'フォルダが存在しない場合
        If System.IO.Directory.Exists(dir) = False Then
            'Falseを返す

            Return False

        End If
        Try

            'フォルダ内にあるすべてのファイルおよびサブフォルダのパスを取得する
            Dim fileSystemEntries As String()
            fileSystemEntries = System.IO.Directory.GetFileSystemEntries(dir)

            'フォルダ内のファイルの数が0ならtrue、1以上ならfalseを返す
            Return fileSystemEntries.Length = 0
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Shared Function EncryptString(sourceString As String,
        password As String) As String

        'RijndaelManagedオブジェクトを作成

        Dim rijndael As New RijndaelManaged()

        'パスワードから共有キーと初期化ベクタを作成
        Dim key() As Byte
        Dim iv() As Byte

        ' The key and IV come only from the password, so DecryptString can rebuild them from the
        ' same password.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)

        rijndael.Key = key
        rijndael.IV = iv

        Dim strBytes As Byte()

        strBytes = System.Text.Encoding.UTF8.GetBytes(sourceString)

        'データを暗号化するためのICryptoTransformの作成

        Dim encryptor = rijndael.CreateEncryptor()
        Dim encBytes As Byte()
        ' With RijndaelManaged's default CBC mode and PKCS7 padding, 3 bytes of input become one
        ' 16-byte block, which encodes to 24 Base64 characters.
        encBytes = encryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
        encryptor.Dispose()

        '暗号化されたデータを文字列に変換して返す

        Return System.Convert.ToBase64String(encBytes)

    End Function

    Public Shared Function DecryptString(sourceString As String,
        password As String) As String

        '文字列をバイト型配列に変換する
        Dim encryptedData() As Byte
        ' Text that is not valid Base64 fails here, before the error handler is set, so the
        ' exception goes to the caller.
        encryptedData = System.Convert.FromBase64String(sourceString)

        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()

        'パスワードから共有キーと初期化ベクタを作成
        Dim key() As Byte
        Dim iv() As Byte

        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)

        rijndael.Key = key
        rijndael.IV = iv

        'データを復号化するためのICryptoTransformの作成

        Dim decryptor = rijndael.CreateDecryptor()

        Dim decBytes As Byte()
        ' A padding failure during decryption, as from a wrong password, jumps to pass_err and
        ' returns "Error!!" in place of the text.
        On Error GoTo pass_err

        decBytes = decryptor.TransformFinalBlock(encryptedData, 0, encryptedData.Length)

        decryptor.Dispose()

        Return System.Text.Encoding.UTF8.GetString(decBytes)

pass_err:

        Return "Error!!"

    End Function

    Private Shared Sub GenerateKeyFromPassword(password As String,
        keySize As Integer, ByRef key() As Byte, blockSize As Integer,
        ByRef iv() As Byte)

        Dim salt As Byte()

        ' Rfc2898DeriveBytes needs a salt of at least 8 bytes; a fixed salt makes the same
        ' password always give the same key and IV.
        salt = System.Text.Encoding.UTF8.GetBytes("saltは必ず8バイト以上")

        Dim deriveBytes = New Rfc2898DeriveBytes(password, salt)
        ' Must be set before GetBytes is called, since it changes every byte produced.
        deriveBytes.IterationCount = 1013

        ' The key and the IV are taken one after the other from the same derived stream, so this
        ' order must match in both directions: 32 key bytes for the default 256-bit key, then 16
        ' IV bytes for the 128-bit block.
        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)

    End Sub


End Class
