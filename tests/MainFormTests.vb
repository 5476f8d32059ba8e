''' <summary>
''' The main window's start, settings, About box, printing and read-only boxes.
''' </summary>
Public Class MainFormTests
    Inherits FormTest

    <Fact>
    Sub ClosingSavesPlaceAndOptionsAndTheNextStartPutsThemBack()
        Dim frm As Form = StartMain()
        ' The first Click checks the SharePoint option and the second unchecks the brackets
        ' option, which starts checked, so both options differ from a first start.
        frm.Location = New Point(140, 120)
        Click(Find(Of CheckBox)(frm, "chkSharePointUrl"))
        Click(Find(Of CheckBox)(frm, "chkHyperlink"))
        frm.Close()
        ' Only Top is read from the file here; the other saved values are checked through the next
        ' start.
        Assert.Contains("Top=120", IO.File.ReadAllText(IniPath))

        ' blnKeepSettings stops StartMain from deleting the ini file, so the new form reads what
        ' the closed one wrote.
        frm = StartMain(blnKeepSettings:=True)
        Assert.Equal(New Point(140, 120), frm.Location)
        Assert.True(Find(Of CheckBox)(frm, "chkSharePointUrl").Checked)
        Assert.False(Find(Of CheckBox)(frm, "chkHyperlink").Checked)
    End Sub

    <Fact>
    Sub ASavedPlaceOffTheScreenIsPulledBackOntoIt()
        ' The file is written by hand, with its section header and a place far to the right of and
        ' below the screen; the form must be moved so that its bottom-right corner meets the
        ' working area's.
        IO.File.WriteAllText(IniPath, "[URLDCode]" & vbCrLf & "Top=5000" & vbCrLf & "Left=5000" & vbCrLf)
        Dim frm As Form = StartMain(blnKeepSettings:=True)
        Dim wArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Assert.Equal(wArea.Bottom, frm.Bottom)
        Assert.Equal(wArea.Right, frm.Right)
    End Sub

    <Fact>
    Sub F1OpensTheAboutBoxWithProductNameAndVersion()
        Dim frm As Form = StartMain()
        Press(frm, Keys.F1)
        ' F1 creates the About box inside the program, so the test finds it by its form name among
        ' the open forms.
        Dim frmAbout As Form = Application.OpenForms("frmAbout")
        Assert.Equal("URLDCode", Find(Of Label)(frmAbout, "lblProductName").Text)
        ' Contains rather than Equal, because the label puts a word in front of the version.
        Assert.Contains(GetType(URLDCode.frmURLDCode).Assembly.GetName.Version.ToString, Find(Of Label)(frmAbout, "lblVersion").Text)
        Find(Of Button)(frmAbout, "cmdOK").PerformClick()
        Assert.True(frmAbout.IsDisposed)
    End Sub

    <Fact>
    Sub CtrlPPrintsTheFormOnTheDefaultPrinter()
        ' The CUPS PDF printer (README.md) puts each job in ~/PDF.
        Dim dirPdf As New IO.DirectoryInfo(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"))
        ' One second of slack, so that a PDF written just as the test began still counts as new.
        Dim dtmStart As Date = Date.Now.AddSeconds(-1)
        Dim frm As Form = StartMain()
        Press(frm, Keys.Control Or Keys.P)
        ' The PDF appears some time after the job is sent, so the folder is polled every half
        ' second for up to a minute.
        Dim dtmLimit As Date = Date.Now.AddSeconds(60)
        Dim blnPrinted As Boolean = False
        Do Until blnPrinted OrElse Date.Now > dtmLimit
            Threading.Thread.Sleep(500)
            dirPdf.Refresh()
            blnPrinted = dirPdf.Exists AndAlso dirPdf.GetFiles("*.pdf").Any(Function(f) f.LastWriteTime >= dtmStart)
        Loop
        Assert.True(blnPrinted, "no new PDF in " & dirPdf.FullName)
    End Sub

    <Fact>
    Sub ClickingAReadOnlyBoxMovesTheFocusToTheStatusStrip()
        Dim frm As Form = StartMain()
        ' Each click comes from a button, as Mono does not move the focus again to the status
        ' strip that already has it (README.md).
        For Each strBox As String In {"txtUrlInput", "txtUrlOutput"}
            ' Focusing a button first makes the box really take the focus, which the program then
            ' passes on to the status strip.
            Find(Of Button)(frm, "cmdPaste").Focus()
            Find(Of TextBox)(frm, strBox).Focus()
            Application.DoEvents()
            Assert.True(Find(Of StatusStrip)(frm, "StatusStrip1").Focused, strBox)
        Next
    End Sub

End Class
