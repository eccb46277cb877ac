' Edits the relationship lists of the unit shown in this control and copies each change into the
' other unit's record in the save data. AddRelation, ModifyUnit and RemoveUnit read the category
' and slot from the tree. They get a unit index from AddOrReplaceUnit, where -2 means cancel and
' -1 means the "无" row. Each then calls the matching Add, Change or Remove helper for the other
' side and updates _RelationShip. The helpers load the other unit with GetUnitRelation, change it,
' and store it back with ReplaceRelation into the DataUnit JObject in JInfo, keeping both units'
' "d" tables and the intimacy toward the player in step. Each completed edit rebuilds the tree,
' reselects a node and raises OnTargetUnitEdited with the other unit's UUID.
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds one JObject per loaded data file. Unit records are read from and written to the entry
    ''' chosen by GetDataOrgFilenameIndex("DataUnit"), at the path allUnit.&lt;uuid&gt;.x.
    ''' </summary>
    Dim JInfo As List(Of JObject)

    ''' <summary>
    ''' Shows a modal picker over GlobalUnitList and returns the chosen unit's position in
    ''' GlobalUnitUUIDIndex as a string. It returns "-1" for the "无" row in parent mode and "-2"
    ''' when the dialog closes without OK. Callers convert the result with CInt and treat negatives
    ''' as no unit. The unfiltered branch relies on GlobalUnitList.Values and GlobalUnitUUIDIndex
    ''' sharing one order.
    ''' </summary>
    Private Function AddOrReplaceUnit(Optional ifParent As Boolean = False) As String
        '添加或者替换对象的通用函数
        Dim btnCancel As Button, btnSubmit As Button
        ' The dialog is built in code on each call: the list on top, the filter box under it, then
        ' OK and Cancel side by side.
        Dim formUnitPick As New Form
        formUnitPick.Size = New Size(240, 337)
        formUnitPick.FormBorderStyle = FormBorderStyle.FixedSingle
        formUnitPick.MaximizeBox = False
        formUnitPick.MinimizeBox = False
        formUnitPick.ShowIcon = False
        formUnitPick.ShowInTaskbar = False
        formUnitPick.Text = $"选择{IIf(ifParent, "义父母", String.Empty)}角色/NPC"

        Dim listUnitPick As ListBox
        Dim cbUnitFilter As ElriVelComboBox
        listUnitPick = New ListBox With {.Size = New Size(formUnitPick.ClientRectangle.Width, 234), .Location = New Point(0, 0), .Name = "UnitPick", .BorderStyle = BorderStyle.None}
        ' In parent mode row 0 is "无", so every unit row sits one place below its index; the
        ' result is corrected for this after the dialog closes.
        If ifParent = True Then
            listUnitPick.Items.Add("无")
        End If
        listUnitPick.Items.AddRange(_GBInfo.GlobalUnitList.Values.ToArray)
        ' Row 0 is selected up front, so OK without a click returns the first row, or "无" in
        ' parent mode.
        listUnitPick.SelectedIndex = 0
        listUnitPick.DrawMode = DrawMode.OwnerDrawFixed
        listUnitPick.ItemHeight = 23

        ' Stays empty until the filter text changes; the OK branch reads it only when the filter
        ' box holds text.
        Dim DictUnit As New Dictionary(Of String, String)
        AddHandler listUnitPick.DrawItem, AddressOf modMain.LB_DrawItem

        cbUnitFilter = New ElriVelComboBox With {.Size = New Size(formUnitPick.ClientRectangle.Width, 29), .Location = New Point(0, listUnitPick.Height + 2)}

        btnSubmit = New Button With {.Text = "确定", .Size = New Size((formUnitPick.ClientRectangle.Width / 2) - 1, 29), .Location = New Point(0, cbUnitFilter.Top + cbUnitFilter.Height + 2)}
        btnCancel = New Button With {.Text = "取消", .Size = New Size((formUnitPick.ClientRectangle.Width / 2) - 1, 29), .Location = New Point((formUnitPick.ClientRectangle.Width / 2) + 1, btnSubmit.Location.Y)}

        ' OK closes only when a row is selected, as a filter with no match leaves none.
        AddHandler btnSubmit.Click, Sub(senderr, ee)
                                        If listUnitPick.SelectedIndex >= 0 Then formUnitPick.DialogResult = System.Windows.Forms.DialogResult.OK
                                    End Sub

        ' Typing lists only the units whose name contains the text, with their UUIDs in DictUnit in
        ' list order; with the text cleared the whole list, "无" included, comes back.
        AddHandler cbUnitFilter.TextChanged,
            Sub(ss, ee)
                DictUnit.Clear()
                listUnitPick.Items.Clear()
                If ifParent AndAlso String.IsNullOrEmpty(cbUnitFilter.Text) Then listUnitPick.Items.Add("无")
                For Each unit As KeyValuePair(Of String, String) In _GBInfo.GlobalUnitList
                    ' String.Contains is case-sensitive, and an empty text matches every name,
                    ' which is how clearing the box restores the full list.
                    If unit.Value.Contains(cbUnitFilter.Text) Then
                        DictUnit.Add(unit.Key, unit.Value)
                        listUnitPick.Items.Add(unit.Value)
                    End If
                Next
                If listUnitPick.Items.Count > 0 Then listUnitPick.SelectedIndex = 0
            End Sub

        formUnitPick.Controls.Add(listUnitPick)
        formUnitPick.Controls.Add(cbUnitFilter)
        formUnitPick.Controls.Add(btnSubmit)
        formUnitPick.Controls.Add(btnCancel)
        formUnitPick.StartPosition = FormStartPosition.CenterScreen
        ' Esc acts as the Cancel button, and any close other than OK, including the window's close
        ' box, ends in the -2 result below.
        formUnitPick.CancelButton = btnCancel

        If formUnitPick.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' With an empty filter the row index maps straight onto GlobalUnitUUIDIndex, minus one
            ' for the "无" row in parent mode: in parent mode row 3 gives 2 and "无" gives -1. With
            ' filter text, the selected row's UUID is taken from DictUnit and looked up in
            ' GlobalUnitUUIDIndex, since "无" is never listed then.
            If String.IsNullOrEmpty(cbUnitFilter.Text) Then
                '单击时没有随机文本，则判断
                If ifParent Then
                    '如果是选择义父母，那需要判断是不是选择了空对象。因为列表中的第一个为空选项.-
                    AddOrReplaceUnit = CStr(listUnitPick.SelectedIndex - 1)
                Else
                    AddOrReplaceUnit = CStr(listUnitPick.SelectedIndex)
                End If
            Else
                '否则默认为栽入该随机文本选项
                AddOrReplaceUnit = CStr(_GBInfo.GlobalUnitUUIDIndex.IndexOf(DictUnit.Keys(listUnitPick.SelectedIndex)))
            End If
        Else
            AddOrReplaceUnit = CStr(-2)
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its values have been read.
        formUnitPick.Dispose()
    End Function

    ''' <summary>
    ''' Replaces the unit in the selected tree slot; selection is the category (the parent node's
    ''' index) and ParentIndex is the slot inside it. The picker runs in parent mode only for
    ''' category 0, so only birth parents can be set to "无". Each case first updates the other side
    ''' through its Change helper with the old and new UUID, then overwrites the slot in
    ''' _RelationShip.
    ''' </summary>
    Private Sub ModifyUnit(sender As Object, e As EventArgs) Handles btnReplaceUnit.Click
        '用这个手动创建控件的父关系的原因是暂时不知道如何禁用按钮
        Dim selection As Integer
        If tvRelationship.SelectedNode Is Nothing Then
            Return
        Else
            selection = _Editing_Relationship_Node.Parent.Index
        End If
        Dim ParentIndex As Integer = _Editing_Relationship_Node.Index
        Dim selectUnitIndex As Integer = CInt(AddOrReplaceUnit(selection = 0))
        If selectUnitIndex = -2 Then Return

        ' The clash check runs only when the picked unit is the player and the category is not
        ' spouse. Category 12 is skipped here because it has its own duplicate check below.
        ' -1 ("无", birth parents only) clears the slot and names no unit.
        If selection <> 7 AndAlso selectUnitIndex >= 0 AndAlso _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex) = _RelationShip.GetPlayerUUID Then
            If selection < 12 AndAlso CheckExistRelationship(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) Then
                MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))}】已存在于其他关系中，修改终止", vbOKOnly, "创世")
                Return
            End If
        End If

        ' With "无" the name and UUID boxes are cleared; otherwise Values.ToArray is indexed on the
        ' assumption that it shares GlobalUnitUUIDIndex's order.
        tbRelationName.Text = If(selectUnitIndex >= 0, _GBInfo.GlobalUnitList.Values.ToArray()(selectUnitIndex), String.Empty)
        tbRelationUUID.Text = If(selectUnitIndex >= 0, _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), String.Empty)

        Select Case selection
            Case 0, 4
                '父母
                If selectUnitIndex = -1 Then
                    ' An emptied birth-parent slot is kept as "" rather than removed, so Parent
                    ' keeps its fixed slots and CheckParentFull does not count the blank.
                    If selection = 4 Then
                        ChangeParent(_RelationShip.ParentBack(ParentIndex), "", True)
                        _RelationShip.ParentBack.RemoveAt(ParentIndex)
                    Else
                        ChangeParent(_RelationShip.Parent.Item(ParentIndex), "", False)
                        _RelationShip.Parent.Item(ParentIndex) = ""
                    End If

                Else
                    If selection = 4 Then
                        ChangeParent(_RelationShip.ParentBack.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), True)
                        _RelationShip.ParentBack.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                    Else
                        ChangeParent(_RelationShip.Parent.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), False)
                        _RelationShip.Parent.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                    End If
                End If

            ' A spouse is a single value, so the slot index is not used; ChangeMarriage gets the
            ' old and new spouse UUID.
            Case 7
                '配偶
                ChangeMarriage(_RelationShip.Married, _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                _RelationShip.Married = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)

            ' ChangeLover also receives the slot index along with the old and new UUID.
            Case 8
                '情人
                ChangeLover(_RelationShip.Lover.Item(ParentIndex), ParentIndex, _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                _RelationShip.Lover.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)

            ' A new birth child is refused when it already has two filled parent slots; adoptive
            ' children (5) skip this check.
            Case 1, 5
                '子女
                If selection = 1 And CheckParentFull(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) = True Then
                    MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))}】父母数量达到上限{Environment.NewLine}请先移除该角色父母其中一个", vbOKOnly, "创世")
                    Return
                Else
                    If selection = 5 Then
                        ChangeChildren(_RelationShip.ChildrenBack.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), True)
                        _RelationShip.ChildrenBack.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                    Else
                        ChangeChildren(_RelationShip.Children.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), False)
                        _RelationShip.Children.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                    End If
                End If

            Case 3, 6
                '兄弟姐妹
                If selection = 6 Then
                    ChangeBrother(_RelationShip.BrotherBack.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), True)
                    _RelationShip.BrotherBack.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                Else
                    ChangeBrother(_RelationShip.Brother.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), False)
                    _RelationShip.Brother.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                End If

            ' Category 9 holds masters and 10 holds students; the flag passed to
            ' ChangeMasterAndStudent is True for masters.
            Case 9, 10
                '师徒。单向关系，smc不检测所以需要及时记录
                If selection = 9 Then
                    ChangeMasterAndStudent(_RelationShip.Master.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), True)
                    _RelationShip.Master.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                Else
                    ChangeMasterAndStudent(_RelationShip.Student.Item(ParentIndex), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), False)
                    _RelationShip.Student.Item(ParentIndex) = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                End If

            Case 12
                ' The old target's UUID is recovered from the node label, taking the text before
                ' the first ':' as its name, and ChangeNowRelation swaps it for the new UUID.
                Dim NodeText As String() = _Editing_Relationship_Node.Text.Split(":")
                If CheckContainsKey(_RelationShip.OtherRelationships("d"), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) = False Then
                    ChangeNowRelation(_RelationShip.GetUUIDFromName(NodeText(0)), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                Else
                    MsgBox("已存在相同角色", vbOKOnly, "创世")
                    Return
                End If

        End Select

        ' Rebuilding the tree replaces the old nodes, so the same category and slot are looked up
        ' again on the new tree and selected.
        InitRelationShipInfoTreeview()
        tvRelationship.SelectedNode = tvRelationship.Nodes.Item(selection).Nodes.Item(ParentIndex)
        tvRelationship.Focus()

        ' No event is raised for "无", since no other unit is named.
        If selectUnitIndex >= 0 Then RaiseEvent OnTargetUnitEdited(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
    End Sub

    ''' <summary>
    ''' Deletes the selected relation after a Yes/No prompt. For each category the UUID is saved in
    ''' RaiseUnit before the Remove helper updates the other unit, and then the entry leaves
    ''' _RelationShip. Birth parents keep their slot as "" instead of being removed.
    ''' </summary>
    Private Sub RemoveUnit(sender As Object, e As EventArgs) Handles tsmiRemoveRelation.Click
        If MsgBox("确定要删除选定关系吗?", vbYesNo + vbQuestion, "创世") = vbNo Then Return

        ' As in ModifyUnit, the parent node's index gives the category and the node's own index
        ' gives the slot.
        Dim selection As Integer = _Editing_Relationship_Node.Parent.Index
        Dim ParentIndex As Integer = _Editing_Relationship_Node.Index
        Dim RaiseUnit As String = ""

        Select Case selection
            Case 0, 4
                '父母
                If selection = 4 Then
                    RaiseUnit = _RelationShip.ParentBack.Item(ParentIndex)
                    RemoveParent(_RelationShip.ParentBack.Item(ParentIndex), True)
                    '删完这个父亲以后，把父亲的child里面的自己干掉
                    _RelationShip.ParentBack.RemoveAt(ParentIndex)
                Else
                    RaiseUnit = _RelationShip.Parent.Item(ParentIndex)
                    RemoveParent(_RelationShip.Parent.Item(ParentIndex), False)
                    '同上
                    _RelationShip.Parent.Item(ParentIndex) = ""
                End If

            Case 7
                '配偶
                RaiseUnit = _RelationShip.Married
                RemoveMarriage(_RelationShip.Married)
                _RelationShip.Married = ""

            Case 8
                '情人
                RaiseUnit = _RelationShip.Lover.Item(ParentIndex)
                RemoveLover(_RelationShip.Lover.Item(ParentIndex))
                _RelationShip.Lover.RemoveAt(ParentIndex)

            Case 1, 5
                '子女
                If selection = 5 Then
                    RaiseUnit = _RelationShip.ChildrenBack.Item(ParentIndex)
                    RemoveChildren(_RelationShip.ChildrenBack.Item(ParentIndex), True)
                    _RelationShip.ChildrenBack.RemoveAt(ParentIndex)
                Else
                    RaiseUnit = _RelationShip.Children.Item(ParentIndex)
                    RemoveChildren(_RelationShip.Children.Item(ParentIndex), False)
                    _RelationShip.Children.RemoveAt(ParentIndex)
                End If

            Case 3, 6
                '兄弟姐妹
                If selection = 6 Then
                    RaiseUnit = _RelationShip.BrotherBack.Item(ParentIndex)
                    RemoveBrother(_RelationShip.BrotherBack.Item(ParentIndex), True) 'Checked 说明是FALSE的错误。2020年10月18日
                    _RelationShip.BrotherBack.RemoveAt(ParentIndex)
                Else
                    RaiseUnit = _RelationShip.Brother.Item(ParentIndex)
                    RemoveBrother(_RelationShip.Brother.Item(ParentIndex), False)
                    _RelationShip.Brother.RemoveAt(ParentIndex)
                End If

            Case 9, 10
                '师徒
                If selection = 9 Then
                    RaiseUnit = _RelationShip.Master.Item(ParentIndex)
                    RemoveMasterAndStudent(_RelationShip.Master.Item(ParentIndex), True)
                    _RelationShip.Master.RemoveAt(ParentIndex)
                Else
                    RaiseUnit = _RelationShip.Student.Item(ParentIndex)
                    RemoveMasterAndStudent(_RelationShip.Student.Item(ParentIndex), False)
                    _RelationShip.Student.RemoveAt(ParentIndex)
                End If

            Case 12
                ' "d" entries are keyed by UUID, so the key is found from the name before ':' in
                ' the node label and the property is removed from the table in place.
                Dim NodeText As String() = _Editing_Relationship_Node.Text.Split(":")
                RaiseUnit = _RelationShip.GetUUIDFromName(NodeText(0))
                CType(_RelationShip.OtherRelationships("d"), JObject).Property(_RelationShip.GetUUIDFromName(NodeText(0))).Remove()

            ' Any other category changes no data and raises no event, though the tree is still
            ' rebuilt.
            Case Else
                RaiseUnit = ""
        End Select
        InitRelationShipInfoTreeview()
        ' After rebuilding, the previous sibling is selected, or the first node when the first was
        ' removed: removing slot 2 selects slot 1, and removing slot 0 selects the new slot 0. An
        ' empty category leaves the selection as the rebuild set it.
        Dim Maxcout As Integer = tvRelationship.Nodes(selection).Nodes.Count
        If Maxcout > 0 Then
            tvRelationship.SelectedNode = tvRelationship.Nodes(selection).Nodes(IIf(ParentIndex - 1 < 0, 0, ParentIndex - 1))
            tvRelationship.Focus()
        End If

        ' A blank birth-parent slot yields an empty RaiseUnit, so no event is raised for it.
        If RaiseUnit <> "" Then RaiseEvent OnTargetUnitEdited(RaiseUnit)
    End Sub

    ''' <summary>
    ''' Adds the picked unit to the category of _Effect_Relationship_RootNode. The checks come
    ''' first, then the other side's update through an Add helper, then the append to _RelationShip.
    ''' Every refusal returns before the tree is rebuilt.
    ''' </summary>
    Private Sub AddRelation(sender As Object, e As EventArgs) Handles tsmiAddRelation.Click
        '代表了root节点
        Dim selection As Integer = _Effect_Relationship_RootNode.Index
        ' Parent mode, with its "无" row, is used for both birth and adoptive parents here. In
        ' ModifyUnit it is used only for birth parents.
        ' Cancel (-2) and "无" (-1) add no one.
        Dim selectUnitIndex As Integer = CInt(AddOrReplaceUnit(selection = 0 Or selection = 4))
        If selectUnitIndex < 0 Then Return

        ' Uses the same player clash check as ModifyUnit.
        If selection <> 7 And _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex) = _RelationShip.GetPlayerUUID Then
            If selection < 12 And CheckExistRelationship(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) = True Then
                MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))}】已存在于其他关系中，修改终止", vbOKOnly, "创世")
                Return
            End If
        End If

        ' The name and UUID boxes are set before the category checks, so a refused or unhandled
        ' category still leaves them showing the picked unit.
        tbRelationName.Text = _GBInfo.GlobalUnitList.Values.ToArray()(selectUnitIndex)
        tbRelationUUID.Text = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)

        Select Case selection
            ' At most two adoptive parents are allowed; with ParentBack.Count already at 2 the add
            ' is refused before the other unit is touched.
            Case 4
                If _RelationShip.ParentBack.Count < 2 Then
                    AddParent(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), True)
                Else
                    MsgBox("义父母数量达到上限", vbOKOnly, "创世")
                    Return
                End If
                _RelationShip.ParentBack.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
            Case 7 '婚姻
                ' A six-character Married value counts as an existing spouse, the same length test
                ' CheckParentFull uses for a filled parent slot. An empty value lets the marriage
                ' go ahead.
                If (_RelationShip.Married IsNot Nothing Or _RelationShip.Married <> String.Empty) AndAlso _RelationShip.Married.Length = 6 Then
                    MsgBox("禁止重婚", vbOKOnly, "创世")
                    Return
                Else
                    AddMarriage(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                    _RelationShip.Married = _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)
                End If
            ' Lovers have no limit and no duplicate check on this side; AddLover only avoids
            ' adding this unit twice to the other unit's Lover list.
            Case 8
                AddLover(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                _RelationShip.Lover.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
            Case 1, 5
                ' Applies the same two-parent limit as ModifyUnit; AddChildren gets True for
                ' adoptive children (5).
                If selection = 1 And CheckParentFull(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) = True Then
                    MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))}】父母数量达到上限{Environment.NewLine}请先移除该角色父母其中一个", vbOKOnly, "创世")
                    Return
                Else
                    AddChildren(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), selection = 5)
                    If selection = 5 Then
                        _RelationShip.ChildrenBack.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                    Else
                        _RelationShip.Children.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                    End If
                End If
            Case 3, 6
                AddBrother(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), selection = 6)
                If selection = 6 Then
                    _RelationShip.BrotherBack.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                Else
                    _RelationShip.Brother.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                End If

            Case 9, 10
                AddMasterAndStudent(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex), selection = 9)
                If selection = 9 Then
                    _RelationShip.Master.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) '单向关系，smc不检测所以需要及时记录
                Else
                    _RelationShip.Student.Add(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                End If
            ' The "d" table holds each UUID once, so a unit already in it is refused with a
            ' message.
            Case 12
                If CheckContainsKey(_RelationShip.OtherRelationships("d"), _GBInfo.GlobalUnitUUIDIndex(selectUnitIndex)) = False Then
                    AddNowRelation(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
                Else
                    MsgBox("已存在相同角色", vbOKOnly, "创世")
                    Return
                End If
            ' Category 0 and any category without a case return here, leaving only the text boxes
            ' changed.
            Case Else
                Return
        End Select
        ' The new entry was appended, so after rebuilding, the last node of the category is
        ' selected as the new one.
        InitRelationShipInfoTreeview()
        Dim Count As Integer = tvRelationship.Nodes(selection).Nodes.Count
        tvRelationship.SelectedNode = tvRelationship.Nodes(selection).Nodes(Count - 1)
        tvRelationship.Focus()

        RaiseEvent OnTargetUnitEdited(_GBInfo.GlobalUnitUUIDIndex(selectUnitIndex))
    End Sub

    ''' <summary>
    ''' Loads the other unit's record, drops this unit's key from its "d" table and writes the
    ''' record back; nothing is written when the key is absent.
    ''' </summary>
    Private Sub RemoveDestUnitNowRelation(DestUnit As String)
        Dim TempUnit As RelationShip = DataOperator.getProperty(JInfo.Item(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{DestUnit}.x").ToObject(Of RelationShip)

        If CheckContainsKey(CType(TempUnit.OtherRelationships("d"), JObject), _UnitIdentity) Then
            CType(TempUnit.OtherRelationships("d"), JObject).Remove(_UnitIdentity)
            ReplaceRelation(DestUnit, TempUnit)
        End If
    End Sub

    ''' <summary>
    ''' Adds this unit to the other unit's "d" table with value 100 only when it is absent, so an
    ''' existing value is kept and no write happens.
    ''' </summary>
    Private Sub AddDestUnitNowRelation(DestUnit As String)
        '写入目标角色的对象关系表
        Dim TempUnit As RelationShip = DataOperator.getProperty(JInfo.Item(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{DestUnit}.x").ToObject(Of RelationShip)

        If CheckContainsKey(CType(TempUnit.OtherRelationships("d"), JObject), _UnitIdentity) = False Then
            CType(TempUnit.OtherRelationships("d"), JObject).Add(_UnitIdentity, 100)
            ReplaceRelation(DestUnit, TempUnit)
        End If
    End Sub

    ''' <summary>
    ''' Clears the other unit's spouse without checking who it was, then writes the record back.
    ''' </summary>
    Private Sub RemoveDestUnitMarried(DestUnit As String)
        Dim TempUnit As RelationShip = DataOperator.getProperty(JInfo.Item(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{DestUnit}.x").ToObject(Of RelationShip)
        TempUnit.Married = String.Empty
        ReplaceRelation(DestUnit, TempUnit)
    End Sub

    ''' <summary>
    ''' Deserializes the record stored at allUnit.&lt;uuid&gt;.x in the DataUnit JObject. Changes to
    ''' the returned object reach the save data only when ReplaceRelation writes them back.
    ''' </summary>
    Private Function GetUnitRelation(UnitUUID As String) As RelationShip
        Return DataOperator.getProperty(JInfo.Item(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{UnitUUID}.x").ToObject(Of RelationShip)
    End Function

    ''' <summary>
    ''' Serializes the record with JToken.FromObject and replaces property x under
    ''' allUnit.&lt;uuid&gt;. The player's UUID is first removed from the record's "d" table, so no
    ''' record written here keeps a "d" entry for the player.
    ''' </summary>
    Private Sub ReplaceRelation(UnitUUID As String, relation As RelationShip)
        'Checked 已通过。2020年10月15日
        '把目标角色对象关系替换掉
        If CheckContainsKey(CType(relation.OtherRelationships("d"), JObject), _RelationShip.GetPlayerUUID) Then
            CType(relation.OtherRelationships("d"), JObject).Remove(_RelationShip.GetPlayerUUID)
        End If

        DataOperator.replaceProperty(JInfo.Item(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{UnitUUID}", "x", JToken.FromObject(relation))
    End Sub

    ''' <summary>
    ''' Fills the first blank birth-parent slot with this unit. The blank is removed and this unit
    ''' is appended, so a list of "" followed by a parent becomes that parent followed by this unit.
    ''' With no blank slot the unit is returned unchanged.
    ''' </summary>
    Private Function ChangeUnitParent(Unit As RelationShip) As RelationShip
        '当控件增加一个父母对象的时候，需要将父对象的关系表改变
        For Each NowParent As String In Unit.Parent
            ' The list is changed inside For Each, so the loop must stop at once; a further step
            ' over the modified list would throw.
            If NowParent = "" Then
                Unit.Parent.RemoveAt(Unit.Parent.IndexOf(NowParent))
                Unit.Parent.Add(_UnitIdentity)
                Exit For
            End If
        Next
        Return Unit
    End Function

    ''' <summary>
    ''' Reports whether a unit's birth-parent list is full, read from a fresh copy of its record.
    ''' </summary>
    Private Function CheckParentFull(UnitUUID As String) As Boolean
        Dim Unit As RelationShip = GetUnitRelation(UnitUUID)

        '检测父母数量
        Dim counter As Integer = 0
        For Each NowParent As String In Unit.Parent
            ' Only six-character entries count as filled parents; blanks do not. One blank and one
            ' six-character entry give a count of 1, so the result is False.
            If NowParent.Length = 6 Then
                counter += 1
            End If
        Next
        CheckParentFull = (counter = 2)

    End Function

    ''' <summary>
    ''' Adds NewOne to the edited unit's own "d" table with 100, skipping it when present so an
    ''' existing value is not reset.
    ''' </summary>
    Private Sub AddNowRelation(NewOne As String)
        '写入玩家的对象关系表
        If CheckContainsKey(_RelationShip.OtherRelationships("d"), NewOne) = False Then
            CType(_RelationShip.OtherRelationships("d"), JObject).Add(NewOne, 100)
        End If
    End Sub

    ''' <summary>
    ''' Sets the other side of a marriage, then updates both "d" tables. A non-player spouse's
    ''' Married is overwritten unconditionally, while the player gets this unit as spouse only when
    ''' the player's Married is empty.
    ''' </summary>
    Private Sub AddMarriage(NewOne As String)
        '添加婚姻
        If NewOne <> _RelationShip.GetPlayerUUID Then
            Dim Unit As RelationShip = GetUnitRelation(NewOne)
            Unit.Married = _UnitIdentity

            ReplaceRelation(NewOne, Unit)
        Else
            Dim PlayerRelationShip As RelationShip = GetUnitRelation(NewOne)
            If PlayerRelationShip.Married = String.Empty Or PlayerRelationShip.Married Is Nothing Then
                PlayerRelationShip.Married = _UnitIdentity
                ReplaceRelation(NewOne, PlayerRelationShip)
            Else
                '代表之前完全有婚姻
            End If
        End If
        ' Toward the player no "d" entry is added on this side; the intimacy field is set to 300
        ' instead. Lovers use 300 as well, while parent, sibling, child and teacher links use 100.
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    ''' <summary>
    ''' Adds this unit to the other unit's Lover list once, writes the record back, and finishes
    ''' like AddMarriage, including the 300 intimacy toward the player.
    ''' </summary>
    Private Sub AddLover(NewOne As String)
        '添加情人
        Dim Unit As RelationShip = GetUnitRelation(NewOne)

        If Not (Unit.Lover.IndexOf(_UnitIdentity) >= 0) Then
            Unit.Lover.Add(_UnitIdentity)
        End If

        ReplaceRelation(NewOne, Unit)

        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    ''' <summary>
    ''' The picked unit becomes this unit's parent. Only an adoptive parent gets this unit added to
    ''' its ChildrenBack. A birth parent's record is still written back through ReplaceRelation, but
    ''' its lists are left as they were.
    ''' </summary>
    Private Sub AddParent(NewOne As String, Optional ifBack As Boolean = False)
        If NewOne <> "" Then
            Dim Unit As RelationShip = GetUnitRelation(NewOne)

            '首先 为选择对象添加关系
            If ifBack Then
                If Not (Unit.ChildrenBack.IndexOf(_UnitIdentity) >= 0) Then Unit.ChildrenBack.Add(_UnitIdentity)
            End If

            ReplaceRelation(NewOne, Unit)
        End If

        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' Sibling links are symmetric: this unit goes into the other unit's Brother or BrotherBack,
    ''' the same kind of list it is added to here, and only once.
    ''' </summary>
    Private Sub AddBrother(NewOne As String, Optional ifBack As Boolean = False)
        If NewOne <> "" Then
            Dim Unit As RelationShip = GetUnitRelation(NewOne)

            '首先 为选择对象添加关系
            If ifBack Then
                If Not (Unit.BrotherBack.IndexOf(_UnitIdentity) >= 0) Then Unit.BrotherBack.Add(_UnitIdentity)
            Else
                If Not (Unit.Brother.IndexOf(_UnitIdentity) >= 0) Then Unit.Brother.Add(_UnitIdentity)
            End If

            ReplaceRelation(NewOne, Unit)
        End If

        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' The picked unit is the child, so this unit goes once into its Parent list for a birth child
    ''' or ParentBack for an adoptive one. A birth parent is appended, so blank slots in the child's
    ''' Parent list stay in place rather than being filled as ChangeUnitParent does.
    ''' </summary>
    Private Sub AddChildren(NewOne As String, Optional ifBack As Boolean = False)
        If NewOne <> "" Then
            Dim Unit As RelationShip = GetUnitRelation(NewOne)

            '首先 为选择对象添加关系
            If ifBack Then
                If Not (Unit.ParentBack.IndexOf(_UnitIdentity) >= 0) Then Unit.ParentBack.Add(_UnitIdentity)
            Else
                If Not (Unit.Parent.IndexOf(_UnitIdentity) >= 0) Then Unit.Parent.Add(_UnitIdentity)
            End If

            ReplaceRelation(NewOne, Unit)
        End If

        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' Teacher links are written onto the other unit's record here, with each side listing the
    ''' other in the opposite list. The tail then either sets intimacy 100 toward the player or adds
    ''' the other unit to this unit's "d" table.
    ''' </summary>
    Private Sub AddMasterAndStudent(NewOne As String, Optional ifMaster As Boolean = False)
        If NewOne <> "" Then
            Dim Unit As RelationShip = GetUnitRelation(NewOne)

            If ifMaster Then
                '选择对象是师父，玩家为学生
                If Not (Unit.Student.IndexOf(_UnitIdentity) >= 0) Then Unit.Student.Add(_UnitIdentity)
            Else
                '选择对象是学生，玩家为师父
                If Not (Unit.Master.IndexOf(_UnitIdentity) >= 0) Then Unit.Master.Add(_UnitIdentity)
            End If

            ReplaceRelation(NewOne, Unit)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub


End Class
