''' <summary>
''' Pasting and decoding, and the main window's buttons that work on the result.
''' </summary>
Public Class DecodeTests
    Inherits FormTest

    <Fact>
    Sub PasteAndCtrlVDecodeTheClipboardIntoTheOutputBox()
        ' The input box keeps the pasted text exactly as it was, while the output box holds the
        ' decoded text wrapped in angle brackets, because the brackets option starts checked.
        Dim frm As Form = StartMain()
        Assert.Equal("<http://example.com/中.html>", Paste(frm, "http://example.com/%E4%B8%AD.html"))
        Assert.Equal("http://example.com/%E4%B8%AD.html", Find(Of TextBox)(frm, "txtUrlInput").Text)

        ' Ctrl+V on the form takes the same path as the paste button and reads whatever the
        ' clipboard holds at that moment.
        Clipboard.SetText("a%20b")
        Press(frm, Keys.Control Or Keys.V)
        Assert.Equal("<a b>", Find(Of TextBox)(frm, "txtUrlOutput").Text)
    End Sub

    ''' <summary>
    ''' Worked cases. %C3%A9 is one two-byte UTF-8 character, and four escapes make one emoji. %2B
    ''' gives a plus while a bare plus becomes a space. Lowercase escapes are expected to stay as
    ''' typed. Spaces and a tab are dropped, but a lone trailing percent is kept.
    ''' </summary>
    <Theory>
    <InlineData("caf%C3%A9", "café")>
    <InlineData("%F0%9F%98%80", "😀")>
    <InlineData("a%2Bb+c", "a+b c")>
    <InlineData("caf%c3%a9", "caf%c3%a9")>
    <InlineData("  a" & vbTab & "b%", "ab%")>
    Sub DecodingRules(ByVal strInput As String, ByVal strExpected As String)
        Dim frm As Form = StartMain()
        Assert.Equal("<" & strExpected & ">", Paste(frm, strInput))
    End Sub

    <Fact>
    Sub TheBracketsOptionDecodesTheInputAgain()
        Dim frm As Form = StartMain()
        Dim chkHyperlink As CheckBox = Find(Of CheckBox)(frm, "chkHyperlink")
        Paste(frm, "a%20b")
        ' Click flips the check box before Click is raised, so this first click turns the brackets
        ' off, and the output is rebuilt from the input box, not from the bracketed text.
        Click(chkHyperlink)
        Assert.Equal("a b", Find(Of TextBox)(frm, "txtUrlOutput").Text)
        Click(chkHyperlink)
        Assert.Equal("<a b>", Find(Of TextBox)(frm, "txtUrlOutput").Text)
    End Sub

    <Fact>
    Sub CtrlCCopiesTheOutputBoxAndAnEmptyOneEmptiesTheClipboard()
        Dim frm As Form = StartMain()
        ' Nothing has been pasted yet, so the output box is empty, and copying it must leave the
        ' clipboard with no text at all.
        Press(frm, Keys.Control Or Keys.C)
        Assert.False(Clipboard.ContainsText)

        Paste(frm, "a%20b")
        Press(frm, Keys.Control Or Keys.C)
        Assert.Equal("<a b>", Clipboard.GetText)
    End Sub

    <Fact>
    Sub ClearEmptiesBothBoxesAndTheStatusAndAnEmptyPasteKeepsThemSo()
        Dim frm As Form = StartMain()
        Paste(frm, "a%20b")
        ' Clear must not close the window, hence the Visible check; joining the three texts checks
        ' that all of them are empty at once.
        Find(Of Button)(frm, "cmdClear").PerformClick()
        Assert.True(frm.Visible)
        Assert.Equal("", Find(Of TextBox)(frm, "txtUrlInput").Text & Find(Of TextBox)(frm, "txtUrlOutput").Text & Status(frm))

        ' With an empty clipboard, pasting must leave the cleared output box empty.
        Clipboard.Clear()
        Find(Of Button)(frm, "cmdPaste").PerformClick()
        Assert.Equal("", Find(Of TextBox)(frm, "txtUrlOutput").Text)
    End Sub

    <Fact>
    Sub CtrlOOpensTheInputOrSaysWhatWentWrong()
        Dim frm As Form = StartMain()
        ' A string that is not recognised as a URL leaves a status message instead of opening
        ' anything.
        Paste(frm, "no such page")
        Press(frm, Keys.Control Or Keys.O)
        Assert.Equal("URLとして認識できない文字列です。", Status(frm))

        ' "true" is a program on the PATH, so it opens; the tab after it is a control character.
        Paste(frm, "true" & vbTab)
        Press(frm, Keys.Control Or Keys.O)
        Assert.StartsWith("▲入力された文字列には制御文字が含まれていました", Status(frm))
    End Sub

    <Fact>
    Sub OpenOutputTakesTheBracketsOffBeforeOpening()
        ' "true" is a program on the PATH, so "<true>" opens only once the brackets are off.
        Dim frm As Form = StartMain()
        Assert.Equal("<true>", Paste(frm, "true"))
        ' This button encodes the decoded text again as UTF-8 before opening it, as the status
        ' message it leaves says.
        Find(Of Button)(frm, "cmdOpenUrlOutput").PerformClick()
        Assert.StartsWith("デコードした文字列を改めてUTF-8でエンコードしてURLを開きます。", Status(frm))
    End Sub

End Class
