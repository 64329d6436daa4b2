Imports System.IO

''' <summary>The built-in dictionary made by SecretButton, loaded and applied.</summary>
Public Class DictionaryTests
    <Fact>
    Sub BuildsTheDictionaryThenConvertsInOrder()
        ' MakeDictionary starts the program once before StrengthReplace.dic exists. Run clears
        ' Messages each time, so the Assert.Empty below checks only the conversion run.
        App.Fresh()
        App.MakeDictionary("ください/下さい", "下さい/くださいませ", "できる/出来る")
        ' Entries apply in list order, each to the output of the ones before. ください becomes 下さい,
        ' which the second entry then turns into くださいませ. The written file ends with a line break.
        App.Run(Sub(main) Assert.Equal("くださいませ、出来る" & Environment.NewLine, App.Convert(main, "ください、できる")))
        Assert.Empty(App.Messages)
    End Sub

    <Fact>
    Sub ReportsABadDictionaryAndKeepsTheEntriesBeforeIt()
        App.Fresh()
        ' With no dictionary the text is written unchanged, and the only message is about the
        ' missing file.
        App.Run(Sub(main) Assert.Equal("できる" & Environment.NewLine, App.Convert(main, "できる")))
        Assert.Equal({"辞書ファイルが存在しません。"}, App.Messages)

        App.MakeDictionary("できる/出来る")
        ' TrimEnd drops the line break so the single entry can be written back as one line.
        Dim entry As String = File.ReadAllText("StrengthReplace.dic").TrimEnd()
        File.WriteAllLines("StrengthReplace.dic", {entry, "no tab", entry})
        App.Run(Sub(main) Assert.Equal("出来る" & Environment.NewLine, App.Convert(main, "できる")))
        Assert.Equal({"2行目に表記違反があります。"}, App.Messages)

        ' This second line has a tab but a first field the loader cannot read, so it gives the
        ' load-failure message rather than the line-format one.
        File.WriteAllLines("StrengthReplace.dic", {entry, "bm90IGVuY3J5cHRlZA==" & vbTab & "x"})
        App.Run(Sub(main) Assert.Equal("出来る" & Environment.NewLine, App.Convert(main, "できる")))
        Assert.Equal({"辞書の読み込みに失敗しました。"}, App.Messages)
    End Sub

    <Fact>
    Sub AMalformedWordListLineStopsReadingButKeepsThePairsBeforeIt()
        App.Fresh()
        App.MakeDictionary("できる/出来る", "わかる", "ください/下さい")
        ' The first message comes from the program starting while StrengthReplace.dic is still
        ' missing; the second names the word-list line that has no "/".
        Assert.Equal({"辞書ファイルが存在しません。", "2行目に表記違反があります。"}, App.Messages)
        ' Only the pair before the bad line was kept, so ください after it stays unconverted.
        App.Run(Sub(main) Assert.Equal("出来る、わかる、ください" & Environment.NewLine, App.Convert(main, "できる、わかる、ください")))
    End Sub

    <Fact>
    Sub ReportsAMissingSourceAndAnUnwritableDestination()
        App.Fresh()
        File.WriteAllText("src.txt", "できる", App.Sjis)
        ' A folder named des.txt makes writing the destination fail.
        Directory.CreateDirectory("des.txt")
        App.Run(Sub(main)
                    main.SrcTextBox.Text = "missing.txt"
                    main.StartButton.PerformClick()
                    main.SrcTextBox.Text = "src.txt"
                    main.DesTextBox.Text = "des.txt"
                    main.StartButton.PerformClick()
                    ' After the write failure the start button is enabled again.
                    Assert.True(main.StartButton.Enabled)
                End Sub)
        ' The messages arrive in order: the missing dictionary at startup, then the missing
        ' source, then the failed write.
        Assert.Equal({"辞書ファイルが存在しません。", "変換元ファイルが存在しません。", "変換先ファイルの書き込みに失敗しました。"}, App.Messages)
    End Sub
End Class
