' Reads, writes and applies answer-key data for marked sheets: a .mrkn file is read field by field
' into form state and list boxes, and written back in the same field order. The key lines in
' ListBox1 are then turned into per-row position orders in b_or_w, and answer or blank sheet
' images are loaded into pctSource. The group table can be reset, fixed frame corners set, and a
' six-character code checked. Much of this works through shared fields (groupe and groupe_count,
' border_x, b_or_w, parameter, const_borderflg) and through ListBox1. read_seikai_data_file must
' refill ListBox1 before set_seikai_id runs, and set_groupe_data does nothing while parameter is
' "/////".
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks a typed code and returns True if it is accepted; despite its name, path holds the
    ''' code text, not a file path. There are two ways to accept it: a weighted digit sum compared
    ''' with two values built from lI, or a DecryptString call that succeeds with one of the first
    ''' pass_max stored strings as cipher text and the code as key.
    ''' </summary>
    Private Function chk_pass(ByVal path As String) As Boolean
        'パスワードチェック
        Dim i As Integer
        ' Only indices 1 to pass_max are filled and read; the other slots of 0..300 stay Nothing.
        Dim key(300) As String
        Dim pass_max As Integer
        pass_max = 80
        key(1) = "IeHBZEC7eVfcOLJhM/z7QiWDn/zc/WOdfG2TTSJC9LZW1YjOHvD6pAo/DOnH5Dib"
        key(2) = "pATp4mgWgyR/BsdKN/44QkwfOzHwPGmDf3DqVk42VpU="
        key(3) = "xj3LnX7vSMvrkT5bHYZYG72ac8GSGe5ZBM2EJMZ+7eTC93cCL97X1p8A2w+LaSdO"
        key(4) = "MC9V0kmNRBdcyoxLDn5MOF8Rv2mI5g++60vhQCBHPKs="
        key(5) = "haO8agQOfGISVumVj2KczJGd0K/iL6cO8OTl1Sn6VRk="
        key(6) = "0AN7xUPqnsONeeuOvVPD/AozXR/ev4QRVK5Z0Qrci1Q="
        key(7) = "SaXZkO0lS8njAcRas73nJYvi9yUVKTWV1akaQVxeDEipN5nJRnEvGBTjM7TjUWAbuKJXvogaMRVoNh/vhezNTA=="
        key(8) = "jx8CqOS8ktaU0vFVO3m0KF4MJ85acTkW+hfkv1oUc0Tijq+u7uYrCeFezjzBY4KEaucyTKjjzQGJYkR6bgDsSA=="
        key(9) = "2wDhbFVRd5Ogz709x2o5+RtZekNfho9u9ZSPO6JZ4Ik="
        key(10) = "k6kQCb53iQ1R2nR/OdLe8IWxof9WNusugFfj3V9UwGA="
        key(11) = "sQEFluxLTUz/6vGj4Yn/HeTBAp19YM4JglXfseAP0IsJ60K2XBy7SJPI5RFUKJbj"
        key(12) = "jDVfZ/rH5SkC7WR3ape0di01jSlRBTZ3tg+je4ul7PqW9ga/941A7RUA90NqclRUrx9n5VTJQGDTE+KgxTDGuA=="
        key(13) = "nEUjhLSEMTXXBVhkNWNIKEXz5E6DiOe55gHrdjIgdhC8PWe40Z2xXkG/a85O7CV/19vXtxPerHqNPevT7CcP/g=="
        key(14) = "SGlRBXhBWu0/SYN/JM4BDQSzInLx/mZfYdkhIMVtRZKIg/sKZXdMcTX0klZQ37hDHPmG9XLk5F6wWgJrpGQq/iRXB0YlP/HRCWt9UC/Pz5w="
        key(15) = "T0ieXAj/QJEANdtV9Z4jiA=="
        key(16) = "2dIqhpvpsuwqJ0err9MasUhe0tWKf1CwCd/sdT3VnsY="
        key(17) = "kIU4ADEhyEQmmK8cX8q27qUeXHUYQTWj82D0r6fDrlKO9/8HeW73ZE9hCULTFpIE"
        key(18) = "N0GIs1tqlC8UVr974qvOlZNxPtxhNg8KWft3uJZaidg="
        key(19) = "bXdWE/2UOlvD4t6jK4XP/2N68KApzbyHTaUKrytIkb4="
        key(20) = "Pd6aSHm1wzv0qQdYwBICES3CfY80t8mpFcBcS8ReMf3COJWIm6vKK1fRg/IhVFbt"
        key(21) = "CMavfd3mIpBY8cV899v/FzDpKYjOGXMQyLR6J3QznCg="
        key(22) = "KxACqVf5Bn8CQpQFA2UrKmF/7xM+HKvkZevpzY9PUR5EKfztiCnfHVtGGTVSRmlV"
        key(23) = "Nce9YuHusCdcX3O6Uc9zkn4rl1pYJdBQLkI4CE5ji/0="
        key(24) = "p8IkoZvI+6BHSM4QDK5k+U4SLiyEB9jIl4HdiOko+yU="
        key(25) = "91x8ATuov0Q8/Ppj941kuwMcBP3sJ6SU+fYJHvFblNU="
        key(26) = "uTBkLA7ugQec813GjIEZhoiqApUhfzEMa2/PLIfjM5wPiidAw0ms9Mz9Pn1m5Tv33hyMZL87WCR1JoUeevUfNA=="
        key(27) = "g7uQBgSH7OxlQN5qxwK1H4OCJSLJsmv5ldIGDy536m4rKJqV0fyuJ5AxBp3bpgZv"
        key(28) = "7PMdjsnyHYwy8c+sShJhDr15uAa4tB7/cz7UPwqtrm4="
        key(29) = "Py2GCKnE5G1g3ka2S/2MMjeUureh00QXCvaBFDvhh34="
        key(30) = "tezNdeQlJbq2kpv4ZctZnj+GBla8aCGAUEhMCW2epeNY/nDTR4Oz5cNKY3KBgiw8"
        key(31) = "SYE/aBbdCoxPsCSY6Xi+/3JADLXoHA8t0rXL591nDSWJsj+42R6sItTSs8xRI+ZL"
        key(32) = "gNaNjAjNXjLZzdEfuzhvCUxf7+LU1MS1SgUcmpXNnHivMlkNkeK+ukveBJF/LXdL"
        key(33) = "pAt5b2fZx0c7UQKqH5vyZFbMearqH/4rHBAnJpugTc0="
        key(34) = "bRrlID3kpUXEkkcje+kFnCFuYhTvEZs3/eVR4BOq0vo="
        key(35) = "FveAHTkyOEWd5+hrjzzKToadmt2B1Gge+y7/J4J/Eb/QCxho8C2MtHbg9KECA4i+"
        key(36) = "6+6ERSP4Q8bPpogiKWMRap4UI4se5Cy5GD4tLSLhWPE="
        key(37) = "q8xEAsZ+ujVeYWUlM76YY+sc4QjxqdY52zi46OgR4j815kOvFucQEP/y2+3eOtrj"
        key(38) = "Nj3ty58vFjQHOfQrXHOjIDBqZgN/+m5xczo3Rt98B1V2aN5U6G/ga4x1jZKQR8OX"
        key(39) = "99Y1gG4b5+FLF9ZzAi3rOLko6dS0uok2Lw+88pKel7UaO06pvjdpi7XH2PG/QTc3"
        key(40) = "Sv/j6AUFJJ92eoG2HN8RcMsbtwP6WI69ZbULmgSqWxp2O4r1Qdoc3jCE64cNeCfU"
        key(41) = "39nGaKrJeODHyxnglKOXgsSERY7oIA6xH5fikgu6SPkWO7P2ltIcCiKFQ+AZxoNK"
        key(42) = "8f77m5HjWO2/cF1Uukbw40hQPWz/fTKzniWl4noSwak="
        key(43) = "TlI++fcs5v6zCvsR07u3Tv2l7JIIifHDmsmhdQt/bhI="
        key(44) = "b2sDQTYh/O9CW70jRM/UGkwc1mu8LeWlek73ZS3k1M0="
        key(45) = "4cg+cJmqzpz613ms9rWQKGrOy1P+IE/FX2+RC0/2cHkIYJhGLi0JAWPEzPZcSNjY"
        key(46) = "57RSgQXGBUFgUd8lZfUKWA=="
        key(47) = "MGy2o9wbiToaG1hLPoL8H5Ywh/tM/V87LwXKLttqoJXb1Ghpp9o7ACZKpiYAP2gu"
        key(48) = "tI5PeZpsyOh3zL7JXTP/CxE8wMZ5vIeLkDDB/2mRiahPR93xTa5nmiS6u8emRwqu"
        key(49) = "cSvOdQrVtMN7o9Td/7LWBeLnRRGIwqpD+P1aAYU8EScyUuAoGstdyKl7dkRQGRrc"
        key(50) = "1nL3D5JQt6srZAwvk7IN1APEes5FbzKd5laIXjCnhQ0="
        key(51) = "LctZx/M0hFSDh+krYVmiyn6GK9OtjPMXjaipHl/4Mho="
        key(52) = "sCiBmRZz4pZ2L0tK/94DwTZjpTDOkla1a+vU8cpLQUc="
        key(53) = "LF5/HBnd3kT+5T6F9mXs99tunWG+dNGdHu/9ixl19zolhgMq4bpLgLhDFhFj23BR"
        key(54) = "zmX8yO2O1s6ORjlp/uQ77IRbr3MCW5MaNN8e6rsZQQY32qn7mlGPwmJciGX1j7pj"
        key(55) = "YIWdMuBV6fp+CSRsQnmJpoAeVVB68w9Hk0QyHZT9IwA="
        key(56) = "zPBOhq7NlLe/wJnXrhzJQFs9aBluHpgAMl4fNTMV+H8="
        key(57) = "6cyE3fPVxdenSbiAGQcuhlUF5NCeJFF0JZwSe+zZCmY="
        key(58) = "AIUPY+N/cWfmnezwh/1rDib0YEQ/K9kwoIpBxCWFaJihABKkhxQzUrFrqCu89ohV"
        key(59) = "BramsRaI0r7W6UEIx0Dv/WMbKMF5XTfIjh89sET83yY="
        key(60) = "GLIQ4QXS6j6/3VTfwhqU1qUKLKERxfhw8uZpkh+hl1c="
        key(61) = "2kZCv4Bb0/ZijvA8rYYIhA=="
        key(62) = "6xm9hFSBD2adGuZHFxVCPw=="
        key(63) = "qTSYJHgJgeTvLFstg1VWfLbnLnuVZFhv0D//cmX4R5A="
        key(64) = "gFDaGK4I1LAUn6lDNLN+N95I6lEoQVKWB/DLdjn+gKzCBUwKXejG90K7kqcDg5Db"
        key(65) = "fh4eHmJqZvKQoP5sjcDum1qWqPeXWChuC9cLIUBmzpQm/3Q4q6+U5gN1UklCW5kl"
        key(66) = "J3gfltfClk7xzX4cLCzbDgLcRJqsipJFRLFtwtxyeXsKi25ugoyt+ixNHjASdd0b"
        key(67) = "9WrvRJkl5GmFlynjXR46jvkYvh+zq6/fLn+AcOwBQ7iXVAePvLGKT7QDyOf2bt1g"
        key(68) = "22zmAchbbXUb3Eq7dcE0Z7c+0sMiENZrnY1I49PP1xu2jcBYs5CsLhPufRrSZ6Rn"
        key(69) = "fh+j343vU6HpqbBLJRAEui1xQQ7Ny/7WilmBtPCAJnuKebuFh3o96tF+QLig80j8"
        key(70) = "WH+Z5CXkPirYOxjAplBxhKE+qb4F25dyd8Ra+Qu8sLI="
        key(71) = "wsDWxi5mXwvow/4Aby3JkQhDAUjNEw4LHiRXFlmNPws="
        key(72) = "Ov8XYcgz+7jeVPoqGYUdaSUw5id+xaia19nUpWH8Hj+43DEZc2pzEYe3wGoh6qE5"
        key(73) = "+FVsFV0BZLCMWdlUEw8Qy7YrgETZKxKnBJsnFoXFDkU2uhmjuN8FFhsfk2aABUBOFWfA+Scb9MZHNepaW1o8gQ=="
        key(74) = "/SnPfLMQbKsE4T1Q3gxdY6VGhsQ8u0+fTXGo6xGwVsjlWzt+YOrCrz4mtT5fXODhDKY7InLzILlsowaVAxcsRA=="
        key(75) = "ijywiV6X/+pMwfBZ/yDk8g1vC/S1vW1Sd2Dq98z8VZk="
        key(76) = "kiStOab1v/8WHqFlJ92qgBmbmoEAmKVzWT31VGsEbA2RyAs7Wy8l7of5M+EAWs+B"
        key(77) = "tXLcQRM4Nh+N9FfYe97U7ZA78UBwKWNBa3+gKfqJK88bx9boocwtH6SkMjuj7SGY"
        key(78) = "Hdu0gvxaSe/eS+bvkE1YQ7RY/c8HCi+GGxdcKFVcAIXsmcQNVo8+qkbmz6HfkcId"
        key(79) = "EutNis0KhUHzWWYTXPVbn6C+dcDQvd7kBfKhWK729Xc="
        key(80) = "+O3LZkvNv3CXizkJINC1N5oqGpe9Z8aaaj39toKt73c="

        chk_pass = False
        Dim ret As String

        Dim sw As Integer = 0
        Dim total As Integer
        Dim s As String

        s = LTrim(RTrim(path))
        total = 0
        ' Only six-character input goes on. Any other length, including empty or all-space input
        ' after trimming, returns False before the decrypt loop, so that loop also only sees six
        ' characters. Each character is weighted by lI of its position, and Val of a non-digit
        ' gives 0, so letters add nothing to the total.
        If Len(s) = 6 Then
            For i = 1 To 6
                total = total + (lI(i) * Val(Mid$(s, i, 1)))
            Next i
        Else
            chk_pass = False
            Exit Function
        End If
        ' Either of two totals derived from lI(7) and lI(2) accepts the code without touching the
        ' stored strings.
        If (total = lI(7) + 40) Or (total = (lI(7) - 100) * lI(2)) Then
            chk_pass = True
            Exit Function
        End If
        ' Returns on the first stored string that DecryptString does not answer with "Error!!", so
        ' the order of the key entries decides which result text is shown.
        For i = 1 To pass_max
            ret = DecryptString(key(i), s)
            ' TextBox14 shows the trimmed code on every attempt.
            TextBox14.Text = s
            If ret <> "Error!!" Then
                ' The decrypted text is appended to the window title after full-width spaces only
                ' while the title is under 42 characters, so repeated successes stop growing it.
                If Len(Me.Text) < 42 Then
                    Me.Text = Me.Text & "　　　" & ret
                End If
                chk_pass = True
                Exit Function
            End If
        Next
        chk_pass = False
    End Function

    ''' <summary>
    ''' Loads the file named by parameter into pctSource, fixes the sheet frame, switches to the
    ''' non-editing layout and shows Form6 with the image and the group count. A parameter of
    ''' "/////" means no file was set; read_seikai_data_file sets that value before it opens its
    ''' dialog.
    ''' </summary>
    Private Sub set_groupe_data()
        '正解情報更新時に基本情報設定

        If parameter = "/////" Then
            Exit Sub
        End If

        ' A missing file shows a message and leaves all images and flags unchanged.
        If System.IO.File.Exists(parameter) Then
        Else
            MsgBox("正解ファイルの読み取りができません。")
            Exit Sub
        End If

        pctSource.Image = CreateImage(parameter)
        index_to_bmp()
        ' With const_borderflg set, the frame comes from the preset chosen in ComboBox1; otherwise
        ' get_angle_new(True) finds it from the image.
        If const_borderflg = True Then
            set_const_border(Me.ComboBox1.SelectedIndex)
        Else
            get_angle_new(True)
        End If

        disp_seikai_set(False)

        ' Form6's picture box takes pctSource's size before it gets the image, so the two match.
        ' DoEvents lets Form6 paint before control returns.
        Form6.pctSource00.Height = pctSource.Height
        Form6.pctSource00.Width = pctSource.Width
        Form6.Label14.Text = groupe_count
        Form6.pctSource00.Image = pctSource.Image
        Form6.Left = 0
        Form6.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds up six degree-five terms in x. Each term has five of the factors (x-1) to (x-6) and
    ''' leaves one out, so at a whole x from 1 to 6 all terms but one are zero. The / operator gives
    ''' a Double, which is converted back to Integer on each of the six assignments, so the running
    ''' sum is rounded step by step.
    ''' </summary>
    Private Function lI(ByVal x As Integer) As Integer
        lI = (x - 6) * (x - 2) * (x - 3) * (x - 4) * (x - 5) / -15
        lI = (x - 1) * (x - 6) * (x - 3) * (x - 4) * (x - 5) * 5 / 24 + lI
        lI = (x - 1) * (x - 2) * (x - 4) * (x - 6) * (x - 5) / -4 + lI
        lI = (x - 1) * (x - 2) * (x - 6) * (x - 3) * (x - 5) * 7 / 12 + lI
        lI = (x - 1) * (x - 6) * (x - 3) * (x - 4) * (x - 2) / -12 + lI
        lI = (x - 1) * (x - 2) * (x - 3) * (x - 4) * (x - 5) * 3 / 40 + lI
    End Function

    Private Sub disp_seikai_set(ByVal seikai_sakusei As Boolean)
        '正解作成中か否かで、表示や表示位置を変更する
        ' True shows the answer-editing controls and hides the rest. False does the reverse.
        Panel1.Visible = seikai_sakusei
        PictureBox5.Visible = Not seikai_sakusei
        PictureBox6.Visible = Not seikai_sakusei
        pctSource.Visible = seikai_sakusei
        ProgressBar1.Visible = seikai_sakusei
        Label17.Visible = Not seikai_sakusei
        Label15.Visible = Not seikai_sakusei
        LinkLabel15.Visible = Not seikai_sakusei
        GroupBox12.Visible = Not seikai_sakusei
        GroupBox11.Visible = Not seikai_sakusei
        LinkLabel16.Visible = Not seikai_sakusei
    End Sub


    ''' <summary>
    ''' Builds one row of b_or_w for each line of ListBox1. Each row is a reordering of 1..20 in
    ''' which the positions that hold the digit 1 come first, in left-to-right order. For example,
    ''' the line "00101" marks positions 3 and 5, and the swaps give the row 3,5,1,4,2,6,...,20. A
    ''' row with no 1 gets -1 in slot 1.
    ''' </summary>
    Private Sub set_seikai_id()
        '正解表示画面より、番号配置を採取する
        Dim j As Integer, t2_x As Integer, t_x As Integer
        Dim tmpx As Integer, tmpR As Integer, tmpL As Integer
        Dim tmpS As String
        Dim sum_id As Integer
        Dim loop_end As Boolean
        sum_id = ListBox1.Items.Count
        ' sum_id rows are filled, so b_or_w must allow that many rows of 20 columns.
        For t_x = 1 To sum_id
            ' Each row starts as 1..20 before any swaps, including the row of a "終端" line, which
            ' then ends the whole pass.
            For t2_x = 1 To 20
                b_or_w(t_x, t2_x) = t2_x
            Next
            t2_x = 1
            tmpS = ListBox1.Items(t_x - 1)
            tmpS = RTrim(LTrim(tmpS))
            If tmpS = "終端" Then
                Exit For
            Else
                ' Only the first 20 characters count.
                j = Len(tmpS)
                If j > 20 Then
                    j = 20
                End If
            End If
            loop_end = False
            For tmpR = 1 To j
                tmpL = Val(Mid$(tmpS, tmpR, 1))
                ' Swapping the value at slot t2_x with the one at slot tmpR moves tmpR into the
                ' front block. t2_x never passes tmpR, so earlier picks stay in place.
                If tmpL = 1 Then
                    loop_end = True
                    tmpx = b_or_w(t_x, t2_x)
                    b_or_w(t_x, t2_x) = tmpR
                    b_or_w(t_x, tmpR) = tmpx
                    t2_x = t2_x + 1
                End If
            Next
            If loop_end = False Then
                b_or_w(t_x, 1) = -1
            End If
        Next
        ' haiten_ok and LinkLabel15 are set on every pass, even when ListBox1 is empty.
        haiten_ok = True
        LinkLabel15.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks the user for a .mrkn file and reads it in order: ID digit count, border pairs, key
    ''' lines, groups, colour, layout index and the 20-row condition table. A file that reaches the
    ''' layout field then loads that layout's blank sheet, draws the key and calls set_seikai_id.
    ''' The function value is set to True at the start and is not changed on any path.
    ''' </summary>
    Private Function read_seikai_data_file() As Boolean
        '２：正解ファイル

        read_seikai_data_file = True

        Dim fn As String
        Dim buf As String
        Dim y1 As Integer
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer, j As Integer

        Dim w_func As String, w_init As String
        Dim ext_now As String

        ' The dialog's file name, filter and folder are saved here and put back only once the file
        ' has been read past its colour fields.
        ext_now = dlgOpen.FileName
        w_func = dlgOpen.Filter
        w_init = dlgOpen.InitialDirectory

        Const retry_count = 10000000

        dlgOpen.FileName = "*.mrkn"
        dlgOpen.Filter = "正解情報(*.mrkn)|*.mrkn"

        ' A bad folder string in Form3.TextBox2 is ignored, and the dialog keeps its folder.
        On Error Resume Next
        dlgOpen.InitialDirectory = RTrim(LTrim(Form3.TextBox2.Text))
        On Error GoTo 0

        parameter = "/////"

        dlgOpen.Title = "保存済みの配点データ(拡張子「mrkn」)を指定してください。"
        Dim fResult As DialogResult

        fResult = dlgOpen.ShowDialog()

        If fResult = Windows.Forms.DialogResult.Cancel Then
            Exit Function
        End If

        fn = dlgOpen.FileName

        Dim in_color As String

        ' From here on, any error, including one inside the drawing calls below, jumps to ERR_,
        ' which closes file 1 and shows a message.
        On Error GoTo ERR_

        FileClose(1)
        FileOpen(1, fn, OpenMode.Input)

        Input(1, buf)

        ' A first field that starts with ★, or a number outside 4..15, makes id_keta 5. Val of
        ' other text gives 0, which is also outside. Example: "3" gives 5, "8" gives 8.
        If Strings.Left(buf, 1) = "★" Then
            id_keta = 5
        Else
            id_keta = Val(buf)
            If (id_keta < 4) Or (id_keta > 15) Then
                id_keta = 5
            End If
        End If

        Input(1, border_count)

        ' A negative count or more than 11 border pairs stops the read with file 1 closed. Only
        ' id_keta and border_count have changed at that point.
        If border_count < 0 Or border_count > 11 Then
            MsgBox("ファイルに誤りがあります。続行できません。")
            FileClose(1)
            Exit Function
        End If

        For i = 1 To border_count
            For j = 1 To 2
                Input(1, border_x(i, j))
            Next
        Next

        Input(1, i)
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ' The key lines go unchanged into both list boxes; set_seikai_id later parses ListBox1.
        For j = 1 To i
            Input(1, buf)
            ListBox1.Items.Add(buf)
            ListBox2.Items.Add(buf)
        Next

        Input(1, groupe_count)

        ' Only triples whose third value is positive are kept, packed from row 1. Example: three
        ' groups with third values 2, 0 and 1 keep the first and third as rows 1 and 2, and
        ' groupe_count becomes 2. Rows past the new count keep their old values.
        j = 0
        For i = 1 To groupe_count
            Input(1, x)
            Input(1, y1)
            Input(1, y)
            If y > 0 Then
                j = j + 1
                groupe(j, 1) = x
                groupe(j, 2) = y1
                groupe(j, 3) = y
            End If
        Next

        groupe_count = j
        color_h = 0
        color_s = 0
        color_v = 0
        col_r = 0
        col_g = 0
        col_b = 0

