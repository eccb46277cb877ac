' Edits one unit's learnt skills, relationships, marked units, appearance fields and item lists
' inside the loaded save data, and shows each in this control's lists. Reads and writes go through
' DataOperator against the "DataUnit" entry of JInfo at the path allUnit.{_UnitIdentity}; marks
' come from "DataWorld" and storage from "DataBuildTown". _UnitSkillInfos holds the unit's skills,
' and list box positions are used as positions in its keys, so refreshing the list after every
' change keeps the two in step. Equipped skills are UUIDs stored in the slots a, s, d and g and
' the array f; CheckOrRemoveSkillEquiped both tests and clears them.
Imports EnumaElish.Libs.Common
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports EnumaElish.Libs.SkillHelper


Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    Private Function GetSkillIndex(UUID As String) As Integer
        ' Gives a 1-based position in the keys of _UnitSkillInfos, so an unknown UUID yields -1 +
        ' 1 = 0.
        Return Array.IndexOf(_UnitSkillInfos.Keys.ToArray, UUID) + 1
    End Function

    ''' <summary>
    ''' Writes the UUID into position idx of the unit's f array; an empty string clears that slot.
    ''' </summary>
    Private Function ReplaceFunction(idx As Integer, UUID As String) As Boolean
        Return DataOperator.changeArrayItem(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.f", {idx}, {UUID})
    End Function

    ''' <summary>
    ''' Maps a slot label to its key: flbLeft to a, flbRight to s, flbUltimate to d, flbSpace to g.
    ''' Any other label reaches Case Else, writes nothing and returns the default False.
    ''' </summary>
    Private Function ReplaceMain(info As String, UUID As String) As Boolean
        Select Case info
            Case "flbLeft"
                Return DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "a", UUID)
            Case "flbRight"
                Return DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "s", UUID)
            Case "flbUltimate"
                Return DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "d", UUID)
            Case "flbSpace"
                Return DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "g", UUID)
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' A label such as "flbFunctions_2" becomes index 2 of the f array; other labels go to
    ''' ReplaceMain. The list is refreshed only when the write reports success.
    ''' </summary>
    Private Sub RemoveEquipedSkill(info As String)
        If info.Contains("Functions") Then
            Dim idx = CInt(info.Replace("flbFunctions_", String.Empty))
            If ReplaceFunction(idx, String.Empty) Then
                RefreshSkillList()
            End If
        Else
            If ReplaceMain(info, String.Empty) Then
                RefreshSkillList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the list text: grade, then type and name when the ID at Values(4) is known. A
    ''' non-zero idx adds a prefix, so idx 3 gives "3." in front. With displayEqup the equipped
    ''' marker is added when the skill sits in any slot; without it, the SoleID in brackets is added
    ''' instead.
    ''' </summary>
    Private Function GetSkillDisplay(skill As SkillDetail, Optional idx As Integer = 0, Optional displayEqup As Boolean = True) As String
        Dim skilldisp As String = $"{DataOperator.GetSkillGrade(skill.SkillData.Values(5))}境 "
        If _GBInfo.IDSkillNameInfo.ContainsKey(skill.SkillData.Values(4)) Then
            skilldisp &= $"{DataOperator.GetSkillTypeName(_GBInfo.IDSkillCataInfo(skill.SkillData.Values(4)))} {_GBInfo.IDSkillNameInfo(skill.SkillData.Values(4))}"
        Else
            ' checkSkillUnclassified matches this label by "未分类", and such skills are not opened
            ' for editing.
            skilldisp &= "未分类功法"
        End If

        ' An idx of 0 means no number prefix.
        skilldisp = IIf(idx = 0, String.Empty, $"{idx}.") & skilldisp

        If displayEqup Then
            If CheckOrRemoveSkillEquiped(skill.SkillData.SoleID) Then
                skilldisp = $"【装配中】{skilldisp}"
            End If
        Else
            skilldisp = $"【{skill.SkillData.SoleID}】{skilldisp}"
        End If
        Return skilldisp
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Shows the current skill dictionary as indented JSON in a separate window.
        Dim s = JToken.FromObject(_UnitSkillInfos)
        DumpJToken(s)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim s = JToken.FromObject(_RelationShip)
        DumpJToken(s)
    End Sub

    Private Sub DumpJToken(Jtk As JArray, isJarray As Boolean)
        ' Opens a non-modal window with a multiline text box that fills the client area and stays
        ' anchored on all sides when resized.
        Dim f As New Form With {.Size = New Size(600, 1200)}
        Dim t As New TextBox With {.Multiline = True, .Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right + AnchorStyles.Top, .Size = f.ClientSize, .ScrollBars = ScrollBars.Vertical, .WordWrap = True}
        t.Text = Jtk.ToString(Formatting.Indented)
        f.Controls.Add(t)
        f.Show()
    End Sub

    ''' <summary>
    ''' Same window as the JArray overload, but the JSON formatting can be chosen.
    ''' </summary>
    Private Sub DumpJToken(Jtk As JObject, Optional fmt As Formatting = Formatting.Indented)
        Dim f As New Form With {.Size = New Size(600, 1200)}
        Dim t As New TextBox With {.Multiline = True, .Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right + AnchorStyles.Top, .Size = f.ClientSize, .ScrollBars = ScrollBars.Vertical, .WordWrap = True}
        t.Text = Jtk.ToString(fmt)
        f.Controls.Add(t)
        f.Show()
    End Sub

    Private Sub btnAddSkill_Click(sender As Object, e As EventArgs) Handles btnAddSkill.Click
        Dim uUUID As String
        Dim UUIDExist As Boolean
        ' Repeats until the generated UUID is not already a key in _UnitSkillInfos, so the Add
        ' below cannot hit a duplicate key.
        Do
            uUUID = DataOperator.GenerateUUID
            UUIDExist = CheckSkillUUIDExist(uUUID)
        Loop Until Not UUIDExist

        ' AddLearntSkill returns either a SkillDetail or a DialogResult, so the type decides
        ' between adding and reporting the cancel.
        Dim learnResult = AddLearntSkill(uUUID)
        If learnResult.GetType = GetType(SkillDetail) Then
            _UnitSkillInfos.Add(CType(learnResult, SkillDetail).SkillData.SoleID, CType(learnResult, SkillDetail))
            RefreshSkillList()
            _Changed = True
        Else
            ' The prefix about missing skill information is added only when the result is Abort.
            MsgBox($"{IIf(learnResult = DialogResult.Abort, "因未选择技能信息，", String.Empty)}技能生成已取消", vbExclamation, "创世")
        End If
    End Sub

    Private Sub btnRemoveSelSkill_Click(sender As Object, e As EventArgs) Handles btnRemoveSelSkill.Click
        ' The list box index is used as the position in _UnitSkillInfos keys and values, which
        ' holds only while the list was filled from the dictionary in the same order.
        If lbSkills.SelectedIndex < 0 Then Exit Sub
        If MsgBox($"确定移除功法【{GetSkillDisplay(_UnitSkillInfos.Values.ToArray()(lbSkills.SelectedIndex))}】？", vbQuestion + vbYesNo, "创世") <> vbYes Then Exit Sub
        ' An equipped skill is first cleared from its slot; if clearing fails, the skill stays in
        ' the dictionary and the method ends without refreshing or marking a change.
        If CheckOrRemoveSkillEquiped(_UnitSkillInfos.Keys.ToArray()(lbSkills.SelectedIndex)) Then
            If CheckOrRemoveSkillEquiped(_UnitSkillInfos.Keys.ToArray()(lbSkills.SelectedIndex), True) Then
                _UnitSkillInfos.Remove(_UnitSkillInfos.Keys.ToArray()(lbSkills.SelectedIndex))
            Else
                MsgBox($"移除已装备功法【{GetSkillDisplay(_UnitSkillInfos.Values.ToArray()(lbSkills.SelectedIndex))}】时出现错误", vbExclamation, "创世")
                Exit Sub
            End If
        Else
            _UnitSkillInfos.Remove(_UnitSkillInfos.Keys.ToArray()(lbSkills.SelectedIndex))
        End If

        RefreshSkillList()
        _Changed = True
    End Sub

    ''' <summary>
    ''' Checks slots a, s, d and g in that order, then the f array, and stops at the first match.
    ''' With ifRemove the matching slot is set to the empty string. For a, s, d and g the result is
    ''' True on any match, whatever the write returns; for f it is the result of changeArrayItem.
    ''' Empty slot values never match, so an empty UUID returns False.
    ''' </summary>
    Private Function CheckOrRemoveSkillEquiped(UUID As String, Optional ifRemove As Boolean = False) As Boolean
        Dim curMainSkill As Object, curSubSkill As Object, curUltimate As Object, curBodyStep As Object, curFunctionInfos As Object
        Dim prevContainsFunctions As Boolean = False
        Dim prevFuncExistIdx As Integer = 0

        curMainSkill = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.a")
        If Not curMainSkill = String.Empty AndAlso curMainSkill = UUID Then
            If ifRemove Then
                DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "a", String.Empty)
            End If
            Return True
        End If
        curSubSkill = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.s")
        If Not curSubSkill = String.Empty AndAlso curSubSkill = UUID Then
            If ifRemove Then
                DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "s", String.Empty)
            End If
            Return True
        End If
        curUltimate = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.d")
        If Not curUltimate = String.Empty AndAlso curUltimate = UUID Then
            If ifRemove Then
                DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "d", String.Empty)
            End If
            Return True
        End If
        curBodyStep = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.g")
        If Not curBodyStep = String.Empty AndAlso curBodyStep = UUID Then
            If ifRemove Then
                DataOperator.changeKeyValueString(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "g", String.Empty)
            End If
            Return True
        End If
        curFunctionInfos = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.f")

        ' The loop stops at the first match, and IndexOf also returns the first index, so the
        ' cleared f position is the one found here.
        For Each val As String In CType(curFunctionInfos, JArray)
            If Not val = String.Empty Then
                If val = UUID Then
                    prevFuncExistIdx = CType(curFunctionInfos, JArray).ToObject(Of List(Of String))().IndexOf(val)
                    prevContainsFunctions = True
                    Exit For
                End If
            End If
        Next
        If prevContainsFunctions Then
            Dim t As Boolean = True
            If ifRemove Then
                t = DataOperator.changeArrayItem(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.f", {prevFuncExistIdx}, {String.Empty})
            End If
            Return t
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Compares the UUID with each key of _UnitSkillInfos; an empty dictionary gives False.
    ''' </summary>
    Private Function CheckSkillUUIDExist(UUID As String) As Boolean
        For Each org As String In _UnitSkillInfos.Keys
            If org = UUID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows a modal dialog holding a new SkillInfo editor for the given UUID. On OK it returns a
    ''' SkillDetail; otherwise it returns the form's DialogResult.
    ''' </summary>
    Private Function AddLearntSkill(NewSkillUUID As String)
        Dim skillEditor = New SkillInfo(_GBInfo, True,, NewSkillUUID)
        Dim formLearnSkill As New Form
        ' The extra 32 pixels hold the button row, which is placed at skillEditor.Height with
        ' 28-pixel buttons.
        formLearnSkill.ClientSize = New Size(skillEditor.Size.Width, skillEditor.Size.Height + 32)
        formLearnSkill.Text = "学习新技能"
        formLearnSkill.FormBorderStyle = FormBorderStyle.FixedDialog
        formLearnSkill.MaximizeBox = False
        formLearnSkill.MinimizeBox = False
        formLearnSkill.ShowInTaskbar = False
        formLearnSkill.ShowIcon = False
        formLearnSkill.StartPosition = FormStartPosition.CenterScreen

        ' Buttons are 130 wide: Cancel spans Width-132 to Width-2 and OK spans Width-266 to
        ' Width-136, leaving a 4-pixel gap between them.
        Dim btnCancel As New Button With {.Text = "取消",
                                    .Size = New Size(130, 28),
                                    .Location = New Point(skillEditor.Width - 132, skillEditor.Height)}
        Dim btnOK As New Button With {.Text = "确定",
                                    .Size = New Size(130, 28),
                                    .Location = New Point(skillEditor.Width - 266, skillEditor.Height)}

        ' This initial value is replaced on OK and is never returned on cancel.
        Dim res As New SkillDetail With {.CrazyID = 0}
        ' OK closes the form only after the editor reports a growth entry and passes
        ' ValidateFinal; otherwise the dialog stays open.
        AddHandler btnOK.Click,
            Sub()
                If skillEditor.SkillUsing = False Then
                    MsgBox($"尚未创建该技能的成长信息！请点击""成长""并创建一项成长信息", vbExclamation + vbOKOnly, "创世")
                    Exit Sub
                End If
                If Not skillEditor.ValidateFinal Then
                    MsgBox($"信息存在异常或不完全，请检查所有需要设置的项目", vbExclamation + vbOKOnly, "创世")
                    Exit Sub
                End If
                formLearnSkill.DialogResult = DialogResult.OK
                formLearnSkill.Close()
            End Sub
        formLearnSkill.Controls.AddRange({skillEditor, btnCancel, btnOK})
        ' Esc and the Cancel button close the dialog with Cancel, which takes the non-OK branch.
        formLearnSkill.CancelButton = btnCancel
        If formLearnSkill.ShowDialog = DialogResult.OK Then
            ' The round trip through JObject builds a new SkillDetail rather than handing back the
            ' editor's own object.
            res = JObject.FromObject(skillEditor.GetEditSkillInfo).DeepClone.ToObject(Of SkillDetail)()
            If skillEditor.IfFullExp Then
                ' Full experience is stored as the value 9999999.
                res.Exp = 9999999
            End If
            formLearnSkill.Dispose()
            Return res
        Else
            ' A form shown with ShowDialog is not disposed on close; its result stays readable.
            formLearnSkill.Dispose()
            Return formLearnSkill.DialogResult
        End If
    End Function

    ''' <summary>
    ''' Moving the selection away from the skill last opened for editing clears the editor.
    ''' </summary>
    Private Sub lbSkills_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbSkills.SelectedIndexChanged
        If Not lbSkills.SelectedIndex = _LastEditSkillIdx Then
            siSkillInfo.ClearContents()
        End If
    End Sub

    Private Sub lbSkills_Doubleclick(sender As Object, e As MouseEventArgs) Handles lbSkills.MouseDoubleClick
        If lbSkills.SelectedIndex < 0 Then Exit Sub
        ' Double-clicks are ignored while the editor is still loading.
        If siSkillInfo.IsLoading Then Exit Sub
        If checkSkillUnclassified(lbSkills.SelectedItem.ToString) Then
            siSkillInfo.ClearContents()
            Exit Sub
        End If
        ' getSkillInfo reads _LastEditSkillIdx, so this index must be set before the call below.
        _LastEditSkillIdx = lbSkills.SelectedIndex
        Dim j As SkillDetail
        ' The editor receives a deep copy, not the entry stored in _UnitSkillInfos.
        Dim s = JObject.FromObject(getSkillInfo()).DeepClone
        j = s.ToObject(Of SkillDetail)()
        siSkillInfo.SetSkill(_GBInfo, False, j, j.SkillData.SoleID)
    End Sub

    ''' <summary>
    ''' Looks up the skill at position _LastEditSkillIdx of the dictionary keys.
    ''' </summary>
    Private Function getSkillInfo() As SkillDetail
        Return _UnitSkillInfos(_UnitSkillInfos.Keys.ToArray()(_LastEditSkillIdx))
    End Function

    Private Function checkSkillUnclassified(name As String) As Boolean
        Return name.Contains("未分类")
    End Function

    ''' <summary>
    ''' Converts the unit's x object into _RelationShip and rebuilds the tree from it. For the
    ''' player it also loads the marked unit list from marksUnitID; the marks group is enabled only
    ''' when that property exists.
    ''' </summary>
    Private Sub LoadRelationShipInfo(ByRef J As List(Of JObject))
        Dim CurRDL = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.x")
        _RelationShip = CType(CurRDL, JObject).ToObject(Of RelationShip)()
        _RelationShip.SetGlobalInfo(_GBInfo)
        InitRelationShipInfoTreeview()
        If IsPlayer Then
            Dim _Markinfo = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataWorld")), "marksUnitID")
            If Not _Markinfo Is Nothing Then
                _Marks_Units = CType(_Markinfo, JArray).ToObject(Of List(Of String))()
                InitMarksList()
                gbMarkUnit.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from _Marks_Units, so list positions match positions in _Marks_Units.
    ''' </summary>
    Private Sub InitMarksList()
        lbMarkUnits.Items.Clear()
        Dim names As New List(Of String)
        For Each uUU As String In _Marks_Units
            names.Add(_GBInfo.GlobalUnitList(uUU))
        Next
        lbMarkUnits.Items.AddRange(names.ToArray())
    End Sub

    Private Sub btnAddMark_Click(sender As Object, e As EventArgs) Handles btnAddMark.Click
        Dim uuidIDX As Integer = AddOrReplaceUnit(False)
        ' A return of -2 from AddOrReplaceUnit ends without change; any other value is an index
        ' into GlobalUnitUUIDIndex.
        If uuidIDX = -2 Then Exit Sub
        _Marks_Units.Add(_GBInfo.GlobalUnitUUIDIndex(uuidIDX))
        InitMarksList()
    End Sub

    Private Sub btnRemoveSelMark_Click(sender As Object, e As EventArgs) Handles btnRemoveSelMark.Click
        If lbMarkUnits.SelectedIndices.Count < 0 Then Exit Sub
        ' Removal runs from the highest selected index down, so each RemoveAt does not shift
        ' indices still to be removed.
        Dim sms = lbMarkUnits.SelectedIndices.Cast(Of Integer)
        sms = sms.Reverse
        For Each smid As Integer In sms
            _Marks_Units.RemoveAt(smid)
        Next
        InitMarksList()
    End Sub

    Private Sub InitRelationShipInfoTreeview()
        tvRelationship.Nodes.Clear()
        ' For the player, node 11 and its first child get the extra text and red colour, so
        ' ToTreeNode must give at least 12 top-level nodes.
        tvRelationship.Nodes.AddRange(_RelationShip.ToTreeNode)
        If IsPlayer Then
            tvRelationship.Nodes(11).Text &= "(别自恋了)"
            tvRelationship.Nodes(11).ForeColor = Color.Red
            tvRelationship.Nodes(11).Nodes(0).ForeColor = Color.Red
        End If
        tvRelationship.ExpandAll()
        ' A rebuild during initial load does not mark the unit as changed.
        If Not _IsOnInit Then _Changed = True
    End Sub

    Private Sub LoadUnitAppearance(ByRef J As List(Of JObject))
        ' Each text box named "part_key" is filled from property key at path
        ' allUnit.{_UnitIdentity}.q.part; names without an underscore are skipped.
        For Each tb In GetAll(tpAppearance, GetType(TextBox))
            Dim gtb As TextBox = CType(tb, TextBox)
            If gtb.Name.Contains("_") Then
                Dim tbname As String() = gtb.Name.Split("_")
                gtb.Text = CStr(DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.{tbname(0)}", tbname(1)))
            End If
        Next
        Dim gb = CInt(DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.e", "q"))
        Dim gg = CInt(DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.w", "q"))
        ' Stored values are 1-based, so a stored 1 selects the first combo entry.
        cbBaseAppearanceGender.SelectedIndex = gb - 1
        cbBattleAppearanceGender.SelectedIndex = gg - 1
    End Sub

    ''' <summary>
    ''' Storage items are loaded only for the player; the inventory comes from z.allProps. Both keep
    ''' the raw JArray and a List(Of ItemInfo) made from it.
    ''' </summary>
    Private Sub LoadItemInfo(ByRef J As List(Of JObject))
        If IsPlayer Then
            _StorageIteminfo = DataOperator.getStorageItems(J(GameSaveOperator.GetDataOrgFilenameIndex("DataBuildTown")))
            _StorageIteminfoClasses = _StorageIteminfo.ToObject(Of List(Of ItemInfo))()
            LoadStorageItems()
        End If
        _InventoryIteminfo = CType(DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.z.allProps"), JArray)
        _InventoryIteminfoClasses = _InventoryIteminfo.ToObject(Of List(Of ItemInfo))()
        LoadInventoryItems()
        UpdateInvSizeNotice()
    End Sub

    ''' <summary>
    ''' w(0) picks the row kind: 1 shows a name and the count from w(2), 2 shows a skill row with
    ''' count 1. Item IDs not found by CheckItemExist show their raw ID.
    ''' </summary>
    Private Sub LoadStorageItems(Optional ifAdd As Boolean = False)
        lvStorageItems.Items.Clear()
        Dim idx As Integer = 0
        For Each itm As ItemInfo In _StorageIteminfoClasses
            Dim li As New ListViewItem(itm.w(1).ToString)
            If itm.w(0) = 1 Then ' Items
                ' This one item ID is labelled from w(3), w(4) and w(5) through GetDHProper
                ' instead of the item name table.
                If itm.w(1) = 5082066 Then
                    li.Text = $"道魂【{GetDHProper(itm.w(3))}】【{GetDHProper(itm.w(4))},{GetDHProper(itm.w(5))}】"
                Else
                    If Not CheckItemExist(itm.w(1)) Then
                        li.Text = $"未分类【{itm.w(1)}】" ' info for item hacking
                    Else 'normal item
                        li.Text = _GBInfo.IDAllItemInfo(GameSaveOperator.GetItemCata(itm.w(1)))(itm.w(1))
                    End If
                End If
                li.SubItems.Add(itm.w(2))
            ElseIf itm.w(0) = 2 Then ' Skills.
                li.Text = "功法"
                li.SubItems.Add("1")
            End If
            idx += 1
            ' idx is raised before the test, so the 2nd, 4th and later even rows are shaded.
            If idx Mod 2 = 0 Then li.BackColor = Color.LightGray
            lvStorageItems.Items.Add(li)
        Next
        If ifAdd Then
            ' When ifAdd is set, the list scrolls so the last row is at the top.
            lvStorageItems.TopItem = lvStorageItems.Items.Cast(Of ListViewItem).LastOrDefault
        End If
    End Sub

    ''' <summary>
    ''' WeaponIdxList and WeaponList are read as parallel lists: the position of idx in the first
    ''' picks the name from the second.
    ''' </summary>
    Private Function GetDHProper(idx As Integer) As String
        Return DataOperator.WeaponList(DataOperator.WeaponIdxList.IndexOf(idx))
    End Function

    ''' <summary>
    ''' Goes the other way from GetDHProper: name is parsed as a position in WeaponIdxList, and the
    ''' stored value at that position is returned.
    ''' </summary>
    Private Function GetDHProperIdx(name As String) As Integer
        Return DataOperator.WeaponIdxList(CInt(name))
    End Function

End Class
