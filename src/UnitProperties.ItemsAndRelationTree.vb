' Edits a unit's storage and inventory item lists and its relationship tree inside a WinForms user
' control. Adding an item checks the inventory limit and the amount, takes the entry selected in
' the current category tab, and either refuses a plain item already present or appends a new
' ItemInfo with a fresh UUID, then reloads the list view. Double-clicking a row opens a dialog for
' entries whose second field is 5082066, or otherwise shows a text box editor over the amount
' column; that editor's Leave handler writes the number back through ModiAmount. Removing deletes
' the selected rows. Selecting a relationship node fills the UUID, name and value boxes and
' records the node in _Editing_Relationship_Node, which the value box's TextChanged handler reads
' to write numbers back.
Imports System.Globalization
Imports ELCL = EnumaElish.Libs.Common

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Backing lists for storage (selector 0) and inventory (selector 1). Row i of each list view
    ''' is treated as element i of its list: CheckContain's index selects a row, and RemoveItem and
    ''' ModiAmount index these lists with row indices. In each ItemInfo, w(1) is compared as the
    ''' item ID and w(2) holds the amount.
    ''' </summary>
    Private _StorageIteminfoClasses, _InventoryIteminfoClasses As List(Of ELCL.ItemInfo)
    ''' <summary>
    ''' Editor text boxes, picked by the position of the list view's name in _Lv_List_Sender_Names.
    ''' </summary>
    Private _Lv_Editor_TextBox_Controls As List(Of Control)
    ''' <summary>
    ''' Hit info and row index captured on double-click and read later by ModifyEnd when the editor
    ''' loses focus; a new double-click overwrites both.
    ''' </summary>
    Private _Lv_HitInfo As ListViewHitTestInfo
    Private _Lv_ModiIndex As Integer
    ''' <summary>
    ''' _Editing_Relationship_Node is set by tvRelationship_AfterSelect and read by
    ''' RelationShipEditEnd; the root node is the level-0 ancestor of the selection.
    ''' </summary>
    Private _Editing_Relationship_Node, _Effect_Relationship_RootNode As TreeNode

#Region "物品›添加物品"
    ''' <summary>
    ''' Shared by both add buttons. Only sender.Name tells storage from inventory, so the button
    ''' names must match the strings compared here.
    ''' </summary>
    Private Sub btnAddItem_Click(sender As Button, e As EventArgs) Handles btnAddToInventory.Click, btnAddToStorage.Click
        ' The check uses >=, so a full inventory is refused too. For example, with a limit of 40
        ' and 40 rows, adding stops here. Storage has no limit check.
        If sender.Name = "btnAddToInventory" AndAlso lvInventoryItems.Items.Count >= _TotalInvSize Then
            MsgBox($"已达到/超出背包上限【{_TotalInvSize}】个，继续添加物品将导致游戏BUG，取消添加。{Environment.NewLine}如超出上限，请整理背包物品数量，否则将会导致BUG。", vbExclamation, "创世")
            Return
        End If

        ' The empty and number checks come first, and OrElse skips CDbl when either fails.
        If tbAddItemAmount.Text.Trim = String.Empty OrElse Not IsNumeric(tbAddItemAmount.Text) OrElse CDbl(tbAddItemAmount.Text) = 0 Then
            MsgBox("输入想要添加的物品的数量。", vbExclamation, "创世")
            tbAddItemAmount.Focus()
        Else
            ' Assumes the list box is the first control on each category tab.
            Dim OptSelectedItemIndex As Integer = CType(tcItemCata.SelectedTab.Controls(0), ListBox).SelectedIndex
            If OptSelectedItemIndex < 0 Then
                MsgBox("请选择想要添加的物品。", vbExclamation, "创世")
            Else
                ' IsNumeric also accepts decimals, and CInt rounds them. For example, "2.5" passes
                ' the checks above and becomes 2.
                Dim Amount As Integer = CInt(tbAddItemAmount.Text)
                ' IIf returns Object. The list view is used only for the duplicate case, and
                ' OptListInfo selects the backing list: 0 for storage, 1 for inventory.
                Dim OptList As ListView = IIf(sender.Name = "btnAddToStorage",
                                          lvStorageItems,
                                          lvInventoryItems)
                Dim OptListInfo = IIf(sender.Name = "btnAddToStorage",
                                        0,
                                        1)
                ' The list box row index is used as a position in the category dictionary, so the
                ' list box must show entries in the dictionary's enumeration order.
                Dim NewItemName As String = _GBInfo.IDAllItemInfo(tcItemCata.SelectedIndex).Values.ToArray(OptSelectedItemIndex)
                Dim NewItemID As Integer = _GBInfo.IDAllItemInfo(tcItemCata.SelectedIndex).Keys.ToArray(OptSelectedItemIndex)

                ' Index of the first entry with this ID in the target list, or -1.
                Dim Contained As Integer = CheckContain(OptListInfo, NewItemID)
                Dim IsSpecialItem As Integer
                ' An ID missing from the special-item table counts as kind 0.
                If Not _GBInfo.IDSpecialItemInfo.TryGetValue(NewItemID, IsSpecialItem) Then IsSpecialItem = 0
                Dim ToAdd As Boolean = True
                ' Kinds 2 and 1 always append a new entry with the amount forced to 1 and extra
                ' fields of 100 (two or one), even when the ID is already present. Kind 0 appends
                ' the typed amount only when the ID is absent.
                Select Case IsSpecialItem
                    Case 2
                        Amount = 1
                        AddItem(OptListInfo, New List(Of Integer) From {1, NewItemID, Amount, 100, 100})
                    Case 1
                        Amount = 1
                        AddItem(OptListInfo, New List(Of Integer) From {1, NewItemID, Amount, 100})
                    Case 0
                        If Contained = -1 Then
                            AddItem(OptListInfo, New List(Of Integer) From {1, NewItemID, Amount})
                        Else
                            MsgBox($"所选物品【{NewItemName}】已存在", vbInformation, "创世")
                            ToAdd = False
                            OptList.Items(Contained).Selected = True
                            OptList.Focus()
                            ' Returning here skips the reload and leaves _Changed untouched.
                            Return
                        End If
                End Select

                If ToAdd Then
                    If sender.Name = "btnAddToStorage" Then
                        LoadStorageItems(True)
                    Else
                        LoadInventoryItems(True)
                        ' The size notice is refreshed only for inventory additions.
                        UpdateInvSizeNotice()
                    End If
                End If

                ' Adds made during initialisation do not mark the unit as changed.
                If Not _IsOnInit Then _Changed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear scan comparing w(1) with the ID; the first match wins.
    ''' </summary>
    Private Function CheckContain(OptListInfo As Integer, ItemID As Integer) As Integer
        Select Case OptListInfo
            Case 0
                For Each ii As ELCL.ItemInfo In _StorageIteminfoClasses
                    If ii.w(1) = ItemID Then
                        CheckContain = _StorageIteminfoClasses.IndexOf(ii)
                        Exit Function
                    End If
                Next
                CheckContain = -1
            Case 1
                For Each ii As ELCL.ItemInfo In _InventoryIteminfoClasses
                    If ii.w(1) = ItemID Then
                        CheckContain = _InventoryIteminfoClasses.IndexOf(ii)
                        Exit Function
                    End If
                Next
                CheckContain = -1
        End Select

    End Function

    ''' <summary>
    ''' The UUID is regenerated until it matches no q in the target list, so q stays unique within
    ''' that list. The new entry is appended and therefore becomes the last row after reloading.
    ''' </summary>
    Private Sub AddItem(OptListInfo As Integer, ItemAryInfo As List(Of Integer), Optional ItemExtendedInfo As String = "")
        Select Case OptListInfo
            Case 0
                Dim SelectedItemUUID As String
                Dim IsDup As Boolean
                Do
                    IsDup = False
                    SelectedItemUUID = DataOperator.GenerateUUID()
                    For Each si As ELCL.ItemInfo In _StorageIteminfoClasses
                        If si.q = SelectedItemUUID Then
                            IsDup = True
                            Exit For
                        End If
                    Next
                Loop While IsDup
                _StorageIteminfoClasses.Add(New ELCL.ItemInfo() With
                                            {.q = SelectedItemUUID,
                                             .w = ItemAryInfo,
                                             .e = ItemExtendedInfo})
            Case 1
                Dim SelectedItemUUID As String
                Dim IsDup As Boolean
                Do
                    IsDup = False
                    SelectedItemUUID = DataOperator.GenerateUUID()
                    For Each si As ELCL.ItemInfo In _InventoryIteminfoClasses
                        If si.q = SelectedItemUUID Then
                            IsDup = True
                            Exit For
                        End If
                    Next
                Loop While IsDup
                _InventoryIteminfoClasses.Add(New ELCL.ItemInfo() With
                                            {.q = SelectedItemUUID,
                                             .w = ItemAryInfo,
                                             .e = ItemExtendedInfo})
                ' Counts currency entries added to the inventory; storage additions are not
                ' counted.
                If _Currencies.Contains(ItemAryInfo(1)) Then _CurrencyCount += 1
        End Select
    End Sub

