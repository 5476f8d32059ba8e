Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own forms as a user would: the main form comes from the program's start,
''' and clicks and keys go through the controls' own events.
''' </summary>
Module FormDriver

    ''' <summary>
    ''' Where the program keeps its settings, as frmURLDCode names it in this process.
    ''' </summary>
    ReadOnly Property IniPath As String
        Get
            Return IO.Path.Combine(IO.Path.GetDirectoryName(Application.LocalUserAppDataPath), "URLDCode.ini")
        End Get
    End Property

    ''' <summary>
    ''' The main form as My.MyApplication creates it, shown on the screen. Unless blnKeepSettings
    ''' is set, it starts as the first start does, with no settings saved.
    ''' </summary>
    Function StartMain(Optional ByVal blnKeepSettings As Boolean = False) As Form
        If Not blnKeepSettings Then IO.File.Delete(IniPath)
        Dim typApp As Type = GetType(URLDCode.frmURLDCode).Assembly.GetType("URLDCode.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(typApp, True)
        Call Invoke(app, "OnCreateMainForm")
        Dim frm As Form = CType(typApp.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(app), Form)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Function Find(Of T As Control)(ByVal frm As Form, ByVal strName As String) As T
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    Function Status(ByVal frm As Form) As String
        Return Find(Of StatusStrip)(frm, "StatusStrip1").Items("sbrStatus").Text
    End Function

    Sub Press(ByVal frm As Form, ByVal keyData As Keys)
        Call Invoke(frm, "OnKeyDown", New KeyEventArgs(keyData))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A click as the mouse gives it: a check box changes its state, then Click is raised.
    ''' </summary>
    Sub Click(ByVal ctl As Control)
        Call Invoke(ctl, "OnClick", EventArgs.Empty)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Pastes text through the 貼り付け button and returns the output box's text.
    ''' </summary>
    Function Paste(ByVal frm As Form, ByVal strText As String) As String
        Clipboard.SetText(strText)
        Find(Of Button)(frm, "cmdPaste").PerformClick()
        Return Find(Of TextBox)(frm, "txtUrlOutput").Text
    End Function

    Private Function Invoke(ByVal target As Object, ByVal strMethod As String, ByVal ParamArray args() As Object) As Object
        Dim m As MethodInfo = Nothing
        Dim typ As Type = target.GetType
        Do While m Is Nothing
            m = typ.GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, Type.GetTypeArray(args), Nothing)
            typ = typ.BaseType
        Loop
        Return m.Invoke(target, args)
    End Function

End Module

''' <summary>
''' Closes whatever forms a test left open, so that the next test starts the program afresh.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            frm.Close()
        Next
    End Sub

End Class