ERR5:
        in_color = ""
        Input(1, in_color)

        ' Only after the marker "hsv" are three values read, and they go into col_r, col_g and
        ' col_b; color_h, color_s and color_v stay 0.
        If in_color = "hsv" Then
            Input(1, in_color)
            col_r = Val(in_color)
            Input(1, in_color)
            col_g = Val(in_color)
            Input(1, in_color)
            col_b = Val(in_color)
        End If

        ' A file that ends after the colour fields is closed here. The function then leaves
        ' without loading the sheet image, restoring the dialog or calling set_seikai_id, so this
        ' read does not set read_end or haiten_ok.
        If EOF(1) = True Then
            FileClose(1)
            Exit Function
        End If
        '作題表示法
        Dim tmp_border As String

        tmp_border = ""
        If EOF(1) = False Then
            ' This field is read and not used; save_seikai_data_save writes an empty string here.
            Input(1, tmp_border)
        End If

        ' The layout defaults to 0 and only values from 0 to 3 are taken, which keeps the later
        ' index into str_mksheetnam in range.
        ComboBox2.SelectedIndex = 0
        If EOF(1) = False Then
            Input(1, buf)
            If Val(buf) >= 0 And Val(buf) < 4 Then
                ComboBox2.SelectedIndex = Val(buf)
            End If
        Else
            GoTo ERR3
        End If

        ' Each EOF check jumps to ERR3, so a file that stops partway through the condition table
        ' still loads the sheet. Entries that were not read keep their earlier values.
        If EOF(1) = True Then
            GoTo ERR3
        End If
        Input(1, jouken_kosu)
        If EOF(1) = True Then
            GoTo ERR3
        End If

        For i = 1 To 20
            Input(1, jouken_tuki_mondai_groupe(i))
            If EOF(1) = True Then
                GoTo ERR3
            End If
            Input(1, jouken_mondai_groupe(i, 1))
            If EOF(1) = True Then
                GoTo ERR3
            End If
            Input(1, jouken_mondai_groupe(i, 2))
            If EOF(1) = True Then
                GoTo ERR3
            End If
        Next

