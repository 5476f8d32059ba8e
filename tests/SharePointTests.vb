''' <summary>
''' The SharePoint(A) mode: the URL's scheme and host, then the decoded value of its first
''' parameter.
''' </summary>
Public Class SharePointTests
    Inherits FormTest

    <Fact>
    Sub CheckingSharePointDecodesTheFirstParameterAndUncheckingDecodesItAll()
        Dim frm As Form = StartMain()
        Dim chkSharePointUrl As CheckBox = Find(Of CheckBox)(frm, "chkSharePointUrl")
        ' In this mode the escaped path in id is decoded and put after the scheme and host, which
        ' drops the page path and the Source parameter.
        Paste(frm, "http://sp.example.com/sites/a/_layouts/15/xlviewer.aspx?id=%2Fsites%2Fa%2F%E8%B3%87%E6%96%99.xlsx&Source=x")
        Click(chkSharePointUrl)
        Assert.Equal("<http://sp.example.com/sites/a/資料.xlsx>", Find(Of TextBox)(frm, "txtUrlOutput").Text)
        ' Unchecking decodes the whole input again, so the escaped slashes show up in the query as
        ' plain slashes.
        Click(chkSharePointUrl)
        Assert.Equal("<http://sp.example.com/sites/a/_layouts/15/xlviewer.aspx?id=/sites/a/資料.xlsx&Source=x>", Find(Of TextBox)(frm, "txtUrlOutput").Text)
    End Sub

    ''' <summary>
    ''' A key with no value before id is passed over, and an escape cut off inside a UTF-8 character
    ''' gives #N/A.
    ''' </summary>
    <Theory>
    <InlineData("http://sp.example.com/x.aspx?id=%2Fsites%2Fa%2Fb.docx", "http://sp.example.com/sites/a/b.docx")>
    <InlineData("http://sp.example.com/x.aspx?a&id=%2Fsites%2Fa.docx", "http://sp.example.com/sites/a.docx")>
    <InlineData("http://sp.example.com/x.aspx?id=%E3%81&x", "#N/A")>
    Sub SharePointRules(ByVal strInput As String, ByVal strExpected As String)
        Dim frm As Form = StartMain()
        Click(Find(Of CheckBox)(frm, "chkSharePointUrl"))
        Assert.Equal("<" & strExpected & ">", Paste(frm, strInput))
    End Sub

End Class
