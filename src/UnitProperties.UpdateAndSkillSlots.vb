' Loads one unit from a list of JSON save documents into the editor controls, records user edits
' in _Changed, and writes them back through the Change* methods. It also keeps the unit's skill
' list and equip-slot menus in step with that data. ReNewAll runs every loader against JInfo, and
' DoUnitUpdate writes all sections and then calls ReNewAll again, so the controls always show what
' was stored. The _IsOnInit flag is shared with the control handlers, so nothing filled in during
' loading counts as a user change. For skills, _UnitSkillInfos feeds RefreshSkillList, which runs
' LoadEquipedSkills, then the context-menu rebuild, the slot display and the equip menu items, in
' that order.
Option Explicit On
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
	Inherits UserControl

#Region "Events"
	''' <summary>
	''' 人物信息有更新时触发，传递更新的人物ID值
	''' </summary>
	''' <param name="sender">发生修改的单位则UnitSID; 发生修改的道侣则为道侣索引值</param>
	Public Event OnTargetUnitEdited As OnTargetUnitEditedEventHandler
#End Region

	''' <summary>
	''' 刷新所有数据，构造一个全新的人物信息
	''' </summary>
	Public Sub ReNewAll()
		' _IsOnInit stays True until the end of the method so SetChanged, SetCBChanged and
		' RestrictDigital don't mark the form changed while loaders fill controls; the
		' talented/normal overrides are reset so a reload starts from the unit's own talent state.
		_IsOnInit = True
		_IfSetAsTalented = False
		_IfSetAsNormal = False
		' With errors resumed, a loader that throws does not stop the later loaders, and _IsOnInit
		' is still cleared at the end.
		On Error Resume Next
		Console.WriteLine("Be4 - BaseProper")
		LoadUnitBaseData(JInfo)
		Console.WriteLine("Be4 - Properties")
		LoadUnitProperties(JInfo)
		' Runs right after LoadUnitProperties because it derives the year boxes from the month
		' fields that call has just filled.
		CalcRealAge()
		Console.WriteLine("Be4 - ExtraData")
		LoadUnitExtraData(JInfo)
		Console.WriteLine("Be4 - Lucks")
		LoadLucks(JInfo)
		Console.WriteLine("Be4 - Status")
		LoadStatus(JInfo)
		Console.WriteLine("Be4 - PlayerInfos")
		' Players always get add-lucks, world data and Taoist heart; NPCs get add-lucks and heart
		' only when talented, and other NPCs skip these sections.
		If IsPlayer Then
			Console.WriteLine("Be4 - AddLucks")
			LoadAddLucks(JInfo)
			Console.WriteLine("Be4 - WorldData")
			LoadWorldData(JInfo)
			Console.WriteLine("Be4 - TaoistHeart(Player)")
			LoadTaoistHeartInfo(JInfo)
		Else
			If IsTalent Then
				cbEnableExtendedAddLucks.Enabled = True
				Console.WriteLine("Be4 - NpcAddLucks")
				LoadTalentedNPCAddLucks(JInfo)
				Console.WriteLine("Be4 - TaoistHeart(NPC)")
				LoadTaoistHeartInfo(JInfo)
			End If
		End If
		Console.WriteLine("Be4 - TaoistTitle")
		LoadTaoistTitle(JInfo)
		Console.WriteLine("Be4 - Trails")
		LoadUnitTrails(JInfo)
		Console.WriteLine("Be4 - Gender")
		LoadUnitGender(JInfo)
		Console.WriteLine("Be4 - Hobby")
		LoadUnitHobby(JInfo)
		Console.WriteLine("Be4 - Appearance")
		LoadUnitAppearance(JInfo)
		Console.WriteLine("Be4 - Iteminfo")
		LoadItemInfo(JInfo)
		Console.WriteLine("Be4 - SkillInfo")
		LoadUnitSkillInfo(JInfo)
		Console.WriteLine("Be4 - RelationInfo")
		LoadRelationShipInfo(JInfo)

		_Lv_Editor_TextBox_Controls = New List(Of Control) From {tbEditStorageAmount, tbEditInventoryAmount, tbEditStatusMonth}
		_IsOnInit = False
	End Sub

	''' <summary>
	''' 更新所有数据
	''' </summary>
	Public Function DoUnitUpdate(Optional isTabPageClose As Boolean = False) As Boolean
		' Nothing is written when no change was recorded; outside a tab close the user must
		' confirm, and answering No also returns False.
		If Not _Changed Then Return False
		If Not isTabPageClose AndAlso
			(MsgBox("是否保存修改后的信息？",
					vbQuestion + vbYesNo,
					"创世") = MsgBoxResult.No) Then Return False
		' The results are combined with And, not AndAlso, so every Change* call still runs after
		' an earlier one fails; the result is True only if all succeed.
		Dim ifPass As Boolean = True

		'Update Front Page (All Unit Types)
		ifPass = ifPass And ChangeUnitBaseInfo(JInfo)
		ifPass = ifPass And ChangeBaseProperties(JInfo)
		ifPass = ifPass And ChangeLucks(JInfo)

		If IsPlayer Then
			ifPass = ifPass And ChangeAddLucks(JInfo)
			ifPass = ifPass And ChangeWorldData(JInfo)
			ifPass = ifPass And ChangeTaoistHeartInfo(JInfo)
		Else
			' The double negation reduces to IsTalent OrElse _IfSetAsTalented OrElse
			' _IfSetAsNormal, so NPC add-lucks and heart are written whenever talent status was
			' set or switched in this session.
			If Not (Not IsTalent AndAlso Not _IfSetAsTalented) OrElse _IfSetAsNormal _
				Then
				ifPass = ifPass And ChangeNPCAddLucks(JInfo)
				ifPass = ifPass And ChangeTaoistHeartInfo(JInfo)
			End If
		End If

		'change positions
		ifPass = ifPass And ChangeStatus(JInfo)
		ifPass = ifPass And ChangeTaoistTitles(JInfo)
		ifPass = ifPass And ChangeUnitTrails(JInfo)
		ifPass = ifPass And ChangeUnitGender(JInfo)
		ifPass = ifPass And ChangeUnitHobby(JInfo)
		ifPass = ifPass And ChangeUnitAppearance(JInfo)

		' Position is written only when the teleport box is checked, so other edits never move the
		' unit.
		If cbTeleport.Checked Then _
			ifPass = ifPass And ChangeUnitPosition(JInfo)

		ifPass = ifPass And ChangeItemInfos(JInfo)
		ifPass = ifPass And ChangeUnitRelationshipInfo(JInfo)
		ifPass = ifPass And ChangeUnitSkillInfo(JInfo)

		' On success the change flag is cleared, and only the most recently recorded name change
		' is raised. The view is then reloaded from the modified JInfo.
		If ifPass Then
			MsgBox(String.Format("【{0}】修改成功，如有【改名】将在写入存档时处理。", PlayerInfo.VerifyName), MsgBoxStyle.Information,
				   "创世")
			_Changed = False
			If _NameChangeInfo.Count > 0 _
				Then _
				RaiseEvent OnNameChanges(Me._UnitIdentity,
										 _NameChangeInfo.Values.ToArray()(_NameChangeInfo.Values.Count - 1))

			ReNewAll()

			Return ifPass
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Rejects any key that is not a digit, control key or '-' by setting e.Handled. Names in
	''' _Numeric_Restrict_Ignore accept any key, and during init the method returns before Handled
	''' is set, so the key passes through.
	''' </summary>
	Private Sub RestrictDigital(sender As TextBox, e As KeyPressEventArgs)
		If _Numeric_Restrict_Ignore.Contains(sender.Name) _
			Then Return

		If Not Char.IsDigit(e.KeyChar) _
			And Not Char.IsControl(e.KeyChar) _
			And Not e.KeyChar = Char.Parse("-") Then
			If Not _IsOnInit Then
				_Changed = True
				btnApplyAllModify.ForeColor = Color.Red
			Else
				btnApplyAllModify.ForeColor = Color.Black
				Return
				'change like skill modify, if while initial ignore handle so that no warning
			End If

			' For the amount and status-month editors of the lists, a rejected key also commits
			' the current value.
			If _Lv_Editor_Sender_Names.Contains(sender.Name) Then _
				tbEdit_ModifyEnd(sender, New EventArgs)
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' The text after "lbItemCata_" is the category key into IDAllItemInfo, and the selected row
	''' maps to the key at the same position. For example, lbItemCata_3 with row 2 picks the third
	''' key of category 3, so rows must follow that key order.
	''' </summary>
	Private Sub LB_SelectIndexChanged(sender As ListBox, e As EventArgs)
		If sender.SelectedIndex < 0 _
			Then Return

		Dim ItemID As Integer
		ItemID = _GBInfo.IDAllItemInfo(CInt(sender.Name.Replace("lbItemCata_", ""))).Keys.ToArray()(sender.SelectedIndex)

		SearchAndLocateItem(ItemID)
	End Sub

	''' <summary>
	''' Selects the first storage row (players only) and the first inventory row whose w.Item(1)
	''' equals the item ID. The list rows are addressed by the position in the info lists, so the
	''' two must share order. The _Is_In* flags record whether a match was found.
	''' </summary>
	Private Sub SearchAndLocateItem(itemID As Integer)
		If IsPlayer Then
			If _StorageIteminfoClasses.Count > 0 Then
				_Is_InStorage = False
				For Each sitem As Common.ItemInfo In _StorageIteminfoClasses
					If sitem.w.Item(1) = itemID Then
						Dim SIdx As Integer = _StorageIteminfoClasses.IndexOf(sitem)

						lvStorageItems.Items(SIdx).Selected = True
						_Is_InStorage = True

						Exit For
					End If
				Next
			End If
		End If

		_Is_InInventory = False
		If _InventoryIteminfoClasses.Count > 0 Then
			For Each iitem As Common.ItemInfo In _InventoryIteminfoClasses
				If iitem.w.Item(1) = itemID Then
					Dim IIdx As Integer = _InventoryIteminfoClasses.IndexOf(iitem)

					lvInventoryItems.Items(IIdx).Selected = True
					_Is_InInventory = True

					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Marks the form changed, then normalises numbers. A negative value becomes 0 unless the name
	''' contains "Relation", names in _Restrict_200 are capped at 200, and age fields trigger
	''' CalcRealAge. Amount, Month and School boxes, empty text, real-age boxes and the ignore list
	''' skip this normalising.
	''' </summary>
	Private Sub SetChanged(sender As TextBox, e As EventArgs)
		If Not _IsOnInit Then
			_Changed = True
			btnApplyAllModify.ForeColor = Color.Red
		Else
			btnApplyAllModify.ForeColor = Color.Black
			Return
			'change like skill modify, if while initial ignore handle so that no warning
		End If

		If sender.Name.Contains("Amount") Then Return
		If sender.Name.Contains("Month") Then Return
		If sender.Name.Contains("School") Then Return
		If String.IsNullOrEmpty(sender.Text.Trim()) _
			OrElse _Age_Real.Contains(sender.Name) _
			Then Return
		If _Numeric_Restrict_Ignore.Contains(sender.Name) _
			Then Return
		' For example, "-5" typed in a non-relation box is replaced by "0".
		If IsNumeric(sender.Text.Trim()) _
			AndAlso CDbl(sender.Text) < 0 Then
			If Not sender.Name.Contains("Relation") _
				Then sender.Text = 0
		End If

		' For example, "250" in a capped box becomes "200".
		If _Restrict_200.Contains(sender.Name) Then
			If IsNumeric(sender.Text.Trim()) _
				AndAlso CInt(sender.Text.Trim()) > 200 Then
				sender.Text = 200
			End If
		End If

		If _Calc_Age.Contains(sender.Name) _
			Then CalcRealAge()
	End Sub

	''' <summary>
	''' Converts month counts to whole years by integer division: q_y of 150 gives an age of 12. A
	''' non-numeric or negative value leaves the box as it was.
	''' </summary>
	Private Sub CalcRealAge()
		If IsNumeric(q_y.Text.Trim()) Then _
			If CInt(q_y.Text) >= 0 Then tbAge.Text = String.Format("{0}", CInt(q_y.Text) \ 12)
		If IsNumeric(q_u.Text.Trim()) Then _
			If CInt(q_u.Text) >= 0 Then tbTotalAge.Text = String.Format("{0}", CInt(q_u.Text) \ 12)
	End Sub

	''' <summary>
	''' Combo box changes are ignored during init. The level combo's index is the grade minus one,
	''' which is why SelectedIndex + 1 is compared with _Orginal_Grade_Index below.
	''' </summary>
	Private Sub SetCBChanged(sender As ComboBox, e As EventArgs)
		If _IsOnInit _
			Then Return
		_Changed = True
		btnApplyAllModify.ForeColor = Color.Red

		If sender.Name.Contains("cbTaoistHeart") _
			Then ChangeTaoistHeart(False, -1, -1)

		If sender.Name = "cbLevels" Then
			If _
				sender.SelectedIndex <> _Orginal_Grade_Index - 1 _
				Then
				_Changed = True
				_Grade_Changed = True
			End If
			'Body Info
			'上古体质 - 上仙前
			'灵蕴体质 - 飞升前
			If _Orginal_Grade_Index <= 26 AndAlso Not sender.SelectedIndex < 26 _
				Then
				cbSH.Enabled = True
				_Is_SHEnabled = True
			End If
			'上古体质 - 上古大巫
			'灵蕴体质 - 太虚强者
			If _Orginal_Grade_Index <= 29 AndAlso Not sender.SelectedIndex < 29 _
				Then
				gbDH.Enabled = True
				gbDL.Enabled = True
				_Is_DHEnabled = True
			End If

			If sender.SelectedIndex + 1 < 30 Then
				gbDH.Enabled = False
				gbDL.Enabled = False
				_Is_DHEnabled = False
			End If
			If sender.SelectedIndex + 1 < 27 Then
				cbSH.Enabled = False
				_Is_SHEnabled = False
			End If

			' Grade indexes are mapped to grade IDs, and the difference between the two IDs gives
			' how many 700001 add-luck entries to add or remove.
			Dim oldGradeID As Integer = Common.GameSaveOperator.GetGradeID(_Orginal_Grade_Index)
			Dim newGradeID As Integer = Common.GameSaveOperator.GetGradeID(sender.SelectedIndex + 1)
			Dim addLuckIdx As Integer = 0
			If IsPlayer Then
				Dim allname As New List(Of String)
				' Both collections are rebuilt from JInfo before adjusting, so switching the grade
				' several times starts from stored data instead of stacking changes.
				PlayerInfo.ExistAddLucks.Clear()
				ParsePlayerAddLucks(JInfo, allname, Nothing, addLuckIdx)
				If newGradeID > oldGradeID Then
					'要增加等级
					addLuckIdx += 2 '跳过第二组强制设置；
					' New 700001 entries get keys from addLuckIdx + 3 upward; e.g. addLuckIdx 4 with
					' oldGradeID 3 and newGradeID 5 adds keys 7 and 8.
					For i = 1 To newGradeID - oldGradeID
						allname.Add("700001 - 妖术入门")
						PlayerInfo.ExistAddLucks.Add(addLuckIdx + i, 700001)
					Next
				Else
					addLuckIdx -= 1
					' Removes oldGradeID - newGradeID entries from the end, walking backwards so lower
					' indices stay valid; e.g. addLuckIdx 6, oldGradeID 5, newGradeID 3 removes indices 5
					' then 4. The key at the same position in ExistAddLucks is removed, so both
					' must stay in the same order.
					For i = addLuckIdx To addLuckIdx - (oldGradeID - newGradeID) + 1 Step -1
						allname.RemoveAt(i)
						PlayerInfo.ExistAddLucks.Remove(PlayerInfo.ExistAddLucks.Keys.ToList()(i))
					Next
					'需要减少等级
				End If
				' The add-luck count follows the list length after the adjustment.
				PlayerInfo.AddLuck = allname.Count

				ActiveAddLuckModify(allname)
			Else
				Console.WriteLine(String.Format("TalentType: {0}", TalentType))
				' The NPC branch runs only for a talented unit, or one set as talented, whose
				' TalentType is 2. NPCAddLucks is a list, so additions append, and removal works
				' by position. For example, addLuckIdx 5 with old ID 4 and new ID 2 becomes 4 and
				' removes positions 4 then 3.
				If (IsTalent OrElse _IfSetAsTalented) AndAlso TalentType = 2 Then
					Console.WriteLine("Get Into")
					'强制种族
					Dim allname As New List(Of String)
					PlayerInfo.NPCAddLucks.Clear()
					ParseNPCAddLucks(JInfo, allname, Nothing, addLuckIdx)

					If newGradeID > oldGradeID Then
						'要增加等级
						For i = 1 To newGradeID - oldGradeID
							allname.Add("700001 - 妖术入门")
							PlayerInfo.NPCAddLucks.Add(700001)
						Next
					Else
						addLuckIdx -= 1
						'需要减少等级
						For i = addLuckIdx To addLuckIdx - (oldGradeID - newGradeID) + 1 Step -1
							allname.RemoveAt(i)
							PlayerInfo.NPCAddLucks.RemoveAt(i)
						Next
					End If

					ConfirmList(allname)
					PlayerInfo.AddLuck = allname.Count()

					ActiveNPCAddLuckModify(allname, True)
				End If
			End If
		End If

		' _SH_Changed is set only when the body combo differs from the loaded index; choosing the
		' original value again does not clear it.
		If sender.Name.Contains("cbSH") Then _
			If Not sender.SelectedIndex = _Orginal_SH_Index _
				Then _SH_Changed = True
	End Sub

	''' <summary>
	''' 将Unit JSON数据传入Unit对象窗口进行初始化
	''' </summary>
	''' <param name="J">JSON数据</param>
	''' <returns></returns>
	Public Function InitUnitData(ByRef J As List(Of JObject)) As Boolean
		' Pumps the message loop until the control reports _InitState, then stores the document
		' list and loads everything. Only exceptions that escape ReNewAll's resumed errors reach
		' the Catch and return False.
		Try
			Do While Not _InitState
				Application.DoEvents()
			Loop
			JInfo = J
			ReNewAll()
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Skills come from allUnit.&lt;id&gt;.k in the DataUnit document; each property name becomes
	''' the dictionary key and its value a SkillDetail. Clearing first makes a reload replace the
	''' entries rather than merge them.
	''' </summary>
	Private Sub LoadUnitSkillInfo(ByRef J As List(Of JObject))
		_UnitSkillInfos.Clear()
		Dim su As Object = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")),
													String.Format("allUnit.{0}.k", _UnitIdentity))
		For Each s As JProperty In CType(su, JObject).Properties
			_UnitSkillInfos.Add(s.Name, s.Value.ToObject(Of SkillHelper.SkillDetail))
		Next

		RefreshSkillList()
	End Sub

	Private Sub SkillModifyEnd(ifbtn As Boolean) Handles siSkillInfo.OnSkillModified
		If Not siSkillInfo.IfChanged _
			Then Return
		' The JObject round trip and DeepClone give a separate copy, so later edits in the editor
		' don't alter the stored skill. It is stored under its SoleID, replacing the existing
		' entry.
		Dim newSkill As SkillHelper.SkillDetail = JObject.FromObject(siSkillInfo.GetEditSkillInfo()).DeepClone().ToObject(Of SkillHelper.SkillDetail)

		' A full-experience edit sets Exp to 9999999.
		If siSkillInfo.IfFullExp Then _
			newSkill.Exp = 9999999

		_UnitSkillInfos(newSkill.SkillData.SoleID) = newSkill

		_Changed = True

		If ifbtn Then _
			MsgBox($"技能【{lbSkills.SelectedItem}】修改已保存至内存，{Environment.NewLine}应用修改之后写入存档即可生效。", MsgBoxStyle.Information,
				   "鬼谷八荒修改器正式版")

		RefreshSkillList()

		' After a button save, the previously edited row is reselected if it still exists;
		' otherwise the first row is selected.
		If ifbtn AndAlso _LastEditSkillIdx < lbSkills.Items.Count Then
			lbSkills.SelectedIndex = _LastEditSkillIdx
		Else
			lbSkills.SelectedIndex = 0
		End If

		siSkillInfo.SetSaved()
		siSkillInfo.ClearContents()
	End Sub

	''' <summary>
	''' Display numbers start at 1 and follow the dictionary key order. SetMenuItem and ShowText
	''' compute the same number with Array.IndexOf + 1, so the labels agree.
	''' </summary>
	Private Sub RefreshSkillList()
		lbSkills.Items.Clear()
		Dim si As Integer = 1
		For Each sk As String In _UnitSkillInfos.Keys.ToArray()
			Dim skd As String = GetSkillDisplay(_UnitSkillInfos(sk), si, True)
			lbSkills.Items.Add(skd)
			si += 1
		Next
		LoadEquipedSkills()
	End Sub

	Private Sub LoadEquipedSkills()
		With _EquipedSkills
			' Slot IDs are read from allUnit.<id>.a, .s, .d and .g for main, sub, ultimate and
			' body step, and .f holds the inner-function array.
			.MainSkill = CStr(DataOperator.getProperty(JInfo(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.a", _UnitIdentity)))
			.SubSkill = CStr(DataOperator.getProperty(JInfo(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.s", _UnitIdentity)))
			.Ultimate = CStr(DataOperator.getProperty(JInfo(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.d", _UnitIdentity)))
			.BodyStep = CStr(DataOperator.getProperty(JInfo(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.g", _UnitIdentity)))
			Dim SF = DataOperator.getProperty(JInfo(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.f", _UnitIdentity))
			Dim SFs As List(Of String) = CType(SF, JArray).ToObject(Of List(Of String))

			' Errors from a short or missing inner-function array are resumed, so missing slots
			' don't stop loading.
			On Error Resume Next
			For i As Integer = 0 To 7
				If Not String.IsNullOrEmpty(SFs(i)) Then
					.InnerFunctions(i) = SFs(i)
				Else
					.InnerFunctions(i) = ""
				End If
			Next
		End With

		' Menus must be rebuilt before the display and equip items, because ShowText and
		' SetMenuItem look up _SkillMenus by button name.
		InitSkillContextMenu()
		ChangeEquipedSkillDisplay()
		ChangeEquipMenuItem()
	End Sub

	''' <summary>
	''' Builds one menu per split button in gbEquipSkill, keyed by control name. Item 0 is the
	''' unequip entry that ShowText relabels, followed by a separator and the equip entries appended
	''' by SetMenuItem.
	''' </summary>
	Private Sub InitSkillContextMenu()
		_SkillMenus.Clear()
		For Each ctl As ElriVelSplitButton In GetAll(gbEquipSkill, GetType(ElriVelSplitButton))
			Dim cmsItem As New ContextMenuStrip
			Dim tlsiUnload As New ToolStripMenuItem("解除装配")
			Dim tssSpliter As New ToolStripSeparator
			AddHandler tlsiUnload.Click, AddressOf flbSkill_UnEquip

			cmsItem.Items.Add(tlsiUnload)
			cmsItem.Items.Add(tssSpliter)

			_SkillMenus.Add(ctl.Name, cmsItem)
		Next
	End Sub

	Private Sub ChangeEquipMenuItem()
		SetMainSkillMenuItem()
	End Sub

	''' <summary>
	''' Values(4) is mapped through IDSkillCataInfo: 1 goes to left, 2 to right, 5 to ultimate, 3 to
	''' body step, and 4 is offered in all eight inner-function slots. Unmapped categories are
	''' skipped.
	''' </summary>
	Private Sub SetMainSkillMenuItem()
		For Each Skill As String In _UnitSkillInfos.Keys.ToArray()
			Dim skd As SkillHelper.SkillDetail = _UnitSkillInfos(Skill)
			Dim siCata As Integer = skd.SkillData.Values(4)
			If Not _GBInfo.IDSkillCataInfo.ContainsKey(siCata) _
				Then Continue For
			Select Case _GBInfo.IDSkillCataInfo(siCata)
				Case 1
					SetMenuItem("flbLeft", skd)
				Case 2
					SetMenuItem("flbRight", skd)
				Case 5
					SetMenuItem("flbUltimate", skd)
				Case 4
					For i As Integer = 0 To 7
						SetMenuItem($"flbFunctions_{i}", skd, i)
					Next
				Case 3
					SetMenuItem("flbSpace", skd)
			End Select
		Next
	End Sub

	''' <summary>
	''' The click lambda captures this call's skill and slot index, so each menu entry equips its
	''' own skill; inner-function entries also pass the slot number.
	''' </summary>
	Private Sub SetMenuItem(Name As String, sif As SkillHelper.SkillDetail, Optional idx As Integer = -1)
		Dim cmsFormat As ContextMenuStrip = _SkillMenus(Name)

		Dim miEquipThis As New ToolStripMenuItem(String.Format("装配：{0}", GetSkillDisplay(sif, Array.IndexOf(_UnitSkillInfos.Keys.ToArray(), sif.SkillData.SoleID) + 1, False)))

		If Name.Contains("Functions") Then
			AddHandler miEquipThis.Click, Sub(sender As Object, e As EventArgs) Fun_Skill_Equip(sif.SkillData.SoleID, idx)
		Else
			AddHandler miEquipThis.Click, Sub(sender As Object, e As EventArgs) flbSkill_Equip(sif.SkillData.SoleID)
		End If

		cmsFormat.Items.Add(miEquipThis)
		CType(gbEquipSkill.Controls(Name), ElriVelSplitButton).ContextMenuStrip = _SkillMenus(Name)
	End Sub

	Private Function GetInnerFunctionCata(sif As SkillHelper.SkillDetail) As String
		' The first two characters of Values(4) pick the label; a value starting with 83 gives
		' 【式】. Any other prefix returns Nothing.
		Select Case CInt(Strings.Left(CType(sif.SkillData.Values(4), String), 2))
			Case 81
				Return "【劲】"
			Case 82
				Return "【经】"
			Case 83
				Return "【式】"
			Case 84
				Return "【诀】"
			Case 85
				Return "【录】"
			Case 86
				Return "【秘卷】"
			Case 87
				Return "【神功】"
			Case 88
				Return "【大法】"
		End Select
		Return Nothing
	End Function

	''' <summary>
	''' Returns True when an equipped inner function shares the first two category digits with
	''' sif.
	''' </summary>
	Private Function CheckExistInnerFunctions(sif As SkillHelper.SkillDetail) As Boolean
		Dim cataPrefix As String = Strings.Left(CType(sif.SkillData.Values(4), String), 2)
		For Each InnFun As String In _EquipedSkills.InnerFunctions
			If String.IsNullOrEmpty(InnFun) _
				Then
				Continue For
			End If
			' Equipped IDs are looked up directly in _UnitSkillInfos, so each one must exist as a
			' key there.
			Dim tSif As SkillHelper.SkillDetail = _UnitSkillInfos(InnFun)
			If tSif.SkillData.Values(4).ToString.StartsWith(cataPrefix) _
				Then Return True
		Next

		Return False
	End Function

	''' <summary>
	''' Each slot label is built from {title, display number, sole ID}; an empty slot shows "无" for
	''' both the number and the ID.
	''' </summary>
	Private Sub ChangeEquipedSkillDisplay()
		With _EquipedSkills
			Dim SID As String
			Dim SSoleID As String

			If Not String.IsNullOrEmpty(.MainSkill) Then
				SID = CStr(GetSkillIndex(.MainSkill))
				SSoleID = .MainSkill
			Else
				SID = "无"
				SSoleID = "无"
			End If
			ShowText(flbLeft, {"武技/灵技", SID, SSoleID})

			If Not String.IsNullOrEmpty(.SubSkill) Then
				SID = CStr(GetSkillIndex(.SubSkill))
				SSoleID = .SubSkill
			Else
				SID = "无"
				SSoleID = "无"
			End If
			ShowText(flbRight, {"绝技", SID, SSoleID})

			If Not String.IsNullOrEmpty(.Ultimate) Then
				SID = CStr(GetSkillIndex(.Ultimate))
				SSoleID = .Ultimate
			Else
				SID = "无"
				SSoleID = "无"
			End If
			ShowText(flbUltimate, {"神通", SID, SSoleID})

			If Not String.IsNullOrEmpty(.BodyStep) Then
				SID = CStr(GetSkillIndex(.BodyStep))
				SSoleID = .BodyStep
			Else
				SID = "无"
				SSoleID = "无"
			End If
			ShowText(flbSpace, {"身法", SID, SSoleID})

			For i As Integer = 0 To 7
				Dim gSoleID As String = .InnerFunctions(i).Trim()

				On Error Resume Next
				SID = "无"
				SSoleID = "无"

				If Not String.IsNullOrEmpty(gSoleID) Then
					SID = CStr(GetSkillIndex(gSoleID))
					SSoleID = gSoleID
				End If

				ShowText(CType(gbEquipSkill.Controls($"flbFunctions_{i}"), ElriVelSplitButton), {$"心法{i + 1}", SID, SSoleID})
			Next
		End With
	End Sub

	''' <summary>
	''' A numeric index of zero or below is painted red; anything else, including "无", is painted
	''' royal blue.
	''' </summary>
	Private Sub ShowText(flb As ElriVelSplitButton, str() As String)
		flb.Text = String.Format(_SkillNotice, str)
		If Not String.IsNullOrEmpty(str(1)) AndAlso IsNumeric(str(1)) AndAlso Not (CInt(str(1)) > 0) _
			Then flb.ForeColor = Color.Red Else _
			flb.ForeColor = Color.RoyalBlue

		' Item 0 is disabled for an empty slot. For a filled slot it is renamed to unequip that
		' skill and enabled, which requires str(2) to be a key in _UnitSkillInfos.
		If Not String.IsNullOrEmpty(str(1)) AndAlso
			str(1) = "无" _
			Then
			_SkillMenus(flb.Name).Items(0).Text = "解除装配"
			_SkillMenus(flb.Name).Items(0).Enabled = False
		ElseIf Not String.IsNullOrEmpty(str(1)) AndAlso
			Not String.IsNullOrEmpty(str(2)) Then
			Dim sif = _UnitSkillInfos(str(2))
			_SkillMenus(flb.Name).Items(0).Text =
				String.Format("解除装配{0}",
							  GetSkillDisplay(sif,
											  Array.IndexOf(_UnitSkillInfos.Keys.ToArray(), sif.SkillData.SoleID) + 1,
											  False))
			_SkillMenus(flb.Name).Items(0).Enabled = True
		End If
	End Sub

End Class