ERR3:
        ' FileClose with no number closes every open file, not only file 1.
        FileClose()
        Dim str_mksheetnam() As String

        str_mksheetnam =
            {
                "\mksheet00.jpg",
                "\mksheet01.jpg",
                "\mksheet02.jpg",
                "\mksheet03.jpg"
            }

        i = 0
        Dim t_nam As Integer

        ' The layout index picks one of four sheet images in the program folder, and that path is
        ' kept in seikai_blank_filenam.
        t_nam = ComboBox2.SelectedIndex
        pctSource.Image = CreateImage(Application.StartupPath & str_mksheetnam(t_nam))
        seikai_blank_filenam = Application.StartupPath & str_mksheetnam(t_nam)
        index_to_bmp()

        Me.Enabled = True     '20150328追加

        dlgOpen.FileName = ext_now
        dlgOpen.Filter = w_func
        dlgOpen.InitialDirectory = w_init

        ' Setting const_borderflg before drawing makes later set_groupe_data calls use the preset
        ' frame.
        const_borderflg = True
        draw_seikai_img9()

        LinkLabel13.Enabled = True
        LinkLabel5.Enabled = True

        ' This runs last, after ListBox1 has been refilled from the file.
        set_seikai_id()   '20180204
        read_end = True
        Exit Function