#End Region

#Region "物品›设置物品数量，双击LV元素修改，效果等"

    ''' <summary>
    ''' Owner draw: when the view has lost focus, selected rows are still painted in the highlight
    ''' colour instead of the default unfocused look. The text is drawn by lvItems_DrawSubItem.
    ''' </summary>
    Private Sub lvItems_DrawItem(sender As ListView, e As DrawListViewItemEventArgs) Handles lvStorageItems.DrawItem, lvInventoryItems.DrawItem
        If sender.Focused = False AndAlso e.Item.Selected Then
            Dim bounds As Rectangle = e.Bounds
            ' The fill starts at the label's left edge, leaving any image or check box area to the
            ' left unpainted.
            Dim offset As Integer = e.Item.GetBounds(ItemBoundsPortion.Label).Left
            Dim dim_rt As New Rectangle(offset, bounds.Top, bounds.Width - offset, bounds.Height)
            e.Graphics.FillRectangle(SystemBrushes.Highlight, dim_rt)
        Else
            e.DrawDefault = True
        End If
    End Sub

    Private Sub lvItems_DrawColumnHeader(sender As ListView, e As DrawListViewColumnHeaderEventArgs) Handles lvStorageItems.DrawColumnHeader, lvInventoryItems.DrawColumnHeader
        e.DrawDefault = True
    End Sub

    ''' <summary>
    ''' Draws highlighted text for selected rows while unfocused, over the fill from
    ''' lvItems_DrawItem. For example, a label at x=20 gives offset 19, and a sub-item at x=100 with
    ''' width 80 becomes a rectangle at x=119 with width 60; column 0 uses the label width instead.
    ''' </summary>
    Private Sub lvItems_DrawSubItem(sender As ListView, e As DrawListViewSubItemEventArgs) Handles lvStorageItems.DrawSubItem, lvInventoryItems.DrawSubItem
        If sender.Focused = False AndAlso e.Item.Selected Then
            Dim bounds As Rectangle = e.SubItem.Bounds
            Dim IB_left As Rectangle = e.Item.GetBounds(ItemBoundsPortion.Label)
            Dim offset As Integer = IB_left.Left - 1
            Dim dim_rt As New Rectangle(bounds.Left + offset,
                                    bounds.Top,
                                    If(e.ColumnIndex = 0,
                                        IB_left.Width,
                                        bounds.Width - offset - 1),
                                    bounds.Height)
            ' 定义文字格式
            Dim flags As TextFormatFlags

            ' Maps the column alignment onto text flags so highlighted text lines up with the
            ' normally drawn text.
            Select Case sender.Columns(e.ColumnIndex).TextAlign
                Case HorizontalAlignment.Right
                    flags = TextFormatFlags.Right
                Case HorizontalAlignment.Center
                    flags = TextFormatFlags.HorizontalCenter
                Case Else
                    flags = TextFormatFlags.Default
            End Select

            ' 描绘 SubItem
            TextRenderer.DrawText(e.Graphics,
                              e.SubItem.Text,
                              sender.Font,
                              dim_rt,
                              SystemColors.HighlightText,
                              flags Or
                                  TextFormatFlags.SingleLine Or
                                  TextFormatFlags.Default Or
                                  TextFormatFlags.VerticalCenter Or
                                  TextFormatFlags.WordEllipsis)
        Else
            e.DrawDefault = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the dialog's values on OK and Nothing on cancel. The empty list assigned first is
    ''' always replaced by one of the two results, set before the dialog is disposed.
    ''' </summary>
    Private Function CreateOrModiDH(Optional item As List(Of Integer) = Nothing, Optional isModi As Boolean = False) As List(Of Integer)
        CreateOrModiDH = New List(Of Integer)

        ' The DHProperties control sits at the top of the dialog, and both buttons are placed just
        ' below its height. The two 133-pixel buttons fit side by side within the 279-pixel client
        ' width.
        Dim dh As New DHProperties
        Dim frmGainDH As New Form With {.ClientSize = New Size(279, 70),
                                        .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog,
                                        .MaximizeBox = False,
                                        .StartPosition = FormStartPosition.CenterParent,
                                        .ShowInTaskbar = False,
                                        .Text = $"{IIf(isModi, "修改", "添加")}道魂"}
        Dim btnOK As New Button With {.Name = "btnOK",
                                        .Location = New Point(4, dh.Height + 2),
                                        .Size = New Size(133, 32),
                                        .Text = "确定"}
        Dim btnCancel As New Button With {.Name = "btnCancel",
                                        .Location = New Point(140, dh.Height + 2),
                                        .Size = New Size(133, 32),
                                        .Text = "取消"}
        frmGainDH.Controls.Add(dh)
        frmGainDH.Controls.Add(btnOK)
        frmGainDH.Controls.Add(btnCancel)

        ' Setting DialogResult before Close makes ShowDialog return OK. Cancel only closes the
        ' form, which a modal WinForms form reports as Cancel.
        AddHandler btnOK.Click, Sub(sender As Object, e As EventArgs)
                                    frmGainDH.DialogResult = DialogResult.OK
                                    frmGainDH.Close()
                                End Sub
        AddHandler btnCancel.Click, Sub(sender As Object, e As EventArgs)
                                        With frmGainDH
                                            .Close()
                                        End With
                                    End Sub

        ' Only a 7-element list is preloaded into the control. It is copied first, so edits made
        ' in the dialog do not reach the stored list unless OK is pressed.
        If item IsNot Nothing AndAlso item.Count = 7 Then
            Dim cItems As New List(Of Integer)
            For Each i As Integer In item
                cItems.Add(i)
            Next
            dh.SetDHProper(cItems)
        End If

        If frmGainDH.ShowDialog(Me) = DialogResult.OK Then
            CreateOrModiDH = dh.GenerateCurrentProper()
        Else
            CreateOrModiDH = Nothing
        End If
        frmGainDH.Dispose()
    End Function

    ''' <summary>
    ''' Picks the backing list by the lowercased view name. Any other name, such as lvAddLucks,
    ''' matches no case and returns False, so its double-clicks go to the text editor path.
    ''' </summary>
    Private Function CheckIfDH(useName As String, idx As Integer) As Boolean
        Select Case useName.ToLower
            Case "lvstorageitems"
                CheckIfDH = (_StorageIteminfoClasses(idx).w(1) = 5082066) '道魂第二个参数为5082066
            Case "lvinventoryitems"
                CheckIfDH = (_InventoryIteminfoClasses(idx).w(1) = 5082066) '道魂第二个参数为5082066
        End Select

    End Function

    ''' <summary>
    ''' Replaces the whole w list only when the dialog returns 7 values; cancel returns False.
    ''' Callers must reload the view themselves.
    ''' </summary>
    Private Function ModiDH(useName As String, idx As Integer) As Boolean
        Select Case useName.ToLower
            Case "lvstorageitems"
                Dim dh As List(Of Integer) = CreateOrModiDH(_StorageIteminfoClasses(idx).w, True)
                If dh IsNot Nothing AndAlso dh.Count = 7 Then
                    _StorageIteminfoClasses(idx).w = dh
                    Return True
                Else
                    Return False
                End If
            Case "lvinventoryitems"
                Dim dh As List(Of Integer) = CreateOrModiDH(_InventoryIteminfoClasses(idx).w, True)
                If dh IsNot Nothing AndAlso dh.Count = 7 Then
                    _InventoryIteminfoClasses(idx).w = dh
                    Return True
                Else
                    Return False
                End If
        End Select

    End Function

    ''' <summary>
    ''' Handles three list views. The hit row index is stored for ModifyEnd, which runs later from
    ''' the editor's Leave event.
    ''' </summary>
    Private Sub lvItems_MouseDoubleClick(sender As ListView, e As MouseEventArgs) Handles lvStorageItems.MouseDoubleClick, lvInventoryItems.MouseDoubleClick, lvAddLucks.MouseDoubleClick
        _Lv_HitInfo = sender.HitTest(e.X, e.Y)
        _Lv_ModiIndex = _Lv_HitInfo.Item.Index

        If CheckIfDH(sender.Name, _Lv_ModiIndex) Then
            If ModiDH(sender.Name, _Lv_ModiIndex) Then
                If sender.Name.Contains("Storage") Then
                    LoadStorageItems(False)
                Else
                    LoadInventoryItems(False)
                End If
                _Changed = True
            End If
        Else
            Console.WriteLine($"LV Sender : {sender.Name} . Idx : {_Lv_List_Sender_Names.IndexOf(sender.Name)}")
            ' The editor is chosen by the view's position in _Lv_List_Sender_Names, so that list
            ' and _Lv_Editor_TextBox_Controls must be in the same order.
            Dim ed As TextBox = CType(_Lv_Editor_TextBox_Controls(_Lv_List_Sender_Names.IndexOf(sender.Name)), TextBox)
            ' Only sub-items whose left edge lies between column 0's width and the sum of the
            ' first two widths are edited. For example, with widths 120 and 60, a sub-item
            ' starting at 120 is accepted, while one at 0 or 200 is ignored.
            If _Lv_HitInfo.SubItem.Bounds.Left < sender.Columns(0).Width OrElse
             _Lv_HitInfo.SubItem.Bounds.Left > sender.Columns(0).Width +
             sender.Columns(1).Width Then

                Exit Sub
            Else
                ' column 1 is active
                ed.Bounds = New Rectangle(_Lv_HitInfo.SubItem.Bounds.X + 7, _Lv_HitInfo.SubItem.Bounds.Y + 17, _Lv_HitInfo.SubItem.Bounds.Width + 2, _Lv_HitInfo.SubItem.Bounds.Height)
                ed.Text = _Lv_HitInfo.SubItem.Text
                ' A Leave handler is added for each edit and removed in ModifyEnd, so only one
                ' subscription is active at a time.
                AddHandler ed.Leave, AddressOf tbEdit_ModifyEnd
                ed.Select()
                ed.Show()

            End If
        End If
    End Sub

    ''' <summary>
    ''' The editor's name position in _Lv_Editor_Sender_Names becomes the selector ModiAmount uses:
    ''' 0 for storage, 1 for inventory, 2 for status.
    ''' </summary>
    Private Sub tbEdit_ModifyEnd(sender As Object, e As EventArgs)
        Console.WriteLine($"Sender : {DirectCast(sender, Control).Name}")
        Call ModifyEnd(sender, _Lv_Editor_Sender_Names.IndexOf(DirectCast(sender, Control).Name))
    End Sub

    Private Sub ModifyEnd(sender As TextBox, Optional lv As Integer = 0)
        ' An editor left empty or without a whole number keeps the old amount.
        Dim val As Integer
        Dim isNumber As Boolean = Integer.TryParse(sender.Text, val)

        ' The cell is updated directly, so storage and inventory need no reload after the amount
        ' changes.
        If isNumber Then _Lv_HitInfo.SubItem.Text = val

        sender.Hide()
        ' Writes to the row captured at double-click time, not to the current selection.
        If isNumber Then Call ModiAmount(lv, _Lv_ModiIndex, val)
        RemoveHandler sender.Leave, AddressOf tbEdit_ModifyEnd
    End Sub

    ''' <summary>
    ''' Case 2 sets a status duration and rebuilds the status view. Cases 0 and 1 only change w(2),
    ''' because ModifyEnd has already updated the cell. _Changed is set for every selector.
    ''' </summary>
    Private Sub ModiAmount(iLis As Integer, idx As Integer, val As Integer)
        _Changed = True
        Select Case iLis
            Case 0
                _StorageIteminfoClasses(idx).w(2) = val
            Case 1
                _InventoryIteminfoClasses(idx).w(2) = val
            Case 2
                _StatusInfo.Items(idx).Duration = val
                Console.WriteLine($"Val : {val}")
                RenewStatusListView()
        End Select
    End Sub

    ''' <summary>
    ''' Two passes over categories 0 to 5: first an exact name match, then the first name containing
    ''' the text, in category order. The first hit selects the tab and the list row. Empty text has
    ''' no exact match, so the second pass selects the first entry of the first non-empty category.
    ''' </summary>
    Private Sub SearchItem(sender As ElriVelComboBox, e As EventArgs)
        Dim IsFounded As Boolean = False
        Dim ItemIndex As Integer

        For i = 0 To 5
            For Each kvp As KeyValuePair(Of Integer, String) In _GBInfo.IDAllItemInfo(i)
                If kvp.Value = sender.Text Then
                    ' The row is found by value lookup, so among duplicate names the first one's
                    ' position is used.
                    ItemIndex = Array.IndexOf(_GBInfo.IDAllItemInfo(i).Values.ToArray, kvp.Value)
                    tcItemCata.SelectedIndex = i
                    CType(tcItemCata.TabPages(i).Controls(0), ListBox).SelectedIndex = ItemIndex
                    IsFounded = True
                    Exit For
                End If
            Next
            If IsFounded Then Exit For
        Next

        If Not IsFounded Then
            For i = 0 To 5
                For Each kvp As KeyValuePair(Of Integer, String) In _GBInfo.IDAllItemInfo(i)
                    If kvp.Value.Contains(sender.Text) Then
                        ItemIndex = Array.IndexOf(_GBInfo.IDAllItemInfo(i).Values.ToArray, kvp.Value)
                        tcItemCata.SelectedIndex = i
                        CType(tcItemCata.TabPages(i).Controls(0), ListBox).SelectedIndex = ItemIndex
                        IsFounded = True
                        Exit For
                    End If
                Next
                If IsFounded Then Exit For
            Next
        End If

    End Sub

