Imports e_grep

''' <summary>
''' Drives the program in the child run as a user does: Splash, Launch, the main window's menus
''' and grids; message boxes are answered as a user would answer them.
''' </summary>
Friend Module ProgramUi

    ''' <summary>Runs the message loop until condition holds (or the time is up).</summary>
    Friend Function PumpUntil(condition As Func(Of Boolean), Optional timeoutSeconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(timeoutSeconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(10)
        Loop While Date.Now < until
        Return condition()
    End Function

    Friend Sub Pump(Optional milliseconds As Integer = 200)
        PumpUntil(Function() False, 0)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Shows Splash on the shipped settings, picks the language and presses "Start"; returns the
    ''' main window that Launch opened.
    ''' </summary>
    Friend Function Launch(Optional language As String = "en") As Form1
        Dim splash As New Splash()
        splash.Show()
        Assert.True(PumpUntil(Function() splash.btnLaunchEgrep.Enabled), "Splash lists no settings file.")
        splash.radLangDE.Checked = (language = "de")
        splash.radLangEN.Checked = (language = "en")
        splash.radLangITA.Checked = (language = "ita")
        splash.btnLaunchEgrep.PerformClick()
        Dim main As Form1 = Nothing
        Assert.True(PumpUntil(Function()
                                  main = Application.OpenForms.OfType(Of Form1)().FirstOrDefault(Function(f) f.Visible)
                                  Return main IsNot Nothing
                              End Function), "Launch opened no main window.")
        Assert.False(splash.Visible)
        Pump()
        Return main
    End Function

    ''' <summary>
    ''' Runs action; each message box it shows is answered with the button whose text is answer
    ''' ("Yes", "No", "OK"). Returns the texts of the boxes shown.
    ''' </summary>
    Friend Function Answering(answer As String, action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not box.GetType().Name.Contains("MessageBox") OrElse Not box.Visible Then Continue For
                                       seen.Add(box.Text & ": " & String.Join(" ", AllControls(box).OfType(Of Label)().Select(Function(l) l.Text)))
                                       Dim button = AllControls(box).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
                                       If button IsNot Nothing Then
                                           button.PerformClick()
                                       Else
                                           box.DialogResult = CType([Enum].Parse(GetType(DialogResult), answer), DialogResult)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    Private Function AllControls(parent As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function

    Friend Function Lang(code As String) As String
        Return Language.Current(code)
    End Function

End Module
