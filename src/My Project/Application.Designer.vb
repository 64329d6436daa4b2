Namespace My

    ''' <summary>
    ''' Starts the program on Form1's default instance, the one that Form2 enables again through
    ''' Form1.Enabled.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.StrengthReplace.Form1
        End Sub
    End Class
End Namespace
