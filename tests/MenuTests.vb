Imports solveza

<Collection("program")>
Public Class MenuTests

    <Fact>
    Public Sub Settings_saved_on_exit_read_back_to_the_same_controls()
        KeyTests.Prepare()
        ' Cancel is the answer to end_'s prompt. Because end_ calls markuninfo_file_set before
        ' MsgBox, the settings are already written, and Cancel leaves before del_result_dir and
        ' End.
        Ui.ExpectMessage(DialogResult.Cancel)
        Ui.Run(Sub()
                   Dim form3 = solveza.My.MyProject.Forms.Form3
                   F.TextBox5.Text = "57"
                   F.RadioButton14.Checked = True
                   F.CheckBox4.Checked = False
                   form3.CheckBox2.Checked = True
                   ' プログラム終了, answered Cancel: the settings are saved and the program goes on.
                   Ui.Calls("LinkLabel12_LinkClicked", F.LinkLabel12, Nothing)
                   ' Every control is switched away from its saved value, so markuninfo_file_read
                   ' must restore each of them from the file.
                   F.TextBox5.Text = "50"
                   F.RadioButton13.Checked = True
                   F.CheckBox4.Checked = True
                   form3.CheckBox2.Checked = False
                   Ui.Calls("markuninfo_file_read")
                   Assert.Equal("57", F.TextBox5.Text)
                   ' CheckBox1 is True because Prepare set it before the settings were saved.
                   Assert.Equal({True, True, False, True}, {F.CheckBox1.Checked, F.RadioButton14.Checked, F.CheckBox4.Checked, form3.CheckBox2.Checked})
               End Sub)
    End Sub

    <Fact>
    Public Sub Licence_key_of_wrong_length_is_refused_and_the_trial_stays()
        KeyTests.Prepare()
        Dim refused As New List(Of String)
        Ui.Expect(Of Dialog4)(Sub(d)
                                  ' The empty key and a five-character key must both be refused
                                  ' with the same text.
                                  For Each key In {"", "12345"}
                                      d.TextBox1.Text = key
                                      d.OK_Button.PerformClick()
                                      refused.Add(d.Label2.Text)
                                      ' Label2 is cleared after each try so the second refusal is
                                      ' shown to set the text again on its own.
                                      d.Label2.Text = ""
                                  Next
                                  ' Cancel leaves the dialog with no key accepted, after which
                                  ' Label21 must still be visible.
                                  d.Cancel_Button.PerformClick()
                              End Sub)
        Ui.Run(Sub()
                   Ui.Calls("LinkLabel2_LinkClicked", F.LinkLabel2, Nothing)
                   Assert.Equal({"入力したキーは誤りです。", "入力したキーは誤りです。"}, refused)
                   Assert.True(F.Label21.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Sheet_type_follows_from_any_of_its_three_boxes()
        KeyTests.Prepare()
        Ui.Run(Sub()
                   Dim form3 = solveza.My.MyProject.Forms.Form3
                   form3.ComboBox3.SelectedIndex = 1
                   ' Setting Form3's ComboBox3 passes the index to Form1's ComboBox2 through
                   ' Form3's handler. From there ComboBox1 and the two size boxes follow: index 1
                   ' gives 59 and 30.
                   Assert.Equal({1, 1, 59, 30}, {F.ComboBox2.SelectedIndex, F.ComboBox1.SelectedIndex, CInt(F.TextBox9.Text), CInt(F.TextBox8.Text)})
                   F.ComboBox1.SelectedIndex = 2
                   ' Changing ComboBox1 to 2 must move both other boxes to 2 and TextBox9 to 50.
                   Assert.Equal({2, 2, 50}, {F.ComboBox2.SelectedIndex, form3.ComboBox3.SelectedIndex, CInt(F.TextBox9.Text)})
                   F.ComboBox2.SelectedIndex = 0
                   ' ComboBox2 set to 0 brings ComboBox1 and ComboBox3 back to 0, with sizes 74
                   ' and 33.
                   Assert.Equal({0, 0, 74, 33}, {F.ComboBox1.SelectedIndex, form3.ComboBox3.SelectedIndex, CInt(F.TextBox9.Text), CInt(F.TextBox8.Text)})
               End Sub)
    End Sub

    <Fact>
    Public Sub Settings_panel_licence_box_and_version_open_and_close()
        KeyTests.Prepare()
        Ui.Messages.Clear()
        Ui.Run(Sub()
                   Ui.Calls("LinkLabel16_LinkClicked", F.LinkLabel16, Nothing)
                   Assert.True(F.TabControl1.Visible)
                   F.TabControl1.SelectedIndex = 1
                   ' Button4 shares Button2_Click, which hides TabControl1 whichever tab is
                   ' selected.
                   F.Button4.PerformClick()
                   Assert.False(F.TabControl1.Visible)
                   F.ライセンスキーについてLToolStripMenuItem.PerformClick()
                   Assert.True(F.GroupBox14.Visible)
                   F.Button7.PerformClick()
                   Assert.False(F.GroupBox14.Visible)
                   Ui.Calls("Version_Click", Nothing, Nothing)
                   Assert.Equal("Ver4.8" & vbCrLf & F.Label17.Text, Ui.Messages.Last())
               End Sub)
    End Sub
End Class
