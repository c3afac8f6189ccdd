<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's modal windows from a test: a timer on the UI thread waits until a window
''' of the wanted kind is open, hands it to the test's action, and stops.
''' </summary>
Public Module UiDriver

    ''' <summary>Runs action on the first open form that matches, once one appears.</summary>
    Public Sub WhenShown(ByVal matches As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso matches(f))
                                   If form Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   action(form)
                               End Sub
        timer.Start()
    End Sub

    Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) action(DirectCast(f, T)))
    End Sub

    ''' <summary>Answers the next message box with result and keeps its text in the list.</summary>
    Public Sub AnswerMessageBox(ByVal result As DialogResult, Optional ByVal texts As List(Of String) = Nothing)
        WhenShown(Function(f) f.GetType().Name = "MessageBoxForm",
                  Sub(f)
                      If texts IsNot Nothing Then texts.Add(f.Text & "|" & MessageText(f))
                      f.DialogResult = result
                      f.Close()
                  End Sub)
    End Sub

    Private Function MessageText(ByVal form As Form) As String
        Dim field = form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(form)))
    End Function

    ''' <summary>Keeps answering message boxes with OK until the returned action is called.</summary>
    Public Function DismissMessageBoxes(ByVal texts As List(Of String)) As Action
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                                       texts.Add(f.Text & "|" & MessageText(f))
                                       f.DialogResult = DialogResult.OK
                                       f.Close()
                                   Next
                               End Sub
        timer.Start()
        Return Sub()
                   timer.Stop()
                   timer.Dispose()
               End Sub
    End Function

    ''' <summary>
    ''' Types file into the next file dialog and presses its Open or Save button (Cancel for
    ''' Nothing). Mono's dialog starts in its last folder or else on the desktop (XDG_DESKTOP_DIR),
    ''' which has to exist.
    ''' </summary>
    Public Sub PickFile(ByVal file As String)
        If file IsNot Nothing Then Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", IO.Path.GetDirectoryName(file))
        WhenShown(Function(f) f.GetType().Name = "DialogForm",
                  Sub(f)
                      Dim controls = f.Controls.Cast(Of Control)()
                      If file IsNot Nothing Then controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                      controls.OfType(Of Button)().First(Function(b) If(file Is Nothing, b.Text = "Cancel", b.Text = "Open" OrElse b.Text = "Save")).PerformClick()
                  End Sub)
    End Sub

    ''' <summary>Lets the UI thread handle its messages until the condition holds or time runs out.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return True
    End Function

End Module
