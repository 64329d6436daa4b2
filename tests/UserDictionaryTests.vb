Imports System.IO
Imports StrengthReplace

''' <summary>Registering, and keeping the user dictionary in 設定.</summary>
Public Class UserDictionaryTests
    <Fact>
    Sub AWrongKeyChangesNothing()
        App.Fresh()
        App.MakeDictionary("できる/出来る")
        ' User.dic exists, but while unregistered it is not applied, so the output stays 出来る
        ' rather than 可能.
        File.WriteAllLines("User.dic", {"出来る" & vbTab & "可能"}, App.Sjis)
        App.Run(Sub(main)
                    ' The key prompt is answered with "wrong key" by App's timer.
                    main.RegistButton.PerformClick()
                    Assert.False(main.SetupButton.Enabled)
                    Assert.True(main.RegistButton.Visible)
                    Assert.Equal("出来る" & Environment.NewLine, App.Convert(main, "できる"))
                End Sub, "wrong key")
        Assert.Empty(App.Messages)
    End Sub

    <Fact>
    Sub KeepsTheUserDictionary()
        ' The registered marker makes Form1_Load enable the setup button.
        App.Fresh(registered:=True)
        App.MakeDictionary("できる/出来る")
        File.WriteAllLines("User.dic", {"出来る" & vbTab & "可能", "a" & vbTab & "b"}, App.Sjis)
        App.Run(Sub(main)
                    main.SetupButton.PerformClick()
                    ' Form1 stays disabled while Form2 is open.
                    Assert.False(main.Enabled)
                    Dim setup As Form2 = StrengthReplace.My.MyProject.Forms.Form2
                    ' The list shows the before-words of User.dic in file order.
                    Assert.Equal({"出来る", "a"}, setup.DicListView.Items.Cast(Of ListViewItem).Select(Function(row) row.Text))
                    ' With both boxes empty, Add reports the missing before-word. With only the
                    ' before-word it reports the missing after-word. The third Add succeeds,
                    ' giving 3 rows.
                    setup.AddButton.PerformClick()
                    setup.BeforeTextBox.Text = "c"
                    setup.AddButton.PerformClick()
                    setup.AfterTextBox.Text = "d"
                    setup.AddButton.PerformClick()
                    Assert.Equal(3, setup.DicListView.Items.Count)

                    setup.DicListView.Items(0).Selected = True
                    ' Clicking the selected row loads it into the text boxes.
                    App.Raise(setup.DicListView, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    Assert.Equal("可能", setup.AfterTextBox.Text)
                    setup.AfterTextBox.Text = "可"
                    ' Edit replaces the after-word of the selected row.
                    setup.EditButton.PerformClick()
                    setup.DicListView.Items(0).Selected = False
                    setup.DicListView.Items(1).Selected = True
                    ' Deleting row 1 removes the "a" entry and leaves row 0, now 可, first.
                    setup.DeleteButton.PerformClick()
                    Assert.Equal("可", setup.DicListView.Items(0).SubItems(1).Text)
                    setup.CloseButton.PerformClick()
                    Assert.True(main.Enabled)
                    ' Closing writes the rows back as tab-separated lines in list order.
                    Assert.Equal({"出来る" & vbTab & "可", "c" & vbTab & "d"}, File.ReadAllLines("User.dic", App.Sjis))
                    ' User entries apply after the built-in ones: できる becomes 出来る, then 可. "a" is
                    ' no longer an entry, and c becomes d.
                    Assert.Equal("可 a d" & Environment.NewLine, App.Convert(main, "できる a c"))

                    main.SetupButton.PerformClick()
                    ' Closing Form2 directly also enables Form1 again.
                    StrengthReplace.My.MyProject.Forms.Form2.Close()
                    Assert.True(main.Enabled)
                End Sub)
        Assert.Equal({"変換前単語が未入力です。", "変換後単語が未入力です。"}, App.Messages)
        ' After that second close, User.dic still has two lines.
        Assert.Equal(2, File.ReadAllLines("User.dic").Length)
    End Sub

    <Fact>
    Sub AppliesEveryEntryAfterTheUserDictionaryGrew()
        App.Fresh(registered:=True)
        App.MakeDictionary("できる/出来る")
        ' The file starts with a single entry whose before-word is empty.
        File.WriteAllLines("User.dic", {vbTab & "x"}, App.Sjis)
        App.Run(Sub(main)
                    main.SetupButton.PerformClick()
                    Dim setup As Form2 = StrengthReplace.My.MyProject.Forms.Form2
                    For Each word As String In {"a", "b", "c"}
                        setup.BeforeTextBox.Text = word
                        setup.AfterTextBox.Text = word.ToUpper()
                        setup.AddButton.PerformClick()
                    Next
                    setup.CloseButton.PerformClick()
                    ' Each of the three entries added in the loop is applied after closing, along
                    ' with the built-in entry.
                    Assert.Equal("出来る A B C" & Environment.NewLine, App.Convert(main, "できる a b c"))
                End Sub)
    End Sub

    <Fact>
    Sub NamesTheLineOfUserDic()
        App.Fresh(registered:=True)
        App.MakeDictionary("できる/出来る", "わかる/分かる", "ください/下さい")
        File.WriteAllLines("User.dic", {"a" & vbTab & "b", "no tab"}, App.Sjis)
        App.Run(Sub(main) Assert.Equal("b" & Environment.NewLine, App.Convert(main, "a")))
        Assert.Equal({"2行目に表記違反があります。"}, App.Messages)
    End Sub
End Class
