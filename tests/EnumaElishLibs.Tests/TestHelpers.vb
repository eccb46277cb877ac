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
    ''' of answers (the topmost window first, when one opens over another); returns the texts of the
    ''' windows that were answered.
    ''' </summary>
    Public Function Answering(act As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim seen As New List(Of String)
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                If f Is Nothing Then Return
                seen.Add(f.Text & ":" & String.Join("|", AllTexts(f)))
                If queue.Count = 0 Then f.Close() Else queue.Dequeue()(f)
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

    ''' <summary>
    ''' Runs answer from the window's own message loop rather than inside the timer's tick, so that
    ''' a modal window it opens (a refusal over a dialog) is answered in turn: Mono's timer does not
    ''' tick again while its tick runs.
    ''' </summary>
    Public Function Later(answer As Action(Of Form)) As Action(Of Form)
        Return Sub(f) f.BeginInvoke(Sub() answer(f))
    End Function

    ''' <summary>
    ''' Adds the text of a message box to said, then answers it.
    ''' </summary>
    Public Function Noting(said As List(Of String), answer As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   said.Add(MessageText(f))
                   answer(f)
               End Sub
    End Function

    ''' <summary>
    ''' Picks the entry of the unit picker (a modal form with a ListBox named UnitPick) and presses 确定.
    ''' </summary>
    Public Function Pick(name As String) As Action(Of Form)
        Return Sub(f)
                   Dim lb = Find(Of ListBox)(f, "UnitPick")
                   lb.SelectedIndex = lb.Items.IndexOf(name)
                   Press("确定")(f)
               End Sub
    End Function

    ''' <summary>
    ''' Double-clicks ctl at a point as a user does (its OnMouseDoubleClick).
    ''' </summary>
    Public Sub DoubleClick(ctl As Control, x As Integer, y As Integer)
        UserInput(ctl, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, x, y, 0))
    End Sub

    ''' <summary>
    ''' Types a key into ctl as a user does (its OnKeyPress); returns whether the control dropped it.
    ''' </summary>
    Public Function TypeKey(ctl As Control, key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        UserInput(ctl, "OnKeyPress", e)
        Return e.Handled
    End Function

    ''' <summary>
    ''' Right-clicks ctl as a user does (its OnMouseUp) and returns the ContextMenuStrip then shown,
    ''' found in Mono's list of tool strips.
    ''' </summary>
    Public Function RightClickMenu(ctl As Control) As ContextMenuStrip
        UserInput(ctl, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        Dim strips = CType(GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), List(Of WeakReference))
        Return strips.Select(Function(w) TryCast(w.Target, ContextMenuStrip)).Last(Function(c) c IsNot Nothing AndAlso c.Visible)
    End Function

    ''' <summary>
    ''' Clicks the menu item reached by the texts (each the start of an item's text), then closes the menu.
    ''' </summary>
    Public Sub MenuClick(menu As ContextMenuStrip, ParamArray path As String())
        Dim items = menu.Items
        Dim item As ToolStripItem = Nothing
        For Each t In path
            item = items.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith(t))
            If TypeOf item Is ToolStripMenuItem Then items = CType(item, ToolStripMenuItem).DropDownItems
        Next
        menu.Close()
        item.PerformClick()
    End Sub

    ''' <summary>
    ''' Hands ctl a user's input through its protected handler (OnKeyPress, OnMouseUp ...).
    ''' </summary>
    Private Sub UserInput(ctl As Control, handler As String, e As EventArgs)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    Public Function AllControls(root As Control) As IEnumerable(Of Control)
        Return root.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' A message box's message, which Mono's message box form keeps in a field; Nothing for other
    ''' windows.
    ''' </summary>
    Private Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f))
    End Function

    ''' <summary>
    ''' The texts a window shows: a message box's message and its controls' texts.
    ''' </summary>
    Private Function AllTexts(f As Form) As IEnumerable(Of String)
        Return {MessageText(f)}.Concat(AllControls(f).Select(Function(c) c.Text)).Where(Function(s) Not String.IsNullOrEmpty(s))
    End Function

End Module
