''' <summary>
''' A form that takes URL text from the clipboard, decodes it and shows the result in the output
''' box. Pasting, or clicking either option box, runs urlEditProcess, which cleans the trimmed
''' input, picks urlDecodeNew or urlDecode by the SharePoint option and may wrap the result in angle
''' brackets. The open buttons hand the cleaned input, or the re-encoded output, to Process.Start,
''' and the copy button puts the output on the clipboard. Window position and both option states are
''' read from an ini file on load and written back on closing, using the same section name, keys and
''' "1"/"0" values. The field strUrl is shared scratch space, and each handler assigns it before
''' use.
''' </summary>
Public Class frmURLDCode

    ' キャレットを隠すためのAPIを宣言
    Private Declare Function HideCaret Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean

    Private strUrl As String


    ''' <summary>
    ''' Entering either text box hides its caret and moves focus to the status strip, so typing
    ''' never lands in the boxes and input arrives through paste.
    ''' </summary>
    Private Sub txtUrlInput_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUrlInput.Enter
        HideCaret(Me.txtUrlInput.Handle)
        ' StatusStrip1 にフォーカスを移す
        StatusStrip1.Focus()

    End Sub
    Private Sub txtUrlOutput_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUrlOutput.Enter
        HideCaret(Me.txtUrlOutput.Handle)
        ' StatusStrip1 にフォーカスを移す
        StatusStrip1.Focus()

    End Sub
    ''' <summary>
    ''' Shortcut keys reuse the button handlers and pass the KeyEventArgs on as plain EventArgs. F1
    ''' works without Ctrl, while V, O, C and P need Ctrl.
    ''' </summary>
    Private Sub frmURLDCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Call frmAbout.Show()
            Case Keys.V
                If e.Control Then
                    Call cmdPaste_Click(sender, e)
                End If
            Case Keys.O
                If e.Control Then
                    Call Me.cmdOpenUrlInput_Click(sender, e)
                End If
            Case Keys.C
                If e.Control Then
                    Call cmdCopy_Click(sender, e)
                End If
            Case Keys.P
                If e.Control Then
                    basPrintForm.PrintForm(Me)
                End If
        End Select
    End Sub

    Private Sub frmURLDCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.Resources.iconUrlDCode_70

        Dim intTop As Integer = 0
        Dim intLeft As Integer = 0
        Dim wArea As System.Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea

        ' iniファイルから位置情報を読み込む
        Dim strTop As String = PrivateProfileString.GetIni(Me.ProductName, "Top", _
            String.Empty, Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
        Dim strLeft As String = PrivateProfileString.GetIni(Me.ProductName, "Left", _
            String.Empty, Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")

        ' 数値であればフォームの位置情報セット
        If IsNumeric(strTop) And IsNumeric(strLeft) Then
            intTop = CInt(strTop)
            intLeft = CInt(strLeft)
        End If

        ' フォームの位置がスクリーン域内であれば、位置をセット
        If intTop > 0 And intLeft > 0 Then
            Me.Top = intTop
            Me.Left = intLeft
            ' はみ出している場合は強引に入れる
            If Me.Top < wArea.Top Then
                Me.Top = wArea.Top
            ElseIf wArea.Top + wArea.Height < Me.Top + Me.Height Then
                Me.Top = wArea.Top + wArea.Height - Me.Height
            End If
            If Me.Left < wArea.Left Then
                Me.Left = wArea.Left
            ElseIf wArea.Left + wArea.Width < Me.Left + Me.Width Then
                Me.Left = wArea.Left + wArea.Width - Me.Width
            End If
        End If

        ' Only "1" changes this box. Unlike the Hyperlink setting below, a saved "0" does not
        ' clear a box checked in the designer.
        If PrivateProfileString.GetIni(Me.ProductName, "SharePointUrl", _
            String.Empty, Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini") = "1" Then
            Me.chkSharePointUrl.Checked = True
        End If

        ' A saved "1" or "0" sets the box. Any other value, or a missing key, leaves the state set
        ' in the designer.
        Select Case PrivateProfileString.GetIni(Me.ProductName, "Hyperlink", _
            String.Empty, Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
            Case "1"
                Me.chkHyperlink.Checked = True
            Case "0"
                Me.chkHyperlink.Checked = False
        End Select

        Me.sbrStatus.Text = "[F1] バージョン情報"

    End Sub
    
    ''' <summary>
    ''' Position is saved only in the Normal state, so coordinates from a minimized or maximized
    ''' window are never stored. Both options are always written as "1" or "0", which the load code
    ''' reads back.
    ''' </summary>
    Private Sub frmURLDCode_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' 位置情報を書き込む
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            Call PrivateProfileString.PutIni(Me.ProductName, "Top", CStr(Me.Top), _
                Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
            Call PrivateProfileString.PutIni(Me.ProductName, "Left", CStr(Me.Left), _
                Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
        End If

        If Me.chkSharePointUrl.Checked Then
            PrivateProfileString.PutIni(Me.ProductName, "SharePointUrl", "1", Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
        Else
            PrivateProfileString.PutIni(Me.ProductName, "SharePointUrl", "0", Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
        End If
        If Me.chkHyperlink.Checked Then
            PrivateProfileString.PutIni(Me.ProductName, "Hyperlink", "1", Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
        Else
            PrivateProfileString.PutIni(Me.ProductName, "Hyperlink", "0", Application.LocalUserAppDataPath & "\..\" & Me.ProductName & ".ini")
        End If
    End Sub

    Private Sub cmdPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPaste.Click
        Me.sbrStatus.Text = String.Empty

        ' The clipboard text replaces the input and is decoded at once. Empty clipboard text
        ' leaves the old output, because urlEditProcess returns early on blank input.
        Me.txtUrlInput.Text = Clipboard.GetText
        Call urlEditProcess()

    End Sub

    Private Sub cmdOpenUrlInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenUrlInput.Click
        Me.sbrStatus.Text = String.Empty

        strUrl = cleanText(Trim(Me.txtUrlInput.Text))
        ' cleanText only removes characters. So if the trimmed input differs from the result,
        ' something was removed and the status line says so.
        If Not strUrl = Trim(Me.txtUrlInput.Text) Then
            Me.sbrStatus.Text = "▲入力された文字列には制御文字が含まれていましたので、除いてURLを開きました。"
        End If

        Try
            ' Process.Start with a bare string lets the shell pick the handler. Any exception,
            ' such as text that is not a launchable URL, is caught and reported on the status
            ' line.
            System.Diagnostics.Process.Start(strUrl)
        Catch ex As Exception
            Me.sbrStatus.Text = "URLとして認識できない文字列です。"
            ' Repaints so the error text shows at once.
            Me.Refresh()
        End Try

    End Sub

    Private Sub cmdOpenUrlOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenUrlOutput.Click
        Me.sbrStatus.Text = "デコードした文字列を改めてUTF-8でエンコードしてURLを開きます。一部のサイトでは正しく動作しない場合があります。"

        If Strings.Left(txtUrlOutput.Text, 1) = "<" And Strings.Right(txtUrlOutput.Text, 1) = ">" Then
            strUrl = Mid$(txtUrlOutput.Text, 2, Len(txtUrlOutput.Text) - 2)
        Else
            strUrl = txtUrlOutput.Text
        End If

        ' UrlPathEncode percent-encodes spaces and non-ASCII characters, the latter as UTF-8
        ' bytes, which the status line warns about.
        strUrl = System.Web.HttpUtility.UrlPathEncode(strUrl)

        Try
            System.Diagnostics.Process.Start(strUrl)
        Catch ex As Exception
            Me.sbrStatus.Text = "URLとして認識できない文字列です。"
            Me.Refresh()
        End Try


    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Me.txtUrlInput.Clear()
        Me.txtUrlOutput.Clear()

        Me.sbrStatus.Text = String.Empty
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        ' クリップボード文字列をすべて削除
        Call Clipboard.Clear()
        ' クリップボードに出力文字列テキストボックスの文字列を格納
        ' SetText rejects empty text, so an empty output box leaves the clipboard empty.
        If Me.txtUrlOutput.Text <> String.Empty Then
            Call Clipboard.SetText(Me.txtUrlOutput.Text)
        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Click fires after Checked has already toggled, so the new option state takes effect on the
    ''' current input without pasting again.
    ''' </summary>
    Private Sub chkHyperlink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHyperlink.Click
        Call urlEditProcess()
    End Sub

    Private Sub chkSharePointUrl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSharePointUrl.Click
        Call urlEditProcess()
    End Sub

    Private Sub urlEditProcess()

        ' Blank or whitespace-only input returns before anything is assigned, so the output box
        ' keeps its previous text.
        If Trim(Me.txtUrlInput.Text) = String.Empty Then
            Exit Sub
        End If

        If Me.chkSharePointUrl.Checked Then
            strUrl = urlDecodeNew(cleanText(Trim(Me.txtUrlInput.Text)))
        Else
            strUrl = urlDecode(cleanText(Trim(Me.txtUrlInput.Text)))
        End If

        ' The bracket wrapping here is what cmdOpenUrlOutput_Click strips off before it opens the
        ' URL.
        If Me.chkHyperlink.Checked Then
            strUrl = "<" & strUrl & ">"
        End If

        Me.txtUrlOutput.Text = strUrl
    End Sub

End Class
