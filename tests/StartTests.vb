''' <summary>
''' Starting the program with the licence dialog cancelled leaves the trial label and link shown
''' over a disabled main window, a settings file under the test config home, and a results folder
''' under the storage root.
''' </summary>
<Collection("program")>
Public Class StartTests

    <Fact>
    Public Sub Start_cancelling_the_licence_gives_the_trial_with_settings_and_results_folder()
        Ui.Start()
        Ui.Run(Sub()
                   Assert.Equal({True, True, False}, Ui.AtStart)
                   Dim info = Path.Combine(Home, "config", "markuninfo", "markuninfo.txt")
                   Assert.True(File.Exists(info))
                   Dim root = solveza.My.MyProject.Forms.Form3.TextBox2.Text
                   Assert.True(Directory.Exists(root))
                   Assert.StartsWith(root, solveza.My.MyProject.Forms.Form3.Label1.Text)
               End Sub)
    End Sub
End Class
