Imports System.IO

''' <summary>Picking and dropping the files.</summary>
Public Class FileTests
    <Fact>
    Sub PicksTheSourceAndANewDestination()
        App.Fresh()
        File.WriteAllText("in.txt", "")
        Dim source As String = Path.GetFullPath("in.txt")
        Dim destination As String = Path.GetFullPath("new.txt")
        App.Run(Sub(main)
                    ' Run types the two replies, in order, into the file dialogs opened by these
                    ' clicks: the open dialog takes source and the save dialog takes destination.
                    main.SrcButton.PerformClick()
                    main.DesButton.PerformClick()
                    Assert.Equal(source, main.SrcTextBox.Text)
                    ' Both boxes get full paths, and the destination file did not have to exist
                    ' yet.
                    Assert.Equal(destination, main.DesTextBox.Text)
                End Sub, source, destination)
    End Sub

    <Fact>
    Sub TakesADroppedFileFromAnotherFolder()
        App.Fresh()
        App.MakeDictionary("できる/出来る")
        ' The dropped file lies in a subfolder, so conversion must use the full dropped path.
        Dim dropped As String = Path.Combine(Directory.CreateDirectory("elsewhere").FullName, "in.txt")
        File.WriteAllText(dropped, "できる", App.Sjis)
        App.Run(Sub(main)
                    Assert.True(main.SrcTextBox.AllowDrop)
                    ' The effect starts as None, so a Copy after OnDragEnter can only have been
                    ' set by the handler.
                    Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {dropped}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                    App.Raise(main.SrcTextBox, "OnDragEnter", drop)
                    Assert.Equal(DragDropEffects.Copy, drop.Effect)
                    App.Raise(main.SrcTextBox, "OnDragDrop", drop)
                    main.DesTextBox.Text = "des.txt"
                    ' The converted file is checked after Run, together with Messages.
                    main.StartButton.PerformClick()

                    ' Data that holds only text, with the effect starting as Copy, must be refused
                    ' and set to None.
                    Dim text As New DragEventArgs(New DataObject("text"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                    App.Raise(main.SrcTextBox, "OnDragEnter", text)
                    Assert.Equal(DragDropEffects.None, text.Effect)
                End Sub)
        Assert.Empty(App.Messages)
        Assert.Equal("出来る" & Environment.NewLine, File.ReadAllText("des.txt", App.Sjis))
    End Sub
End Class
