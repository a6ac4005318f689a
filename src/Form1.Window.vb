' Lays out the main form's controls, draws the page preview, handles program exit, and prepares
' the loaded image in pctSource by resizing it and correcting its tilt. Form1_Resize positions the
' preview panel, scroll bars, tab control and labels from the current form size. end_ saves
' progress through markuninfo_file_set before asking for confirmation, then deletes the result
' directory and ends the process. read_kaitou_data discards any loaded answer data before reading
' new data and building groups. correct_arg and shrink_image replace pctSource.Image in place and
' dispose the bitmap it held before.
Option Strict Off
Option Explicit On
Partial Friend Class Form1
	Inherits System.Windows.Forms.Form

	Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Option Strict Off lets Double results be assigned to Integer properties by rounding;
        ' e.g. ProgressBar1 Top 10, Height 20 gives Panel1.Top 10 + 24 = 34.
        Panel1.Top = ProgressBar1.Top + (ProgressBar1.Height * 1.2)
		Panel1.Left = 5
		' Leaves room on the right for TabControl1 plus a 10% margin; form width 1000 with a
		' 300-wide tab gives 1000 - 330 - 5 = 665.
		Panel1.Width = Me.Width - (TabControl1.Width * 1.1) - 5
		
		Panel1.Height = Me.Height - ProgressBar1.Top - (ProgressBar1.Height * 8)
		
		
		pctSource.Top = 0
		pctSource.Left = 0
		' The image area fills the panel except the strips kept for the two scroll bars.
		pctSource.Width = Panel1.Width - VScrollBar1.Width
		pctSource.Height = Panel1.Height - HScrollBar1.Height
		
		VScrollBar1.Top = 0
		VScrollBar1.Left = Panel1.Width - VScrollBar1.Width
		HScrollBar1.Top = Panel1.Top + Panel1.Height - HScrollBar1.Height
		
		PictureBox2.Width = pctSource.Width
		PictureBox2.Height = pctSource.Height
		
		' When the right-hand spot for the tab control would overlap PictureBox6, the tab control
		' is placed just after PictureBox6's right edge instead.
		If (Me.Width - (TabControl1.Width * 1.1) - 5) <= (PictureBox6.Left + PictureBox6.Width) Then
            TabControl1.Left = PictureBox6.Left + PictureBox6.Width
        Else
            TabControl1.Left = Me.Width - (TabControl1.Width * 1.1) - 5
        End If
		
		
		TabControl1.Height = Me.Height - 50
		
		TabControl1.Top = 0
		
		ProgressBar1.Width = pctSource.Width - 1
		ProgressBar1.Left = 5
		
		' Label21, LinkLabel2 and Label25 form one column aligned with the tab control's left
		' edge, with 10-pixel gaps.
		Label21.Top = Label21.Height
		Label21.Left = TabControl1.Left
		LinkLabel2.Top = Label21.Top + Label21.Height + 10
		LinkLabel2.Left = Label21.Left
		
		Label25.Left = Label21.Left
		Label25.Top = LinkLabel2.Top + LinkLabel2.Height + 10
		
	End Sub
	
	Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
		If PictureBox1.Visible Then
			DrawPage(e.Graphics)
		End If
	End Sub
	
	Private Sub end_()
		' Errors are ignored so that a failure while saving state or deleting results does not
		' stop the exit; on Cancel the state has already been written.
		On Error Resume Next   '※エラー時、次行へ進む
		Dim ret As Integer
		'プログラム終了
		'処理状況をini_fileに書くサブルーチン array set読み込み
		Call markuninfo_file_set()
		ret = MsgBox("プログラムを終了します。", MsgBoxStyle.OkCancel)
		If ret = MsgBoxResult.Cancel Then Exit Sub
		Call del_result_dir()
        ' PR3 only clears the handler and resumes at PR4, so the form closes in every case; End
        ' then terminates the whole process.
        On Error GoTo PR3
        GoTo PR4
PR3:
        On Error GoTo 0
        Resume PR4
