' Helpers for driving the program's own forms in a test: a fresh data folder, the main window
' shown as the program shows it, and answers to the modal dialogs that the code opens.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestHelpers

    '''<summary>Timers of answers still waiting for their dialog; a new test stops them.</summary>
    Private ReadOnly Waiting As New List(Of Timer)

    ''' <summary>Points HomePath at a new empty folder under the temp folder and returns it.</summary>
    Function NewHome() As String
        For Each t As Timer In Waiting
            t.Stop()
        Next
        Waiting.Clear()
        ' Windows that a failed test left open would wait for answers that do not come.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Dim dir As String = Path.Combine(Path.GetTempPath(), "hb-test-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        HomePath = dir
        Return dir
    End Function

    ''' <summary>Lets the form's queued messages run for the given time.</summary>
    Sub Pump(Optional ms As Integer = 300)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    '''<summary>Clicks a button as a user does: its tab page is brought to the front first.</summary>
    Sub Click(b As Button)
        Dim c As Control = b.Parent
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then DirectCast(c.Parent, TabControl).SelectedTab = DirectCast(c, TabPage)
            c = c.Parent
        Loop
        Application.DoEvents()
        b.PerformClick()
        Pump(100)
    End Sub

    ''' <summary>Creates and shows the main window; Load and Shown run as at a start.</summary>
    Function StartMain() As Main
        Dim f As New Main
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' Runs action on the first visible form of type T that opens while the code waits in
    ''' ShowDialog (a timer on this thread fires inside the modal loop).
    ''' </summary>
    Sub OnDialog(Of T As Form)(action As Action(Of T))
        Dim tmr As New Timer With {.Interval = 100}
        Waiting.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If TypeOf f Is T AndAlso f.Visible Then
                                         tmr.Stop()
                                         action(DirectCast(f, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Clicks the button with the given text in the next message box, and returns its text.</summary>
    Function AnswerMsgBox(buttonText As String) As Func(Of String)
        Dim shown As String = Nothing
        Dim tmr As New Timer With {.Interval = 100}
        Waiting.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                         tmr.Stop()
                                         shown = MessageText(f)
                                         For Each b As Button In AllControls(f).OfType(Of Button)()
                                             If b.Text.Replace("&", "") = buttonText Then b.PerformClick() : Exit Sub
                                         Next
                                         f.Close()
                                         Exit Sub
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return Function() shown
    End Function

    Private Function MessageText(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fld IsNot Nothing Then Return CStr(fld.GetValue(f))
        Return f.Text
    End Function

    Function AllControls(c As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function


    ''' <summary>
    ''' Answers the next file, folder or print dialog (Mono shows it as a form) with OK, giving the path.
    ''' </summary>
    Sub AnswerCommonDialog(dlg As CommonDialog, Optional pathToGive As String = Nothing)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim tmr As New Timer With {.Interval = 100}
        Waiting.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If f.GetType().Name = "DialogForm" AndAlso f.Visible Then
                                         tmr.Stop()
                                         If TypeOf dlg Is PrintDialog Then
                                             DirectCast(GetType(PrintDialog).GetField("accept_button", flags).GetValue(dlg), Button).PerformClick()
                                         ElseIf TypeOf dlg Is FolderBrowserDialog Then
                                             DirectCast(dlg, FolderBrowserDialog).SelectedPath = pathToGive
                                             DirectCast(GetType(FolderBrowserDialog).GetField("okButton", flags).GetValue(dlg), Button).PerformClick()
                                         Else
                                             DirectCast(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = pathToGive
                                             DirectCast(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
                                         End If
                                         Exit Sub
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    '''<summary>The URLs that the browser stand-in (stubs/xdg-open) was given since the log was last cleared.</summary>
    Function OpenedUrls(Optional waitFor As Integer = 1) As String()
        Dim log As String = If(Environment.GetEnvironmentVariable("XDG_OPEN_LOG"), "/tmp/xdg-open.log")
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do
            Pump(100)
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length >= waitFor Then Exit Do
        Loop While DateTime.Now < until
        Return If(File.Exists(log), File.ReadAllLines(log), New String() {})
    End Function

    Sub ClearOpenedUrls()
        Dim log As String = If(Environment.GetEnvironmentVariable("XDG_OPEN_LOG"), "/tmp/xdg-open.log")
        If File.Exists(log) Then File.Delete(log)
    End Sub

    '''<summary>Calls a form's private event handler, as a key press or link click would.</summary>
    Sub Raise(target As Object, handler As String, ParamArray args() As Object)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    '''<summary>The first open form of type T.</summary>
    Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

End Module
