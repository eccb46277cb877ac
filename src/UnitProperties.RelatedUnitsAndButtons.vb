' Keeps a unit's relationships consistent on both sides while it is edited in this control, and
' backs several buttons and toggles of the unit page. The Change methods for marriage, lover,
' parent, brother, children and master/student first detach this unit from the previous
' counterpart, if that unit still exists under allUnit. They then add this unit to the new
' counterpart's matching list, write the counterpart back with ReplaceRelation, and move this
' unit's entry in the "d" object of OtherRelationships from the old counterpart to the new one.
' When the counterpart is the player, no entry is moved; this unit's IntimToPlayerUnit is set
' instead, to 0 on removal and to 100 or 300 on adding. The Remove methods do only the detaching
' half. The remaining handlers edit the loaded save JSON, the inventory and storage lists, the
' talent flags and the status list, and some of them set _Changed.
Imports EnumaElish.Libs.Common
Imports EnumaElish.Libs.DataOperator
Imports EnumaElish.Libs.Geo.Intimacy
Imports EnumaElish.Libs.UnitExtension
Imports EnumaElish.Libs.UnitExtension.Checks
Imports EnumaElish.Libs.UnitAssist
Imports EnumaElish.Libs.UnitItem
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports BrightIdeasSoftware

Partial Public Class UnitProperties
    Inherits UserControl

    '关系街编辑功能需要

    Private Sub ChangeNowRelation(OldOne As String, NewOne As String)
        ' An existing entry keyed by the old unit is renamed rather than recreated, so whatever
        ' value it held carries over to the new unit. For example, an entry "A" becomes "B" with
        ' the same content.
        If CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), OldOne) Then
            Rename(_RelationShip.OtherRelationships.Item("d")(OldOne), NewOne)
        Else
            ' With no entry to rename, a fresh entry is added for an NPC. For the player, the
            ' intimacy is stored on the player's relation record instead.
            If NewOne <> _RelationShip.GetPlayerUUID() Then
                AddNowRelation(NewOne)
            Else
                ChangeIntimToPlayer(NewOne, 200)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the target's relation record, overwrites its IntimToPlayerUnit, and writes it back.
    ''' The edit only takes effect through ReplaceRelation.
    ''' </summary>
    Private Sub ChangeIntimToPlayer(UUID As String, Rel As Double)
        Dim R As RelationShip = GetUnitRelation(UUID)
        R.IntimToPlayerUnit = Rel
        ReplaceRelation(UUID, R)
    End Sub

    Private Sub ChangeMarriage(OldOne As String, NewOne As String)
        ' The old spouse is detached only if it still exists in DataUnit. A departed unit has no
        ' record to edit.
        If CheckIfAlive(OldOne) Then
            ' For an NPC, the old spouse's marriage is cleared by a helper. For the player,
            ' Married is cleared only when it still points at this unit, so a player married to
            ' someone else is left untouched.
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitMarried(OldOne)
            Else
                Dim R = GetUnitRelation(OldOne)
                If R.Married = _UnitIdentity Then
                    R.Married = String.Empty
                    ReplaceRelation(OldOne, R)
                End If
                _RelationShip.IntimToPlayerUnit = 0
            End If
            ' Runs for the player as well as for NPCs, after this unit's intimacy to the player
            ' has been reset.
            RemoveDestUnitNowRelation(OldOne)
        End If

        ' An NPC's Married is overwritten unconditionally. The player's is set only when it is
        ' empty or Nothing.
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            Dim R = GetUnitRelation(NewOne)
            R.Married = _UnitIdentity
            ReplaceRelation(NewOne, R)
        Else
            Dim R = GetUnitRelation(NewOne)
            If R.Married = String.Empty OrElse R.Married Is Nothing Then
                R.Married = _UnitIdentity
                ReplaceRelation(NewOne, R)
            End If
        End If
        AddDestUnitNowRelation(NewOne)
        ' Marriage to the player gives intimacy 300 instead of a relation entry. For an NPC, the
        ' old entry is renamed, or a new one is made.
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    Private Sub ChangeLover(OldOne As String, idxOldone As Integer, NewOne As String)
        ' An empty OldOne means there was no previous lover, so the detaching step is skipped.
        If OldOne <> "" Then
            If CheckIfAlive(OldOne) Then
                Dim R As RelationShip = GetUnitRelation(OldOne)
                R.Lover.Remove(_UnitIdentity)
                ReplaceRelation(OldOne, R)
                If OldOne <> _RelationShip.GetPlayerUUID() Then
                    RemoveDestUnitNowRelation(OldOne)
                Else
                    _RelationShip.IntimToPlayerUnit = 0
                End If
            End If
        End If

        If NewOne <> "" Then
            Dim R As RelationShip = GetUnitRelation(NewOne)
            ' The IndexOf check keeps this unit from appearing twice in the lover list.
            If R.Lover.IndexOf(_UnitIdentity) = -1 Then
                R.Lover.Add(_UnitIdentity)
            End If
            ReplaceRelation(NewOne, R)
        End If
        ' Unlike ChangeParent, this runs even when NewOne is empty.
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    Private Sub ChangeParent(OldOne As String, NewOne As String, Optional ifBack As Boolean = False)
        If OldOne <> "" Then
            If CheckIfAlive(OldOne) Then
                Dim R As RelationShip = GetUnitRelation(OldOne)
                ' ifBack picks the ChildrenBack list over Children on the old parent. The same
                ' flag chooses the list on the new parent below.
                If ifBack Then
                    R.ChildrenBack.Remove(_UnitIdentity)
                Else
                    R.Children.Remove(_UnitIdentity)
                End If

                ReplaceRelation(OldOne, R)
                If OldOne <> _RelationShip.GetPlayerUUID() Then
                    RemoveDestUnitNowRelation(OldOne)
                Else
                    _RelationShip.IntimToPlayerUnit = 0
                End If
            End If
        End If

        ' All of the adding work, including the relation entry and the intimacy of 100 for the
        ' player, happens only when a new parent was given.
        If NewOne <> "" Then
            Dim R As RelationShip = GetUnitRelation(NewOne)
            If ifBack Then
                If R.ChildrenBack.IndexOf(_UnitIdentity) = -1 Then
                    R.ChildrenBack.Add(_UnitIdentity)
                End If
            Else
                If R.Children.IndexOf(_UnitIdentity) = -1 Then
                    R.Children.Add(_UnitIdentity)
                End If
            End If
            ReplaceRelation(NewOne, R)
            AddDestUnitNowRelation(NewOne)
            If NewOne <> _RelationShip.GetPlayerUUID() Then
                ChangeNowRelation(OldOne, NewOne)
            Else
                _RelationShip.IntimToPlayerUnit = 100
            End If
        End If
    End Sub

    Private Sub ChangeBrother(OldOne As String, NewOne As String, Optional ifBack As Boolean = False)
        ' There is no empty check on OldOne here. An empty id simply fails CheckIfAlive, because
        ' no allUnit key matches it.
        If CheckIfAlive(OldOne) Then
            Dim R As RelationShip = GetUnitRelation(OldOne)
            If ifBack Then
                R.BrotherBack.Remove(_UnitIdentity)
            Else
                R.Brother.Remove(_UnitIdentity)
            End If
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If

        If NewOne <> "" Then
            Dim R As RelationShip = GetUnitRelation(NewOne)
            If ifBack Then
                If R.BrotherBack.IndexOf(_UnitIdentity) = -1 Then
                    R.BrotherBack.Add(_UnitIdentity)
                End If
            Else
                If R.Brother.IndexOf(_UnitIdentity) = -1 Then
                    R.Brother.Add(_UnitIdentity)
                End If
            End If
            ReplaceRelation(NewOne, R)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' Mirrors ChangeParent: this unit is removed from the old child's Parent or ParentBack list
    ''' and added to the new child's.
    ''' </summary>
    Private Sub ChangeChildren(OldOne As String, NewOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim R As RelationShip = GetUnitRelation(OldOne)
            If ifBack Then
                R.ParentBack.Remove(_UnitIdentity)
            Else
                R.Parent.Remove(_UnitIdentity)
            End If
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If

        If NewOne <> "" Then
            Dim R As RelationShip = GetUnitRelation(NewOne)
            If ifBack Then
                If R.ParentBack.IndexOf(_UnitIdentity) = -1 Then
                    R.ParentBack.Add(_UnitIdentity)
                End If
            Else
                ' When this unit is missing from the new child's Parent list, the record is handed
                ' to ChangeUnitParent, and that record is then written back below.
                If R.Parent.IndexOf(_UnitIdentity) = -1 Then
                    ChangeUnitParent(R)
                End If
            End If
            ReplaceRelation(NewOne, R)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' With ifMaster set, the counterpart is this unit's master, so this unit goes into that unit's
    ''' Student list. Otherwise it goes into the counterpart's Master list.
    ''' </summary>
    Private Sub ChangeMasterAndStudent(OldOne As String, NewOne As String, Optional ifMaster As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim R As RelationShip = GetUnitRelation(OldOne)
            If ifMaster Then
                R.Student.Remove(_UnitIdentity)
            Else
                R.Master.Remove(_UnitIdentity)
            End If

            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If

        If NewOne <> "" Then
            Dim R As RelationShip = GetUnitRelation(NewOne)
            If ifMaster Then
                If R.Student.IndexOf(_UnitIdentity) = -1 Then
                    R.Student.Add(_UnitIdentity)
                End If
            Else
                If R.Master.IndexOf(_UnitIdentity) = -1 Then
                    R.Master.Add(_UnitIdentity)
                End If
            End If
            ReplaceRelation(NewOne, R)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' The cast to JObject is needed because the "d" item is held as a general token. A missing key
    ''' does nothing.
    ''' </summary>
    Private Sub RemoveNowRelation(OldOne As String)
        If CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), OldOne) Then
            CType(_RelationShip.OtherRelationships.Item("d"), JObject).Remove(OldOne)
        End If
    End Sub

    ''' <summary>
    ''' An NPC's Married field is cleared unconditionally. The player's is cleared only if it points
    ''' at this unit.
    ''' </summary>
    Private Sub RemoveMarriage(OldOne As String)
        If CheckIfAlive(OldOne) Then
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                Dim R = GetUnitRelation(OldOne)
                R.Married = String.Empty
                ReplaceRelation(OldOne, R)
            Else
                Dim R = GetUnitRelation(OldOne)
                If R.Married = _UnitIdentity Then
                    R.Married = String.Empty
                    ReplaceRelation(OldOne, R)
                End If
            End If
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' These Remove methods share one shape. If the counterpart still exists, this unit is taken
    ''' out of the counterpart's list, the record is written back, and then either the relation
    ''' entry is dropped or, for the player, the intimacy is reset to 0.
    ''' </summary>
    Private Sub RemoveLover(OldOne As String)
        If CheckIfAlive(OldOne) Then
            Dim R = GetUnitRelation(OldOne)
            R.Lover.Remove(_UnitIdentity)
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' ifBack selects ChildrenBack rather than Children on the former parent.
    ''' </summary>
    Private Sub RemoveParent(OldOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim R = GetUnitRelation(OldOne)
            If ifBack Then
                R.ChildrenBack.Remove(_UnitIdentity)
            Else
                R.Children.Remove(_UnitIdentity)
            End If
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' ifBack selects BrotherBack rather than Brother on the former sibling.
    ''' </summary>
    Private Sub RemoveBrother(OldOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim R = GetUnitRelation(OldOne)
            If ifBack Then
                R.BrotherBack.Remove(_UnitIdentity)
            Else
                R.Brother.Remove(_UnitIdentity)
            End If
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' ifBack selects ParentBack rather than Parent on the former child.
    ''' </summary>
    Private Sub RemoveChildren(OldOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim R = GetUnitRelation(OldOne)
            If ifBack Then
                R.ParentBack.Remove(_UnitIdentity)
            Else
                R.Parent.Remove(_UnitIdentity)
            End If
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If

        End If
    End Sub

    ''' <summary>
    ''' ifMaster means the former counterpart was this unit's master, so this unit is removed from
    ''' its Student list.
    ''' </summary>
    Private Sub RemoveMasterAndStudent(OldOne As String, Optional ifMaster As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim R = GetUnitRelation(OldOne)
            If ifMaster Then
                R.Student.Remove(_UnitIdentity)
            Else
                R.Master.Remove(_UnitIdentity)
            End If
            ReplaceRelation(OldOne, R)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' A unit counts as alive when DataUnit has the key path allUnit.&lt;UUID&gt;. For example,
    ''' "abc" is checked as "allUnit.abc".
    ''' </summary>
    Private Function CheckIfAlive(UUID As String) As Boolean
        Return CheckContainsKey(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{UUID}")
    End Function

    ''' <summary>
    ''' Scans Infos slots 0 to 10, with slot 7 replaced by the Married string. Slots 11 to 13, which
    ''' the tree uses for intimacy, the relation book and enemies, are not examined.
    ''' </summary>
    Private Function CheckExistRelationship(UUID As String) As Boolean
        For i = 0 To 10
            If i = 7 Then
                If _RelationShip.Married = UUID Then
                    Return True
                End If
            Else
                If _RelationShip.Infos(i).Contains(UUID) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Accepts either a property or its value, and returns without change if neither sits under a
    ''' property.
    ''' </summary>
    Private Sub Rename(token As JToken, newName As String)
        If token Is Nothing Then
            Return
        End If

        Dim prop As JProperty
        If token.Type = JTokenType.Property Then
            If token.Parent Is Nothing Then
                Return
            End If

            prop = CType(token, JProperty)
        Else
            If token.Parent Is Nothing OrElse token.Parent.Type <> JTokenType.Property Then
                Return
            End If

            prop = CType(token.Parent, JProperty)
        End If

        ' The value is detached from the old property before it goes under the new name. Replace
        ' then puts the new property where the old one stood, which keeps the object's key order.
        Dim val = prop.Value
        prop.Value = Nothing
        Dim renamed = New JProperty(newName, val)
        prop.Replace(renamed)
    End Sub

Private Sub tvRelationship_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tvRelationship.MouseDoubleClick
    If _Editing_Relationship_Node IsNot Nothing Then
        ' Only level-1 nodes, the entries under a category node, open another unit. The category's
        ' index picks the source. Indexes 12 and 13 are the relation-book and enemy objects, whose
        ' nth property must line up with the nth tree node. Index 7 reads Married, index 11 opens
        ' nothing, and every other index reads Infos at that slot.
        If _Editing_Relationship_Node.Level = 1 Then
            ' Category nodes with no entry text open nothing.
            If _Editing_Relationship_Node.Text = "" Or _Editing_Relationship_Node.Text Is Nothing Then
                Return
            End If
            Dim targetUUID As String
            Select Case _Editing_Relationship_Node.Parent.Index
                Case 12, 13 '关系簿, 仇人
                    ' The UUID is the name of the property at the node's position, so the tree
                    ' order must match the object's property order.
                    targetUUID = CType(_RelationShip.Infos(_Editing_Relationship_Node.Parent.Index), JObject).Properties()(_Editing_Relationship_Node.Index).Name
                    RaiseEvent OnUnitEditCallFromRelationShip(targetUUID)
                Case 7 '伴侣
                    targetUUID = _RelationShip.Married
                    RaiseEvent OnUnitEditCallFromRelationShip(targetUUID)
                Case 11 '亲密度

                Case Else
                    ' These slots are list-like, and the node's index picks the UUID directly.
                    RaiseEvent OnUnitEditCallFromRelationShip(_RelationShip.Infos(_Editing_Relationship_Node.Parent.Index)(_Editing_Relationship_Node.Index))
            End Select

        End If
    End If
End Sub

    Private Sub btnAllExSkill_Click(sender As Object, e As EventArgs) Handles btnAllExSkill.Click
        Dim segs As Boolean = True
        ' And does not short-circuit, so the pill-formula replacement is attempted even if the
        ' skill replacement fails. segs is True only if both succeed.
        segs = segs And replaceArray(JInfo(GetDataOrgFilenameIndex("DataWorld")), "", "allArtistrySkillID", GetAllArtistrySkill)
        segs = segs And replaceArray(JInfo(GetDataOrgFilenameIndex("DataWorld")), "", "pillFormulas", GetAllPillFormula)
        ' Both arrays are written straight into the loaded DataWorld JSON, which is why _Changed
        ' is not set here.
        If segs Then
            MsgBox($"一键激活全技艺满经验成功。{Environment.NewLine}无需点应用所有修改，直接写入存档即可生效。", MsgBoxStyle.Information, "创世")
        Else
            MsgBox($"一键激活全技艺满经验失败。", MsgBoxStyle.Information, "创世")
        End If
    End Sub

    ''' <summary>
    ''' Returns the widest preferred text width among the items, measured with a throwaway Label,
    ''' and 0 for an empty list.
    ''' </summary>
    Private Function DropDownWidth(myCombo As ComboBox) As Int32
        Dim maxWidth As Int32 = 0
        Dim temp As Int32 = 0
        Dim label1 As Label = New Label()
        For Each obj As Object In myCombo.Items
            label1.Text = obj.ToString()
            temp = label1.PreferredWidth
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next
        label1.Dispose()
        Return maxWidth
    End Function


    ''' <summary>
    ''' Builds the item search box at run time on the items tab. Every text change in it calls
    ''' SearchItem.
    ''' </summary>
    Private Sub initSearchCB()
        Dim fc As New ElriVelComboBox
        fc.Name = "fcbSearchItem"
        Me.tpItems.Controls.Add(fc)
        fc.Size = New Point(168, 29)
        fc.Location = New Point(355, 330)
        AddHandler fc.TextChanged, AddressOf SearchItem
    End Sub

    Private Sub btnAddDH_Click(sender As Object, e As EventArgs) Handles btnAddDH.Click
        ' The result is only used when it has exactly 7 elements. Nothing, or any other count,
        ' adds nothing.
        Dim dh = CreateOrModiDH(Nothing, False)
        If dh IsNot Nothing Then
            If dh.Count = 7 Then
                Dim II As New ItemInfo
                Dim UUID As String
                Dim ifuuidEqual As Boolean
                ' New UUIDs are drawn until none matches an existing inventory item's q, so each
                ' item keeps a distinct key.
                Do
                    ifuuidEqual = False
                    UUID = GenerateUUID()
                    For Each x As ItemInfo In _InventoryIteminfoClasses
                        If x.q = UUID Then
                            ifuuidEqual = True
                            Exit For
                        End If
                    Next
                Loop Until Not ifuuidEqual
                II.q = UUID
                II.w = dh
                _InventoryIteminfoClasses.Add(II)
                ' The list view and size notice are refreshed from _InventoryIteminfoClasses after
                ' the add, and the edit is marked for saving.
                LoadInventoryItems(False)
                UpdateInvSizeNotice()
                _Changed = True
            End If
        End If
    End Sub

    Private Sub btnOneKeyClearStorage_Click(sender As Object, e As EventArgs) Handles btnOneKeyClearStorage.Click
        ' Two confirmations are required.
        If MsgBox($"确定清除所有建木物品？{Environment.NewLine}警告：此操作不可逆！", vbExclamation + vbYesNo, "创世") = MsgBoxResult.Yes Then
            If MsgBox($"再次确定，清除所有建木物品？{Environment.NewLine}警告：此操作不可逆！", vbExclamation + vbYesNo, "创世") = MsgBoxResult.Yes Then
                ' The in-memory storage list is cleared only when clearing the DataBuildTown JSON
                ' reports success, so the view never runs ahead of the data.
                If clearStorageItems(JInfo(GetDataOrgFilenameIndex("DataBuildTown"))) Then
                    _StorageIteminfoClasses.Clear()
                    LoadStorageItems(False)
                    _Changed = True
                End If
            End If
        End If
    End Sub

    Private Sub btnDumpCurrentUnit_Click(sender As Object, e As EventArgs) Handles btnDumpCurrentUnit.Click
        ' Pulls this unit's object from DataUnit by UnitIdentity and dumps it indented.
        Dim jo As JObject = getUnitInfo(JInfo(GetDataOrgFilenameIndex("DataUnit")), UnitIdentity)
        DumpJToken(jo, Formatting.Indented)
    End Sub


    Private Sub gbReversed_Paint(sender As Object, e As PaintEventArgs) Handles gbReversed.Paint

    End Sub

    ''' <summary>
    ''' The Taoist heart combos follow the checkbox even during initialisation. The data changes
    ''' below happen only for user clicks.
    ''' </summary>
    Private Sub chkIsTalent_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsTalent.CheckedChanged
        cbTaoistHeart.Enabled = chkIsTalent.Checked
        cbTaoistHeartGrade.Enabled = chkIsTalent.Checked
        If _IsOnInit = False Then
            _Changed = True
            If chkIsTalent.Checked Then
                ' Not short-circuited. Only an NPC that is neither a talent nor the player is
                ' converted.
                If Not IsTalent And Not IsPlayer Then
                    MsgBox($"正在将普通NPC设置为天骄NPC。{Environment.NewLine}创世将会随机选择一个道心且设置为【道心初生】，{Environment.NewLine}同时将会激活对应境界逆天改命且均默认为【妖术入门】，{Environment.NewLine}切记一定要自行修改。", MsgBoxStyle.Exclamation, "创世")
                    Dim x As New Random
                    ' Random.Next excludes its upper bound, so the heart index is 3 to 17. Grade
                    ' index 4 is fixed.
                    Dim indexRandom As Integer = x.Next(3, 18)
                    ' Raising _IsOnInit around the programmatic selections keeps any handler that
                    ' tests it, like this one, from treating them as user edits.
                    _IsOnInit = True
                    cbTaoistHeart.SelectedIndex = indexRandom
                    cbTaoistHeartGrade.SelectedIndex = 4
                    ChangeTaoistHeart(True, indexRandom, 4)
                    _IsOnInit = False
                    pUnitType.Enabled = True
                    rbUnitType_2.Checked = True
                    _IsTalent = True
                    _IfSetAsTalented = True
                    _IfSetAsNormal = False
                End If

            Else
                ' The player is never converted. A talent NPC loses its add-luck combos and unit
                ' type, and its heart is deleted at save time through the _IfSetAsNormal flag.
                If Not IsPlayer Then
                    If IsTalent Then
                        MsgBox($"正在将天骄NPC设置为普通NPC。{Environment.NewLine}将会在保存时删除道心。", MsgBoxStyle.Exclamation, "创世")
                        DisableAllAddLucks()
                        pUnitType.Enabled = False
                        _TalentType = 0
                        _IsTalent = False
                        _IfSetAsTalented = False
                        _IfSetAsNormal = True
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub DisableAllAddLucks()
        For Each comb As ComboBox In GetAll(gbAddLuck, GetType(ComboBox))
            comb.Enabled = False
        Next
    End Sub

    Private Sub rb_animaWeapon_CheckedChanged(sender As Object, e As EventArgs) Handles rb_animaWeapon_1.CheckedChanged, rb_animaWeapon_2.CheckedChanged
        _Changed = True
        ' The button name's suffix, "1" or "2", is matched against the numeric cases. Mode 1
        ' enables the resurge count, and mode 2 enables the eye controls.
        Dim clicked As String = CType(sender, RadioButton).Name.Replace("rb_animaWeapon_", String.Empty)
        Select Case clicked
            Case 1
                tbresurgeCount.Enabled = True
                cbEyeDamaged.Enabled = False
                btnEyeFull.Enabled = False
                animaWeapon = 1
            Case 2
                tbresurgeCount.Enabled = False
                cbEyeDamaged.Enabled = True
                btnEyeFull.Enabled = True
                animaWeapon = 2
        End Select
    End Sub

Private Sub btnAddSelAddLuck_Click(sender As Object, e As EventArgs) Handles btnAddSelAddLuck.Click
    ' Accepts either a list selection or typed text.
    If cbAddLucks.SelectedIndex >= 0 OrElse Not String.IsNullOrEmpty(cbAddLucks.Text) Then
        Dim sid As String
        ' A "id - name" entry yields the text before the first space. For example, "123 - x" gives
        ' "123".
        If cbAddLucks.Text.Contains(" - ") Then
            sid = cbAddLucks.Text.Split(" ")(0)
        Else
            If IsNumeric(cbAddLucks.Text.Trim()) Then
                sid = cbAddLucks.Text.Trim()
                ' Typed six-digit ids beginning with 7 are refused with a message. Non-numeric
                ' text is refused as well.
                If sid.StartsWith("7") And sid.Length = 6 Then
                    MsgBox($"我猜你正在尝试往气运里塞【逆天改命】，{Environment.NewLine}如果你不是在改NPC，往右上角看看那是啥？", MsgBoxStyle.Information, "创世")
                    Return
                End If
            Else
                MsgBox($"我猜你正在尝试往气运里塞一些奇怪的东西，{Environment.NewLine}放弃吧。", MsgBoxStyle.Information, "创世")
                Return
            End If
        End If
        'LUCK
        If Not _StatusInfo.Contains(CInt(sid)) Then
            ' A status id not already present is added with -1 as its second argument. Duplicates
            ' are skipped, but the list view is refreshed either way.
            Dim NOne As StatusInfo = New StatusInfo(CInt(sid), -1)
            _StatusInfo.Items.Add(NOne)
        End If
        RenewStatusListView()
    End If
End Sub

End Class
