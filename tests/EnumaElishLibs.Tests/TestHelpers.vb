' Windows Forms under Mono runs on one thread: test classes that host controls must not run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Hosts controls in a shown form as a caller does, finds their parts by name, and answers the
''' modal windows they open so that no test waits on one.
''' </summary>
Public Module TestHelpers

    Public Function Host(ctl As Control) As Form
        Dim f As New Form With {.ShowInTaskbar = False, .Size = New Size(ctl.Width + 40, ctl.Height + 60)}
        f.Controls.Add(ctl)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function Find(Of T As Control)(root As Control, name As String) As T
        Return CType(root.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Runs act while a timer answers each modal window it opens, in order, with the matching entry
    ''' of answers; returns the texts of the windows that were answered.
    ''' </summary>
    Public Function Answering(act As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim seen As New List(Of String)
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not f.Modal OrElse Not f.Visible Then Continue For
                    seen.Add(f.Text & ":" & String.Join("|", AllTexts(f)))
                    If queue.Count = 0 Then f.Close() : Continue For
                    queue.Dequeue()(f)
                Next
            End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Clicks the button of a modal window whose text is the given one (Yes, 确定 ...).
    ''' </summary>
    Public Function Press(text As String) As Action(Of Form)
        Return Sub(f) AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    Public Function AllControls(root As Control) As IEnumerable(Of Control)
        Return root.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Function AllTexts(f As Form) As IEnumerable(Of String)
        Return AllControls(f).Select(Function(c) c.Text).Where(Function(s) Not String.IsNullOrEmpty(s))
    End Function

End Module
