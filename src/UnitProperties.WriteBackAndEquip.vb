Imports Newtonsoft.Json.Linq
Imports EnumaElish.Libs.Common

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

#Region "写回存档"

    ''' <summary>
    ''' Writes a box's text under path.key, typed as the value it replaces: a number stays a number
    ''' and text stays text. An empty box leaves the value as it was.
    ''' </summary>
    Private Function WriteBack(obj As JObject, path As String, key As String, text As String) As Boolean
        ' getProperty gives Nothing when the path is missing, and TryCast also turns a non-object
        ' parent into Nothing, so the write fails; an empty box still counts as success, so
        ' callers that And results together are not failed by blank fields.
        Dim parent = TryCast(getProperty(obj, path), JObject)
        If parent Is Nothing Then Return False
        If String.IsNullOrEmpty(text) Then Return True
        Dim old As JToken = parent(key)
        ' The old value picks the type: if it was a number or is absent, numeric text becomes a
        ' number, "3.5" giving Double 3.5 and "40" giving Long 40; if the old value was a string,
        ' "40" stays the string "40".
        If (old Is Nothing OrElse old.Type <> JTokenType.String) AndAlso IsNumeric(text) Then
            parent(key) = If(text.Contains("."), New JValue(CDbl(text)), New JValue(CLng(text)))
        Else
            parent(key) = text
        End If
        Return True
    End Function

    Private Function UnitData(J As List(Of JObject)) As JObject
        Return J(GetDataOrgFilenameIndex("DataUnit"))
    End Function

    Private Function ChangeUnitBaseInfo(ByRef J As List(Of JObject)) As Boolean
        ' stat is combined with And, not AndAlso, so each later write still runs after one fails
        ' and the result only tells whether all of them succeeded; the other Change functions
        ' follow the same pattern.
        Dim stat As Boolean = True
        Dim unit As String = $"allUnit.{_UnitIdentity}"
        ' The name is written only when either part differs from the name captured at load, so an
        ' untouched name leaves q.q as it was.
        If tbFirstName.Text <> PlayerInfo.OriginalName(0) OrElse tbLastName.Text <> PlayerInfo.OriginalName(1) Then
            Dim newName As String = tbFirstName.Text & tbLastName.Text
            ' q.q stores the name as a two-element array [first, last], while CacheData gets the
            ' two parts joined with no separator.
            stat = stat And replaceArray(UnitData(J), $"{unit}.q", "q", New JArray(tbFirstName.Text, tbLastName.Text))
            ' The player's shown name is the one in CacheData.
            If IsPlayer Then stat = stat And changeKeyValueString(J(GetDataOrgFilenameIndex("CacheData")), "", "name", newName)
            ' The new full name is recorded under PlayerInfo.VerifyName whether or not the writes
            ' above succeeded.
            NameChangeInfo(PlayerInfo.VerifyName) = newName
        End If
        ' Level index 0 is stored as 1, so the saved value is SelectedIndex + 1.
        If _Grade_Changed Then stat = stat And replaceProperty(UnitData(J), $"{unit}.q", "d", cbLevels.SelectedIndex + 1)
        If Not IsPlayer Then stat = stat And replaceProperty(UnitData(J), $"{unit}.qe", "u", TalentType)
        ' With no selection nothing is written; otherwise b is replaced by a fresh object built
        ' from SHInfo rather than merged into the old one.
        If _Is_SHEnabled AndAlso cbSH.SelectedIndex >= 0 Then
            stat = stat And replaceProperty(UnitData(J), unit, "b", JObject.FromObject(New SHInfo With {.index = cbSH.SelectedIndex}))
        End If
        If _Is_DHEnabled Then
            ' Entries 3 to 5 of each generated list are the three selected weapon values that go
            ' into the Proper fields; Val gives 0 for text that does not start with a number, so a
            ' blank n_r saves DHPoint 0.
            Dim p1 = DhProperties1.GenerateCurrentProper(), p2 = DhProperties2.GenerateCurrentProper(), p3 = DhProperties3.GenerateCurrentProper()
            Dim dh As New DHInfo With {.DHPoint = CInt(Val(n_r.Text)), .DHMax = CInt(Val(n_t.Text)),
                                       .Proper11 = p1(3), .Proper12 = p1(4), .Proper13 = p1(5),
                                       .Proper21 = p2(3), .Proper22 = p2(4), .Proper23 = p2(5),
                                       .Proper31 = p3(3), .Proper32 = p3(4), .Proper33 = p3(5)}
            stat = stat And replaceProperty(UnitData(J), unit, "n", JObject.FromObject(dh))
        End If
        Return stat
    End Function

    ''' <summary>
    ''' The q_* boxes of gbBase, then the extra data q_o and q_p.
    ''' </summary>
    Private Function ChangeBaseProperties(ByRef J As List(Of JObject)) As Boolean
        Dim stat As Boolean = True
        Dim q As String = $"allUnit.{_UnitIdentity}.q"
        For Each ctrl As Control In gbBase.Controls
            ' A box named q_qq writes key "qq"; only the part between the first and second
            ' underscore is used as the key.
            If TypeOf ctrl Is TextBox AndAlso ctrl.Name.Contains("_") Then
                stat = stat And WriteBack(UnitData(J), q, ctrl.Name.Split("_")(1), ctrl.Text)
            End If
        Next
        stat = stat And WriteBack(UnitData(J), q, "o", q_o.Text)
        stat = stat And WriteBack(UnitData(J), q, "p", q_p.Text)
        Return stat
    End Function

    ''' <summary>
    ''' lbLucks holds names, or the bare id of a luck the tables don't know.
    ''' </summary>
    Private Function ChangeLucks(ByRef J As List(Of JObject)) As Boolean
        Dim qb As New JArray
        For Each luck As Object In lbLucks.Items
            ' Integer items are bare ids and are written unchanged; a name is looked up by
            ' position, so its index in GlobalLuckNameIndex selects the id at the same index in
            ' GlobalLuckIdIndex.
            Dim id As Integer = If(TypeOf luck Is Integer, luck, _GBInfo.GlobalLuckIdIndex(_GBInfo.GlobalLuckNameIndex.IndexOf(luck)))
            qb.Add(New JObject From {{"q", id}})
        Next
        ' The whole qb array is replaced, so the saved order follows the list box, and fields of
        ' old entries other than q are not carried over.
        Return replaceArray(UnitData(J), $"allUnit.{_UnitIdentity}.q", "qb", qb)
    End Function

    ''' <summary>
    ''' Add-luck ids of the enabled slots, in slot order.
    ''' </summary>
    Private Function SlotAddLucks() As List(Of Integer)
        Dim res As New List(Of Integer)
        ' Disabled slots are skipped, so the result is packed: with slots 0 and 2 enabled it holds
        ' two ids, which later go under keys "2" and "3".
        For i As Integer = 0 To 8
            Dim cb As ComboBox = gbAddLuck.Controls($"cbAddLuck_{i}")
            ' The id is the text before the first hyphen, so a combo reading "700123 - x" gives
            ' 700123.
            If cb.Enabled Then res.Add(CInt(cb.Text.Split("-"c)(0).Trim()))
        Next
        Return res
    End Function

    ''' <summary>
    ''' An add-luck id has six digits and starts with 7, as LoadAddLucks reads them.
    ''' </summary>
    Private Function IsAddLuckID(id As Integer) As Boolean
        ' For example, 712345 passes, 71234 and 612345 fail, and -71234 fails because its text
        ' starts with "-".
        Return CStr(id).Length = 6 AndAlso CStr(id).StartsWith("7")
    End Function

    ''' <summary>
    ''' Writes the slots as {"2": {"luck": id}, ...} and sets the add-lucks in the status list
    ''' q.qn, where they stand beside the extended ones.
    ''' </summary>
    Private Function WriteAddLucks(ByRef J As List(Of JObject), slots As JObject) As Boolean
        Dim lucks As List(Of Integer) = SlotAddLucks()
        ' Slot keys start at "2": with three lucks, keys "2" to "4" are kept and "5" and above are
        ' removed; ToList copies the matches first because removing properties while enumerating
        ' them would fail.
        For Each p As JProperty In slots.Properties().Where(Function(x) CInt(x.Name) - 2 >= lucks.Count).ToList()
            p.Remove()
        Next
        For i As Integer = 0 To lucks.Count - 1
            ' An existing slot object is reused and only its luck field is set, so any other
            ' fields in it survive.
            If slots(CStr(i + 2)) Is Nothing Then slots(CStr(i + 2)) = New JObject
            slots(CStr(i + 2))("luck") = lucks(i)
        Next

        ' The slots have already been rewritten before this check, so a missing qn returns False
        ' after slots has changed.
        Dim qn = TryCast(getProperty(UnitData(J), $"allUnit.{_UnitIdentity}.q.qn"), JArray)
        If qn Is Nothing Then Return False
        ' Every add-luck entry is dropped, then the slot ids and after them the extended ids are
        ' appended with w -1; the extended ids are added to lucks only after the slots were
        ' written, so they reach qn but not slots.
        For Each t As JToken In qn.Where(Function(x) IsAddLuckID(CInt(x("q")))).ToList()
            t.Remove()
        Next
        For Each ex As Object In lbExtendedAddLucks.Items
            lucks.Add(CInt(ex.ToString().Split("-"c)(0).Trim()))
        Next
        For Each id As Integer In lucks
            qn.Add(New JObject From {{"q", id}, {"w", -1}})
        Next
        Return True
    End Function

    Private Function ChangeAddLucks(ByRef J As List(Of JObject)) As Boolean
        ' The player's add-luck slots live in DataWorld under playerLog.upGrade; if that object is
        ' missing, AndAlso returns False without touching qn.
        Dim upGrade = TryCast(getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade"), JObject)
        Return upGrade IsNot Nothing AndAlso WriteAddLucks(J, upGrade)
    End Function

    Private Function ChangeNPCAddLucks(ByRef J As List(Of JObject)) As Boolean
        Dim unit As String = $"allUnit.{_UnitIdentity}"
        ' An NPC keeps its slots in its own qr object, which is created empty when absent so
        ' WriteAddLucks always receives an object.
        If Not checkKeyExist(UnitData(J), unit, "qr") Then replaceProperty(UnitData(J), unit, "qr", New JObject)
        Return WriteAddLucks(J, getProperty(UnitData(J), $"{unit}.qr"))
    End Function

    Private Function ChangeWorldData(ByRef J As List(Of JObject)) As Boolean
        Dim world As JObject = J(GetDataOrgFilenameIndex("DataWorld"))
        Dim stat As Boolean = WriteBack(world, "", "playerView", tbPlayerView.Text)
        stat = stat And replaceProperty(world, "", "gameLevel", cbDifficulty.SelectedIndex + 1)
        ' The first element of animaWeapons is set to the current weapon type; only types 1 and 2
        ' write extra data, and any other value writes just this element.
        world("animaWeapons")(0) = animaWeapon
        Select Case animaWeapon
            Case 1
                stat = stat And WriteBack(world, "", "resurgeCount", tbresurgeCount.Text)
            Case 2
                stat = stat And replaceProperty(world, "godEyeData", "isDamage", cbEyeDamaged.Checked)
        End Select
        Return stat
    End Function

    ''' <summary>
    ''' A talent made plain loses its heart here, with the statuses the heart gave.
    ''' </summary>
    Private Function ChangeTaoistHeartInfo(ByRef J As List(Of JObject)) As Boolean
        Dim qe As String = $"allUnit.{_UnitIdentity}.qe"
        If _IfSetAsNormal Then
            ' The removal only changes _StatusInfo; it reaches the save only when ChangeStatus
            ' runs after this, because ChangeStatus rebuilds qn from that list.
            For Each id As Integer In GameSaveOperator.TaoistHeartGradeStatusID.Concat(GameSaveOperator.TaoistHeartLevelEffectID).Concat(_GBInfo.IDTaoistHeartSkillInfo.Values)
                _StatusInfo.RemoveByID(id)
            Next
            ' Both replaceProperty calls run because And does not short-circuit.
            Return replaceProperty(UnitData(J), qe, "y", 0) And replaceProperty(UnitData(J), qe, "h", 0)
        End If
        Return replaceProperty(UnitData(J), qe, "y", _TaoistHeartInfo.TaoistID) And replaceProperty(UnitData(J), qe, "h", _TaoistHeartInfo.Grade)
    End Function

    ''' <summary>
    ''' The list shows the statuses LoadStatus kept; the entries it skipped (the add-lucks) stay.
    ''' </summary>
    Private Function ChangeStatus(ByRef J As List(Of JObject)) As Boolean
        Dim qn = TryCast(getProperty(UnitData(J), $"allUnit.{_UnitIdentity}.q.qn"), JArray)
        If qn Is Nothing Then Return False
        ' Entries whose id has six characters or starts with "7" are set aside and appended after
        ' the listed statuses, so qn ends up as the shown statuses followed by those entries in
        ' their old order.
        Dim kept = qn.Where(Function(x) CStr(x("q")).Length = 6 OrElse CStr(x("q")).StartsWith("7")).ToList()
        qn.Clear()
        For Each s As StatusInfo In _StatusInfo.Items
            qn.Add(New JObject From {{"q", s.ID}, {"w", s.Duration}})
        Next
        For Each t As JToken In kept
            qn.Add(t)
        Next
        Return True
    End Function

    Private Function ChangeTaoistTitles(ByRef J As List(Of JObject)) As Boolean
        Dim titles As New JArray
        For Each id As Integer In _TaoistTitles
            titles.Add(New JObject From {{"q", id}})
        Next
        Dim qt As String = $"allUnit.{_UnitIdentity}.qt"
        ' qt.w holds the equipped title as a one-element array, or an empty array when
        ' _TaoistTitleEquiped is -1.
        Return replaceArray(UnitData(J), qt, "q", titles) And
            replaceArray(UnitData(J), qt, "w", If(_TaoistTitleEquiped = -1, New JArray, New JArray(_TaoistTitleEquiped)))
    End Function

    ''' <summary>
    ''' A trait the tables don't know shows no selection and keeps its id.
    ''' </summary>
    Private Function ChangeUnitTrails(ByRef J As List(Of JObject)) As Boolean
        Dim q As String = $"allUnit.{_UnitIdentity}.q"
        Dim stat As Boolean = True
        ' q_f maps through the inner trait table and q_g and q_h through the outer one; the combo
        ' index picks the key at the same position in the table, and a name like q_g writes key
        ' "g".
        For Each t In {(q_f, _GBInfo.IDinTrailList), (q_g, _GBInfo.IDoutTrailList), (q_h, _GBInfo.IDoutTrailList)}
            If t.Item1.SelectedIndex >= 0 Then
                stat = stat And replaceProperty(UnitData(J), q, t.Item1.Name.Split("_")(1), t.Item2.Keys(t.Item1.SelectedIndex))
            End If
        Next
        Return stat
    End Function

    Private Function ChangeUnitGender(ByRef J As List(Of JObject)) As Boolean
        Return replaceProperty(UnitData(J), $"allUnit.{_UnitIdentity}.q", "r", cbGender.SelectedIndex + 1)
    End Function

    Private Function ChangeUnitHobby(ByRef J As List(Of JObject)) As Boolean
        Dim qv = TryCast(getProperty(UnitData(J), $"allUnit.{_UnitIdentity}.q.qv"), JArray)
        If qv Is Nothing Then Return False
        For Each cb As ComboBox In {q_qv_1, q_qv_2, q_qv_3}
            ' A box named q_qv_2 sets position 1 of qv, and the stored value is the index plus
            ' 201, so index 0 saves 201; positions of boxes with no selection keep their value.
            If cb.SelectedIndex >= 0 Then qv(CInt(cb.Name.Split("_")(2)) - 1) = cb.SelectedIndex + 201
        Next
        Return True
    End Function

    Private Function ChangeUnitAppearance(ByRef J As List(Of JObject)) As Boolean
        Dim q As String = $"allUnit.{_UnitIdentity}.q"
        Dim stat As Boolean = True
        For Each tb In GetAll(tpAppearance, GetType(TextBox))
            If tb.Name.Contains("_") Then
                Dim tbname As String() = tb.Name.Split("_")
                ' A box named x_y writes key y in the object q.x, so each appearance box addresses
                ' its own sub-object.
                stat = stat And WriteBack(UnitData(J), $"{q}.{tbname(0)}", tbname(1), tb.Text)
            End If
        Next
        ' Both gender indexes are stored as SelectedIndex + 1, in q.e.q and q.w.q.
        stat = stat And replaceProperty(UnitData(J), $"{q}.e", "q", cbBaseAppearanceGender.SelectedIndex + 1)
        stat = stat And replaceProperty(UnitData(J), $"{q}.w", "q", cbBattleAppearanceGender.SelectedIndex + 1)
        Return stat
    End Function

    Private Function ChangeUnitPosition(ByRef J As List(Of JObject)) As Boolean
        Dim unit As String = $"allUnit.{_UnitIdentity}"
        Return WriteBack(UnitData(J), unit, "t", root_t.Text) And WriteBack(UnitData(J), unit, "y", root_y.Text)
    End Function

    Private Function ChangeItemInfos(ByRef J As List(Of JObject)) As Boolean
        ' allProps is replaced whole from the in-memory inventory list; for the player the storage
        ' array in DataBuildTown is then swapped in place with Replace, and a missing storage
        ' returns False after allProps has already been written.
        Dim stat As Boolean = replaceArray(UnitData(J), $"allUnit.{_UnitIdentity}.z", "allProps", JArray.FromObject(_InventoryIteminfoClasses))
        If IsPlayer Then
            Dim storage As JArray = getStorageItems(J(GetDataOrgFilenameIndex("DataBuildTown")))
            If storage Is Nothing Then Return False
            storage.Replace(JArray.FromObject(_StorageIteminfoClasses))
        End If
        Return stat
    End Function

#End Region

#Region "功法装配"

    ''' <summary>
    ''' The menu's own slot, whichever menu item was clicked.
    ''' </summary>
    Private Sub flbSkill_UnEquip(sender As Object, e As EventArgs)
        Dim owner = CType(sender, ToolStripItem).Owner
        ' The clicked item's Owner is the context menu itself, and _SkillMenus is searched by
        ' reference for that menu to find the slot key.
        RemoveEquipedSkill(_SkillMenus.First(Function(m) m.Value Is owner).Key)
        _Changed = True
    End Sub

    ''' <summary>
    ''' A skill's type names its one main slot.
    ''' </summary>
    Private Sub flbSkill_Equip(SoleID As String)
        Dim slot As String
        ' The fifth value of SkillData is the skill's category id: categories 1, 2, 3 and 5 map to
        ' the four main slots, and any other category returns without equipping anything.
        Select Case _GBInfo.IDSkillCataInfo(_UnitSkillInfos(SoleID).SkillData.Values(4))
            Case 1 : slot = "flbLeft"
            Case 2 : slot = "flbRight"
            Case 3 : slot = "flbSpace"
            Case 5 : slot = "flbUltimate"
            Case Else : Return
        End Select
        ' The list is refreshed and the editor marked changed only when ReplaceMain reports that
        ' the slot was replaced.
        If ReplaceMain(slot, SoleID) Then
            RefreshSkillList()
            _Changed = True
        End If
    End Sub

    ''' <summary>
    ''' One inner function of each kind (劲, 经, ...) may be equipped.
    ''' </summary>
    Private Sub Fun_Skill_Equip(SoleID As String, slot As Integer)
        Dim sif As SkillHelper.SkillDetail = _UnitSkillInfos(SoleID)
        ' A second inner function of a kind already equipped is refused with a message, and
        ' nothing changes.
        If CheckExistInnerFunctions(sif) Then
            MsgBox($"已装配同类心法{GetInnerFunctionCata(sif)}，请先解除装配", vbExclamation, "创世")
            Return
        End If
        If ReplaceFunction(slot, SoleID) Then
            RefreshSkillList()
            _Changed = True
        End If
    End Sub

#End Region

    Private Sub btnDumpInventory_Click(sender As Object, e As EventArgs) Handles btnDumpInventory.Click
        ' This dumps the in-memory list that ChangeItemInfos would write, not the allProps
        ' currently in the save.
        DumpJToken(JArray.FromObject(_InventoryIteminfoClasses), True)
    End Sub

    Private Sub btnDumpStorage_Click(sender As Object, e As EventArgs) Handles btnDumpStorage.Click
        DumpJToken(JArray.FromObject(_StorageIteminfoClasses), True)
    End Sub

End Class