ERR_:
        FileClose(1)
        MsgBox("ファイルが読めませんでした")
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Writes the key and points in the layout read_seikai_data_file reads back.
    ''' </summary>
    Friend Sub save_seikai_data_save(ByVal fn As String)
        Dim i As Integer

        ' Closing file 1 first lets the number be reused if an earlier read left it open.
        FileClose(1)
        FileOpen(1, fn, OpenMode.Output)
        ' WriteLine writes comma-separated fields, with strings quoted, and Input reads them back
        ' one value at a time, so several values on one line read as separate fields. Every group
        ' up to groupe_count is written, but the reader keeps only those whose third value is
        ' positive.
        WriteLine(1, id_keta)
        WriteLine(1, border_count)
        For i = 1 To border_count
            WriteLine(1, border_x(i, 1), border_x(i, 2))
        Next
        WriteLine(1, ListBox1.Items.Count)
        For i = 0 To ListBox1.Items.Count - 1
            WriteLine(1, ListBox1.Items(i))
        Next
        WriteLine(1, groupe_count)
        For i = 1 To groupe_count
            WriteLine(1, groupe(i, 1), groupe(i, 2), groupe(i, 3))
        Next
        ' The "hsv" tag is what makes the reader take the next three values as colour.
        WriteLine(1, "hsv", col_r, col_g, col_b)
        ' The field read into tmp_border.
        WriteLine(1, "")
        ' A value outside 0 to 3 reads back as layout 0.
        WriteLine(1, ComboBox2.SelectedIndex)
        WriteLine(1, jouken_kosu)
        ' All 20 condition rows are written whatever jouken_kosu holds, to match the fixed 20-row
        ' read.
        For i = 1 To 20
            WriteLine(1, jouken_tuki_mondai_groupe(i), jouken_mondai_groupe(i, 1), jouken_mondai_groupe(i, 2))
        Next
        FileClose(1)
    End Sub

    Private Sub LinkLabel13_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
        set_groupe_data()
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel5.LinkClicked, ToolStripMenuItem1.Click
        dlgSave.Filter = "正解情報(*.mrkn)|*.mrkn"
        ' Saves only when the user confirms; the .mrkn filter stays set on dlgSave afterwards.
        If dlgSave.ShowDialog() = DialogResult.OK Then save_seikai_data_save(dlgSave.FileName)
    End Sub

    ''' <summary>
    ''' Returns a Bitmap that the caller owns; the file is not held open once this returns.
    ''' </summary>
    Public Shared Function CreateImage(ByVal filename As String) As System.Drawing.Image
        Dim fs As New System.IO.FileStream(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        ' An image read from a stream needs that stream for its whole life, so a copy is
        ' returned and the file is closed.
        Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
        Dim copy As New System.Drawing.Bitmap(img)
        img.Dispose()
        fs.Close()
        Return copy
    End Function

    ''' <summary>
    ''' Saves through a FileStream, which takes the same paths as the program's other file IO.
    ''' </summary>
    Public Shared Sub SaveImage(ByVal img As System.Drawing.Image, ByVal filename As String, ByVal format As System.Drawing.Imaging.ImageFormat)
        ' FileMode.Create replaces any existing file of that name.
        Dim fs As New System.IO.FileStream(filename, System.IO.FileMode.Create)
        img.Save(fs, format)
        fs.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick an answer sheet. For pdf, tif, tiff and zip, multiimage_to_img first
    ''' turns the file into images, and the page file it picks is used. The image is loaded unless
    ''' it is already the current one, then the read flags are reset and read_seikai runs.
    ''' </summary>
    Private Sub load_seikai()

        Dim kind0 As String, sn As Integer

        dlgOpen.Filter = org_f_9
        dlgOpen.FileName = org_f_10
        dlgOpen.Multiselect = False

        Dim fResult As DialogResult
        fResult = dlgOpen.ShowDialog()

        If fResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        seikaifilenam = ""

        kind0 = dlgOpen.FileName

        Dim ext As String

        ' The extension is lowercased, so ".PDF" takes the same branch as ".pdf". A result below 1
        ' from multiimage_to_img ends the load, with seikaifilenam already cleared.
        ext = System.IO.Path.GetExtension(kind0).ToLower

        If ext = ".pdf" Then

            sn = multiimage_to_img(kind0, True, "pdf")
            If sn < 1 Then
                Exit Sub
            End If
            kind0 = multi_file_names(sn)
        ElseIf ext = ".tif" Or ext = ".tiff" Then
            sn = multiimage_to_img(kind0, True, "tif")
            If sn < 1 Then
                Exit Sub
            End If
            kind0 = multi_file_names(sn)
        ElseIf ext = ".zip" Then
            sn = multiimage_to_img(kind0, True, "zip")
            If sn < 1 Then
                Exit Sub
            End If
            kind0 = multi_file_names(sn)
        End If

        get_angle_flg = False
        draw_lbl_flg = False

        PictureBox1.Enabled = False
        ' When the chosen file is the one already in fnam, the image is not reloaded,
        ' seikaifilenam stays empty and the current pctSource image is used as it is.
        If fnam = kind0 Then
        Else
            seikaifilenam = kind0
            pctSource.Image = CreateImage(kind0)

            bmp = pctSource.Image
            index_to_bmp()
            shrink_image()
            PictureBox2.Image = pctSource.Image
            PictureBox2.Refresh()
        End If
        ' bmp is set again here so that both branches work on the image now in pctSource.
        bmp = pctSource.Image
        bmp_set_flg = True
        get_def_black()
        read_end = False
        bmp_set_flg = True
        pctSource.Refresh()

        ProgressBar1.Value = 0

        read_seikai()
    End Sub

    ''' <summary>
    ''' Empties group rows 1 to Max_groupe_count, the three listed key list boxes, pctSource and all
    ''' six picture boxes; group row 0 is not touched.
    ''' </summary>
    Private Sub all_clear()
        Dim i As Integer

        '対象画像を解放
        ' Group counts are not changed here, only the group entries.
        For i = 1 To Max_groupe_count
            groupe(i, 1) = 0
            groupe(i, 2) = 0
            groupe(i, 3) = 0
        Next
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox5.Items.Clear()

        pctSource.Image = Nothing

        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        PictureBox3.Image = Nothing
        PictureBox4.Image = Nothing
        PictureBox5.Image = Nothing
        PictureBox6.Image = Nothing
    End Sub

    ''' <summary>
    ''' Turns range groups into single-number groups with a zero third column, sets groupe_count to
    ''' 0, and clears six list boxes and seikaifilenam.
    ''' </summary>
    Private Sub cler_groupe()
        Dim i As Integer, j As Integer
        Dim k As Integer
        Dim tmp_ary(Max_groupe_count) As Integer

        For i = 0 To Max_groupe_count
            tmp_ary(i) = 0
        Next

        ' Each range groupe(i,1)..groupe(i,2) is expanded into single question numbers. For
        ' example, groups 1–3 and 5–6 give 1,2,3,5,6. More than Max_groupe_count numbers in total
        ' overrun tmp_ary.
        k = 0
        For i = 1 To groupe_count
            For j = groupe(i, 1) To groupe(i, 2)
                k = k + 1
                tmp_ary(k) = j
            Next
        Next

        ' Continuing the example, 1,2,3,5,6 become rows (1,1,0), (2,2,0), (3,3,0), (5,5,0),
        ' (6,6,0), and every later row becomes (0,0,0). groupe_count is still set to 0 even though
        ' rows are filled.
        groupe_count = 0
        For i = 1 To Max_groupe_count
            groupe(i, 1) = tmp_ary(i)
            groupe(i, 2) = tmp_ary(i)
            groupe(i, 3) = 0
        Next

        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()

        ListBox5.Items.Clear()
        ListBox6.Items.Clear()
        ListBox8.Items.Clear()
        seikaifilenam = ""
    End Sub

    ''' <summary>
    ''' Sets corner_x and corner_y for corners A to D, and the step vectors (ux,uy) and (vx,vy), for
    ''' one of four fixed layouts. Each layout is an axis-aligned rectangle: A and B share x, C and
    ''' D share x, and A and D share the smaller y. u steps only in x and v only in y. Any other
    ''' p_no, such as -1 when nothing is selected in ComboBox1, leaves all values as they were.
    ''' </summary>
    Private Sub set_const_border(ByVal p_no As Integer)

        '指定されている場合定型枠座標を設定する

        Select Case p_no
            Case 0
                'コクヨプリントスタイリッシュ自己採点方式
                'プリントスタイリッシュ A・B判">A0870-20　サイズ：182/257mm目盛数：29|91
                '         x座標  |   y座標
                'A           40.0    28.0
                'B           40.0    490.0
                'C          780.0    490.0
                'D          780.0    28.0
                corner_x(1) = 40  'A
                corner_x(2) = 40  'B
                corner_x(3) = 780  'C
                corner_x(4) = 780  'D
                corner_y(1) = 28
                corner_y(2) = 490
                corner_y(3) = 490
                corner_y(4) = 28
                ux = 10
                uy = 0
                vx = 0
                vy = 14
            Case 1  'A4
                corner_x(1) = 56  'A
                corner_x(2) = 56  'B
                corner_x(3) = 882  'C
                corner_x(4) = 882  'D
                corner_y(1) = 36
                corner_y(2) = 576
                corner_y(3) = 576
                corner_y(4) = 36
                ux = 14
                uy = 0
                vx = 0
                vy = 18
            Case 2  'B5
                corner_x(1) = 60  'A
                corner_x(2) = 60  'B
                corner_x(3) = 810  'C
                corner_x(4) = 810  'D
                corner_y(1) = 42
                corner_y(2) = 525
                corner_y(3) = 525
                corner_y(4) = 42
                ux = 15
                uy = 0
                vx = 0
                vy = 21
            Case 3  'B5
                corner_x(1) = 52
                corner_x(2) = 52
                corner_x(3) = 520
                corner_x(4) = 520
                corner_y(1) = 32
                corner_y(2) = 560
                corner_y(3) = 560
                corner_y(4) = 32
                ux = 13
                uy = 0
                vx = 0
                vy = 16
        End Select
    End Sub

End Class
