Imports System.IO

''' <summary>The start and the remembered paths.</summary>
Public Class StartTests
    <Fact>
    Sub StartsUnregisteredWithTheShippedDictionary()
        App.Fresh()
        ' The dictionary shipped beside the test assembly is copied in, so startup raises no
        ' missing-dictionary message.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StrengthReplace.dic"), "StrengthReplace.dic")
        App.Run(Sub(main)
                    Assert.Same(main, StrengthReplace.My.MyProject.Application.ApplicationContext.MainForm)
                    Assert.True(main.Visible)
                    Assert.True(main.RegistButton.Visible)
                    ' Without the registry marker, registering is offered and the user dictionary
                    ' setup stays disabled.
                    Assert.False(main.SetupButton.Enabled)
                    Assert.Equal("下さい" & Environment.NewLine, App.Convert(main, "ください"))
                End Sub)
        Assert.Empty(App.Messages)
    End Sub

    <Fact>
    Sub RemembersThePathsAfterClosing()
        App.Fresh()
        App.Run(Sub(main)
                    ' The paths are only stored and need not exist.
                    main.SrcTextBox.Text = "C:\in.txt"
                    main.DesTextBox.Text = "/tmp/out.txt"
                End Sub)
        ' Reload makes the second run read the saved settings, so the values must have been saved
        ' when the first run closed.
        StrengthReplace.My.Settings.Reload()
        App.Run(Sub(main)
                    Assert.Equal("C:\in.txt", main.SrcTextBox.Text)
                    Assert.Equal("/tmp/out.txt", main.DesTextBox.Text)
                End Sub)
    End Sub
End Class