#End Region

#Region "物品›删除物品"

    Private Sub btnItemRemove_Click(sender As Button, e As EventArgs) Handles btnRemoveFromInventory.Click, btnRemoveFromStorage.Click
        ' 0 for storage, 1 for inventory, as in RemoveItem. The size notice below is refreshed for
        ' both.
        Dim OptList As Object = IIf(sender.Name = "btnRemoveFromStorage", 0, 1)

        RemoveItem(OptList)

        UpdateInvSizeNotice()
    End Sub

    ''' <summary>
    ''' The selected indices are copied before the loop because each reload rebuilds the view.
    ''' Reversing the list removes later rows first, so earlier indices stay valid. For example,
    ''' selecting 2 and 5 removes 5 and then 2. _Changed is set even when nothing is selected.
    ''' </summary>
    Private Sub RemoveItem(OptList As Integer)
        Dim i As List(Of Integer)
        Select Case OptList
            Case 0
                i = lvStorageItems.SelectedIndices.Cast(Of Integer).ToList
                i.Reverse()
                For Each idx As Integer In i
                    _StorageIteminfoClasses.RemoveAt(idx)
                    LoadStorageItems(False)
                Next
            Case 1
                i = lvInventoryItems.SelectedIndices.Cast(Of Integer).ToList
                i.Reverse()
                For Each idx As Integer In i
                    _InventoryIteminfoClasses.RemoveAt(idx)
                    LoadInventoryItems(False)
                Next
        End Select
        _Changed = True
    End Sub

#End Region

#Region "关系 Relationship"
    ''' <summary>
    ''' Right-click menu rules: root nodes 0, 2 and 11 allow neither action; level-1 nodes with text
    ''' allow removing the named entry; any other node allows adding.
    ''' </summary>
    Private Sub tvRelationship_NodeMouseClick(sender As TreeView, e As TreeNodeMouseClickEventArgs) Handles tvRelationship.NodeMouseClick
        tsmiRemoveRelation.Text = "移除"
        sender.SelectedNode = e.Node
        If e.Button = MouseButtons.Right Then
            If e.Node.Level = 0 AndAlso (e.Node.Index = 11 Or e.Node.Index = 0 Or e.Node.Index = 2) Then
                tsmiRemoveRelation.Enabled = False
                tsmiAddRelation.Enabled = False
            Else
                If e.Node.Level = 1 Then
                    If e.Node.Text <> String.Empty Then
                        tsmiRemoveRelation.Text = $"移除【{GetRelationData(e.Node)}】"
                        tsmiRemoveRelation.Enabled = True
                    Else
                        tsmiRemoveRelation.Enabled = False
                    End If
                    tsmiAddRelation.Enabled = False
                Else
                    tsmiRemoveRelation.Enabled = False
                    tsmiAddRelation.Enabled = True
                End If
            End If
            cmsEditRelationShip.Show(sender, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Needs a level-1 node. Parents 12 and 13 are JObjects whose property names are UUIDs, picked
    ''' by the child's position. Parent 7 is the single married UUID, parent 11 returns the intimacy
    ''' value itself, and any other parent is a list of UUID strings indexed by the child's
    ''' position. Child order must therefore match the data order.
    ''' </summary>
    Private Function GetRelationData(ByRef node As TreeNode) As String
        Dim idx As Integer = node.Parent.Index
        Select Case idx
            Case 12, 13
                Return _RelationShip.GetNameFromUUID(CType(_RelationShip.Infos(idx), Newtonsoft.Json.Linq.JObject).Properties()(node.Index).Name)
            Case 7
                Return _RelationShip.GetNameFromUUID(_RelationShip.Married)
            Case 11
                Return _RelationShip.IntimToPlayerUnit
            Case Else
                Return _RelationShip.GetNameFromUUID(CType(_RelationShip.Infos(idx), List(Of String))(node.Index))
        End Select
    End Function

    Private Function GetNodeRootIndex(ByRef node As TreeNode) As Integer
        Return node.Index
    End Function

    Private Sub tvRelationship_AfterSelect(sender As TreeView, e As TreeViewEventArgs) Handles tvRelationship.AfterSelect
        ' A level-1 node is resolved to its parent; any other node is used as itself.
        Dim iParent As TreeNode = IIf(e.Node.Level = 1, e.Node.Parent, e.Node)

        ' Everything is cleared and disabled first, so each branch enables only what applies, and
        ' a root selection leaves the boxes empty.
        tbRelationUUID.Text = String.Empty
        tbRelationName.Text = String.Empty
        tbRelationValue.Text = String.Empty
        tbRelationValue.Enabled = False
        btnReplaceUnit.Enabled = False
        _Editing_Relationship_Node = Nothing
        _Effect_Relationship_RootNode = GetEffectRootNode(e.Node)

        Select Case GetNodeRootIndex(iParent)
            Case 12 '其他关系
                If e.Node.Level = 1 Then
                    Dim idx As Integer = e.Node.Index
                    ' For other relationships, the property name is shown as the UUID and the
                    ' property value as the editable value.
                    tbRelationUUID.Text = CType(_RelationShip.OtherRelationships("d"), Newtonsoft.Json.Linq.JObject).Properties()(idx).Name
                    tbRelationName.Text = GetRelationData(e.Node)
                    tbRelationValue.Text = CType(_RelationShip.OtherRelationships("d"), Newtonsoft.Json.Linq.JObject).Properties()(idx).Value

                    tbRelationValue.Enabled = True
                    btnReplaceUnit.Enabled = True
                    ' Assigned after the value box is filled, so the TextChanged raised by filling
                    ' it finds no node and writes nothing back.
                    _Editing_Relationship_Node = e.Node
                End If
            Case 13 '仇人
                ' Like the bond book, a uuid-keyed object, shown with neither value editing nor
                ' replacing.
                If e.Node.Level = 1 Then
                    tbRelationUUID.Text = CType(_RelationShip.Infos(13), Newtonsoft.Json.Linq.JObject).Properties()(e.Node.Index).Name
                    tbRelationName.Text = GetRelationData(e.Node)
                    _Editing_Relationship_Node = e.Node
                End If
            Case 7 '婚姻状态
                If e.Node.Level = 1 Then
                    tbRelationUUID.Text = _RelationShip.Married
                    tbRelationName.Text = GetRelationData(e.Node)
                    tbRelationValue.Enabled = False
                    ' Replacing is allowed only when the node has text and the married UUID is 6
                    ' characters long.
                    If e.Node.Text.Length > 0 AndAlso _RelationShip.Married.Length = 6 Then
                        btnReplaceUnit.Enabled = True
                    Else
                        btnReplaceUnit.Enabled = False
                    End If
                    _Editing_Relationship_Node = e.Node
                End If
            Case 11 '亲密度
                If e.Node.Level = 1 Then
                    ' For the player unit, intimacy shows 0 and cannot be edited.
                    If Not IsPlayer Then
                        tbRelationValue.Text = GetRelationData(e.Node)
                        tbRelationValue.Enabled = True
                    Else
                        tbRelationValue.Text = 0
                        tbRelationValue.Enabled = False
                    End If
                    _Editing_Relationship_Node = e.Node
                End If
            ' Remaining roots hold lists of UUID strings: replacing is enabled and the value box
            ' stays disabled.
            Case Else
                If e.Node.Level = 1 Then
                    Dim idx As Integer = e.Node.Index
                    tbRelationUUID.Text = CType(_RelationShip.Infos(iParent.Index), List(Of String))(idx)
                    tbRelationName.Text = GetRelationData(e.Node)

                    tbRelationValue.Enabled = False
                    btnReplaceUnit.Enabled = True
                    _Editing_Relationship_Node = e.Node
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Recurses up the parents until it reaches the level-0 ancestor.
    ''' </summary>
    Private Function GetEffectRootNode(tnode As TreeNode) As TreeNode
        If tnode.Level = 0 Then
            Return tnode
        Else
            Return GetEffectRootNode(tnode.Parent)
        End If
    End Function

    ''' <summary>
    ''' Runs on every keystroke and also when selection code sets the box, so outside initialisation
    ''' merely filling the box marks the unit as changed.
    ''' </summary>
    Private Sub RelationShipEditEnd(sender As TextBox, e As EventArgs) Handles tbRelationValue.TextChanged
        If _IsOnInit = False Then _Changed = True
        ' Skips an empty box or a lone "-", so typing a negative number writes nothing until a
        ' digit follows.
        If tbRelationValue.TextLength = 0 OrElse
            (tbRelationValue.Text.Length = 1 AndAlso tbRelationValue.Text = "-") Then
            Exit Sub
        End If
        If _Editing_Relationship_Node IsNot Nothing AndAlso _Editing_Relationship_Node.Level = 1 Then
            ' The number format is fixed to "." and "-" whatever the current culture. For example,
            ' "-1.5" parses to -1.5; text that is no number is not written.
            Dim d As Double
            If Not Double.TryParse(tbRelationValue.Text, NumberStyles.Float Or NumberStyles.AllowThousands, New NumberFormatInfo() With {.NegativeSign = "-", .NumberDecimalSeparator = "."}, d) Then Exit Sub
            ' Only intimacy (parent 11) and other relationships (parent 12) are written back. For
            ' example, typing 12 on an other-relationship node for a unit named X stores 12 and
            ' shows "X:12"; intimacy nodes show just the number.
            If _Editing_Relationship_Node.Parent.Index = 11 Then
                _RelationShip.IntimToPlayerUnit = d
                _Editing_Relationship_Node.Text = d
            ElseIf _Editing_Relationship_Node.Parent.Index = 12 Then
                CType(_RelationShip.OtherRelationships("d"), Newtonsoft.Json.Linq.JObject).Properties()(_Editing_Relationship_Node.Index).Value = d
                _Editing_Relationship_Node.Text = $"{GetRelationData(_Editing_Relationship_Node)}:{d}"
            End If
        End If
    End Sub

#End Region

End Class
