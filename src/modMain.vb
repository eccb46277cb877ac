' Shared helpers for a WinForms UI: wrapping mixed Chinese and Latin text by display width,
' pulling digits out of a string, sizing a ComboBox drop-down to its widest item, owner-drawing
' ListBox items, collecting nested controls of one type, and painting a message straight onto a
' control. WordWrap gets its break positions from buildInsertIndexList, which indexes the original
' string, then inserts line feeds into a copy. The two ListBox draw handlers share one style and
' differ only in which text they show, and both cast the sender to ListBox. The members keep no
' state of their own.
Imports System.Text

Module modMain

    Public Declare Function WindowFromPoint Lib "user32.dll" (ByVal Point As System.Drawing.Point) As IntPtr '获取鼠标坐标所在窗体句柄
    ''' <summary>
    ''' Integer wParam and lParam suit list-box messages such as LB_GETCURSEL, which takes zeros and
    ''' returns the selected index, or -1 when nothing is selected.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer '拖动法


    '选择ListBox某行文字的内容
    Public Const LB_GETCURSEL = &H188

    '中文分行
    Public Function WordWrap(ByVal SubjectString As String, ByVal lineLength As Integer) As String

        Dim newStr As StringBuilder = New StringBuilder(SubjectString)

        Dim nAdded As Integer = 0

        ' The indexes refer to the unmodified string, so each insertion has to be shifted by the
        ' number of line feeds already added.
        Dim nArr As ArrayList = buildInsertIndexList(SubjectString, lineLength)

        For nCtr As Integer = 0 To nArr.Count - 1

            ' Example: breaks at 5 and 10 in the original; after the first insert every later
            ' character moves right by one, so the second line feed goes in at 11.
            newStr.Insert(CInt(nArr(nCtr)) + nAdded, vbLf)

            nAdded += 1

        Next

        Return newStr.ToString()

    End Function

    Public Function IsChinese(ByVal c As Char) As Boolean

        Dim nUnicode As Integer = AscW(c)

        ' Only &H4E00 to &H9FA5 count as Chinese, so full-width punctuation counts as width 1.
        Return nUnicode >= &H4E00 AndAlso nUnicode <= &H9FA5

    End Function

    ''' <summary>
    ''' Each Chinese character is counted as width 2 and every other character as width 1; a break
    ''' index is recorded as soon as the running width passes maxLen.
    ''' </summary>
    Private Function buildInsertIndexList(ByVal str As String, ByVal maxLen As Integer) As ArrayList

        Dim nLineLen As Integer = 0

        Dim nIndexes As ArrayList = New ArrayList

        ' The loop starts at index 1, so the first character is never counted, and empty or
        ' one-character strings yield no breaks. Example with maxLen 4 and "ABCDEFGH": B through E
        ' bring the width to 4, F makes it 5, so index 5 is recorded and the text becomes "ABCDE",
        ' line feed, "FGH".
        For nCtr As Integer = 1 To str.Length - 1

            If IsChinese(str(nCtr)) Then
                nLineLen += 2
            Else
                nLineLen += 1
            End If


            If nLineLen > maxLen Then
                ' The width restarts at 0 rather than at the width of the breaking character, so
                ' that character is not counted toward the new line.
                nLineLen = 0
                nIndexes.Add(nCtr)
            End If

        Next

        Return nIndexes

    End Function

    ''' <summary>
    ''' Every digit is concatenated regardless of position, e.g. "第12页3" gives "123" and so 123. A
    ''' string with no digits passes "" to Convert.ToInt32, which throws, and too many digits
    ''' overflow Int32.
    ''' </summary>
    Public Function FetchDigit(str As String) As Integer

        Dim i_num As String = String.Empty

        Dim chs() As Char = str.ToCharArray
        For Each ch As Char In chs
            If Char.IsDigit(ch) Then
                i_num &= ch.ToString
            End If
        Next

        Return Convert.ToInt32(i_num)

    End Function

    'ComboBox 自动下拉宽度功能
    Function DropDownWidth(ByVal myCombo As ComboBox) As Integer
        Dim maxWidth As Integer = 0, temp As Integer = 0
        ' A throwaway Label measures each item through PreferredWidth, using the Label's own
        ' default font. An empty item list returns 0.
        Dim label1 As New Label
        Dim obj As Object
        For Each obj In myCombo.Items
            label1.Text = obj.ToString
            temp = label1.PreferredWidth '自动计算单个字符串的宽度（可自动适应中英文语言）
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next
        label1.Dispose()
        Return maxWidth
    End Function

    '------------------------------------------------------------------
    ' Draw list item
    Public Sub LB_DrawItem(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' For a valid index the default background is then painted over completely by the
        ' FillRectangle below.
        e.DrawBackground()

        '定义文字绘制的RectangleF
        Dim rectItemText As New RectangleF(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 5, e.Bounds.Height - 3)

        '定义外边框绘制的Rectangle
        Dim rectItemBorder As New Rectangle(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 3, e.Bounds.Height - 3)

        '选中状态
        Dim isSeleced As Boolean = ((e.State And DrawItemState.Selected) = DrawItemState.Selected)

        Dim index As Integer = e.Index '可写等于-1情况
        ' e.Index can be -1, for example when an empty list box gets focus; then only the
        ' background and focus rectangle are drawn.
        If index >= 0 AndAlso index < CType(sender, ListBox).Items.Count Then

            '绘制文字区域背景,Violet紫色,AliceBlue浅蓝
            Dim itemColor = If(isSeleced, Color.Violet, Color.AliceBlue)
            Dim itemBrush As New SolidBrush(itemColor)
            e.Graphics.FillRectangle(itemBrush, e.Bounds)

            '绘制文本
            Dim itemText As String = CType(sender, ListBox).Items(e.Index).ToString
            Dim drawFont As Font = New Font("宋体", 9, If(isSeleced, FontStyle.Bold, FontStyle.Regular))

            Dim drawFormat As New StringFormat
            drawFormat.Alignment = StringAlignment.Center
            drawFormat.LineAlignment = StringAlignment.Center

            '画backColor色外边框,这样picGlke背景色不覆盖Item背景
            Using borderPen As New Pen(If(isSeleced, Color.White, Color.FromArgb(-3348993)), 1), textBrush As New SolidBrush(If(isSeleced, Color.White, Color.DarkViolet))
                e.Graphics.DrawRectangle(borderPen, rectItemBorder)
                e.Graphics.DrawString(itemText, drawFont, textBrush, rectItemText, drawFormat)
            End Using
            itemBrush.Dispose()
            drawFont.Dispose()
            drawFormat.Dispose()


        End If
        e.DrawFocusRectangle() '如果是//blue文字比较有层次感，可设置为e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Splitting on a single space keeps empty fields, so "12 - Li Ming" shows "Li", and "12  Li"
    ''' with two spaces also shows "Li".
    ''' </summary>
    Public Sub LB_DrawItemEx(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()

        '定义文字绘制的RectangleF
        Dim rectItemText As New RectangleF(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 5, e.Bounds.Height - 3)

        '定义外边框绘制的Rectangle
        Dim rectItemBorder As New Rectangle(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 3, e.Bounds.Height - 3)

        '选中状态
        Dim isSeleced As Boolean = ((e.State And DrawItemState.Selected) = DrawItemState.Selected)

        Dim index As Integer = e.Index '可写等于-1情况
        If index >= 0 AndAlso index < CType(sender, ListBox).Items.Count Then

            '绘制文字区域背景,Violet紫色,AliceBlue浅蓝
            Dim itemColor = If(isSeleced, Color.Violet, Color.AliceBlue)
            Dim itemBrush As New SolidBrush(itemColor)
            e.Graphics.FillRectangle(itemBrush, e.Bounds)

            '绘制文本
            Dim itemsText As String = CType(sender, ListBox).Items(e.Index).ToString

            Dim itemText As String
            If itemsText.Split(" "c).Length > 2 Then
                ' Shows only the third space-separated field, the name of "id - name"; text with
                ' fewer than three fields is shown whole.
                itemText = itemsText.Split(" "c)(2)
            Else
                itemText = itemsText
            End If
            Dim drawFont As Font = New Font("宋体", 9, If(isSeleced, FontStyle.Bold, FontStyle.Regular))

            Dim drawFormat As New StringFormat
            drawFormat.Alignment = StringAlignment.Center
            drawFormat.LineAlignment = StringAlignment.Center

            '画backColor色外边框,这样picGlke背景色不覆盖Item背景
            Using borderPen As New Pen(If(isSeleced, Color.White, Color.FromArgb(-3348993)), 1), textBrush As New SolidBrush(If(isSeleced, Color.White, Color.DarkViolet))
                e.Graphics.DrawRectangle(borderPen, rectItemBorder)
                e.Graphics.DrawString(itemText, drawFont, textBrush, rectItemText, drawFormat)
            End Using
            itemBrush.Dispose()
            drawFont.Dispose()
            drawFormat.Dispose()


        End If
        e.DrawFocusRectangle() '如果是//blue文字比较有层次感，可设置为e.DrawFocusRectangle()
    End Sub

    Public Function GetAll(ByVal control As Control, ByVal type As Type) As IEnumerable(Of Control)

        Dim innerControls = control.Controls.Cast(Of Control)()

        ' Matches from deeper levels come before the direct children. Because GetType() is
        ' compared for equality, subclasses of the requested type are left out. The query is lazy,
        ' so it reads the Controls collections each time it is enumerated.
        Return innerControls.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(innerControls).Where(Function(c) c.GetType() = type)

    End Function


    Public Sub DrawTroll(ByVal sender As Object, Optional ByVal text As String = Nothing)

        ' Drawing through CreateGraphics happens outside the Paint event, so the control's next
        ' repaint erases it.
        Dim g As Graphics = CType(sender, Control).CreateGraphics()
        ' A null or empty text falls back to a built-in two-line message.
        Dim defaultText As String = If(String.IsNullOrEmpty(text), String.Format("诶 我又来了{0}又空一大块{1}诶嘿嘿嘿", Environment.NewLine, Environment.NewLine), text)

        Dim bounds As Rectangle = CType(sender, Control).ClientRectangle

        Dim drawFont As Font = New Font("黑体", 24, FontStyle.Bold)
        Dim drawFormat As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}

        g.Clear(Color.White)
        Using textBrush As New SolidBrush(Color.Red)
            g.DrawString(defaultText, drawFont, textBrush, CType(bounds, RectangleF), drawFormat)
        End Using
        drawFont.Dispose()
        drawFormat.Dispose()
        g.Dispose()

    End Sub

End Module