PR4:
        Me.Close()
        End
	End Sub

    Private Sub LinkLabel12_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel12.LinkClicked, 終了EToolStripMenuItem.Click, 終了EToolStripMenuItem1.Click, 終了EToolStripMenuItem6.Click
        end_()
    End Sub
	
	
	Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Val returns 0 for non-numeric text, so such input becomes 14; TextBox8 is clamped to
		' 14–41 and TextBox9 to 14–81.
		If Val(TextBox8.Text) < 14 Then
			TextBox8.Text = 14
		End If
		If Val(TextBox8.Text) > 41 Then
			TextBox8.Text = 41
		End If
		
		If Val(TextBox9.Text) < 14 Then
			TextBox9.Text = 14
		End If
		If Val(TextBox9.Text) > 81 Then
			TextBox9.Text = 81
		End If
	End Sub
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		disp_seikai_set(False)
		' An empty seikaifilenam means no answer file is known yet, so open_seikai is used instead
		' of rereading.
		If seikaifilenam = "" Then
			Call open_seikai()
		Else
			Call read_seikai()
			Me.Enabled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Repaints the page on every Paint event, whether or not PictureBox1 is visible.
	''' </summary>
	Private Sub PictureBox1_Paint1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
		DrawPage(e.Graphics)
	End Sub
	
	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, Button4.Click
		TabControl1.Hide()
	End Sub

    Private Sub LinkLabel16_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel16.LinkClicked
        TabControl1.Show()
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        ' DrawPage marks the black level of TextBox6 on PictureBox1.
        PictureBox1.Refresh()
    End Sub
	
	
	Private Sub read_kaitou_data()
        Dim ret As Integer
        ' With data already loaded, a Yes answer clears groups, deletes the file named by
        ' parameter (ignoring errors) and resets settings; a No answer re-enables the form and
        ' stops.
        If read_end Then
            '既に正解を読込済　途中でよい場合
            ret = MsgBox("現在処理中の正解データを破棄し、新たなデータを読み込みます。よろしいですか。...Y/N", MsgBoxStyle.YesNo)
            If ret = MsgBoxResult.No Then
                Me.Enabled = True
                Exit Sub
            End If
            Call cler_groupe()
            If parameter <> "" Then
                'ファイル削除
                On Error Resume Next
                Kill(parameter)
                On Error GoTo 0
            End If
            Call Set_ini()
        End If

        '正解がまだ設定されていない場合
        If read_seikai_data_file() = False Then
            Exit Sub
        End If
        Call set_groupe_data()
    End Sub
	
	Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
		read_kaitou_data()
	End Sub
	'リサイズし、傾きを補正する
    Private Sub correct_arg(ByVal arg As Double, ByVal msg_flg As Boolean)
        '角度補正
        Dim ans As MsgBoxResult
        Label25.Show()
        ' Lets Label25 paint before the long rotation work blocks the UI thread.
        Application.DoEvents()
        Dim strMessage As String
        strMessage = "読み込んだ画像が1度以上傾いています。角度補正をすると誤読は少なくなります。" & vbCrLf & vbCrLf & "この作業には少し時間がかかります。よろしいですか？"
        strMessage = strMessage + vbCrLf + vbCrLf + "キャンセル　を選択すると角度の補正は行わず、作業は継続します。"
        ' A True msg_flg skips the confirmation and always corrects.
        If msg_flg = False Then
            ans = MsgBox(strMessage, MsgBoxStyle.OkCancel)
            If ans = MsgBoxResult.Cancel Then
                Label25.Hide()
                Exit Sub
            End If
        End If

        '角度を元に戻す
        Dim angles As Double = -angle
        ' The display size is saved because the box is temporarily set to the full image size so
        ' the rotation runs at full resolution.
        Dim pgt As Integer = pctSource.Width
        Dim pht As Integer = pctSource.Height
        Dim bf As System.Drawing.Bitmap
        '読み込んだ布イメージのIDを実画像として　枠もそれに合わせる
        bf = pctSource.Image
        '---------------------------------
        '実際の補正は縮小しない図で行うため、Top, Left, Width, Heightを元に戻し、実際の枠を縮小する
        '---------------------------------

        pctSource.Width = pctSource.Image.Width
        pctSource.Height = pctSource.Image.Height


        ' The new bitmap starts fully transparent; areas the rotated image does not cover stay at
        ' alpha 0.
        Dim bmp1 As Bitmap = New Bitmap(pctSource.Width, pctSource.Height)

        Dim g1 As Graphics = Graphics.FromImage(bmp1)

        Dim img As Bitmap = bf


        Dim xx, xxx, yy, yyy As Double
        '回転中心をPictureBoxの中心とする
        xx = pctSource.Width / 2
        yy = pctSource.Height / 2
        '左上、右上、左下の順に座標を求める

        xxx = xx + (-xx * Math.Cos(angles) - -yy * Math.Sin(angles))
        yyy = yy + (-xx * Math.Sin(angles) + -yy * Math.Cos(angles))
        Dim p1 As New System.Drawing.Point(xxx, yyy)

        xxx = xx + (pctSource.Width - xx) * Math.Cos(angles) - -yy * Math.Sin(angles)
        yyy = yy + (pctSource.Width - xx) * Math.Sin(angles) + -yy * Math.Cos(angles)
        Dim p2 As New System.Drawing.Point(xxx, yyy)

        xxx = (xx + -xx * Math.Cos(angles)) - (pctSource.Height - yy) * Math.Sin(angles)
        yyy = (yy + -xx * Math.Sin(angles)) + (pctSource.Height - yy) * Math.Cos(angles)
        Dim p3 As New System.Drawing.Point(xxx, yyy)


        Dim Points() As System.Drawing.Point = {p1, p2, p3}

        g1.DrawImage(img, Points)

        '-------------------------------------------------
        '角度補正
        '-------------------------------------------------
        pctSource.Image = bmp1
        '元の表示枠大きさに戻す
        pctSource.Width = pgt
        pctSource.Height = pht
        '-------------------------------------------------
        g1.Dispose()

        img.Dispose()
        bf.Dispose()

        bmp = pctSource.Image
        Dim x As Double
        Dim y As Double
        ' Replaces the transparent corners exposed by the rotation with white, one pixel at a time
        ' over the whole image.
        For x = 0 To bmp.Width - 1

            For y = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).A = 0 Then
                    bmp.SetPixel(x, y, Color.White)
                End If
            Next y
        Next x

        pctSource.Image = bmp
        Label25.Hide()
    End Sub
	
    ''' <summary>
    ''' For each "1" in dm, takes the character at the same index of ttle_ and joins the picks with
    ''' "･"; dm "0101" and ttle_ "ABCD" give "B･D", and an empty dm gives "". ttle_ must reach the
    ''' last "1" index.
    ''' </summary>
    Private Function dmcnv(ByVal dm As String, ByVal ttle_ As String) As String
        Dim i As Integer
        dmcnv = ""
        Dim getchar As String
        Dim len_r As Integer
        len_r = Len(dm) - 1
        If len_r < 0 Then Exit Function
        Dim i_kensuu As Integer
        i_kensuu = 0
        Dim kariend As String
        Dim kkk As String
        kkk = ""
        For i = 0 To len_r Step 1
            getchar = dm.Substring(i, 1)
            If getchar = "1" Then
                i_kensuu = i_kensuu + 1
                If i_kensuu > 1 Then
                    kkk = "･"
                End If

                kariend = ttle_.Substring(i, 1)
                dmcnv = dmcnv + kkk + kariend

            End If
        Next i
    End Function
	
	
    ''' <summary>
    ''' Returns 0 when RadioButton8 is unchecked and the original width otherwise; an image wider
    ''' than 2000 is scaled proportionally, so 4000×3000 becomes 2000×1500 with the same pixel
    ''' format.
    ''' </summary>
    Private Function shrink_image() As Long
        '2000ピクセル以下への自動レート設定
        If RadioButton8.Checked = False Then
            Exit Function
        End If
        '２０００ピクセル超を２０００ピクセルに
        Dim ch_pic As Long
        ch_pic = pctSource.Image.Width
        If ch_pic <= 2000 Then
            shrink_image = ch_pic
            Exit Function
        End If
        Dim b01 As Bitmap
        Dim g As Graphics
        Dim k As Double
        Dim bf As System.Drawing.Bitmap
        '読み込んだ布イメージのＩＤを実画像とする=ＡＮＧＬＥ
        bf = pctSource.Image
        k = 2000 / ch_pic
        b01 = New Bitmap(2000, CInt(k * bf.Height), bf.PixelFormat)
        g = Graphics.FromImage(b01)
        Dim dst_rect As RectangleF
        dst_rect = New RectangleF(0, 0, CType(k * bf.Width, Single), CType(k * bf.Height, Single))
        g.DrawImage(bf, dst_rect)
        g.Dispose()
        pctSource.Image = b01
        bf.Dispose()
        shrink_image = ch_pic
    End Function

    Public Shared Function CountChar(s As String, c As Char) As Integer
        ' Counts by length difference after removing every occurrence; "a,b,c" with "," gives 5 -
        ' 3 = 2.
        Return s.Length - s.Replace(c.ToString(), "").Length
    End Function

End Class
