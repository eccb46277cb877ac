' Fills the UnitProperties control from a loaded save held as a list of JObjects, picking each
' source file by GameSaveOperator.GetDataOrgFilenameIndex with a key such as "DataUnit",
' "DataWorld" or "CacheData" and reading the unit through paths built from _UnitIdentity like
' "allUnit.{id}.q". Each Load method fills one page or panel (inventory, base data, properties,
' extra data, lucks, add lucks, Taoist heart, titles), writing into controls and into shared
' fields such as PlayerInfo, _TaoistHeartInfo and _TaoistTitles. LoadUnitBaseData creates the
' PlayerInfo object whose lists the add-luck loaders clear and refill before they enable the
' cbAddLuck_N combos. Lookups in _GBInfo turn ids into display names, falling back to the raw id
' when an id is unknown.
Imports EnumaElish.Libs.Common
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds lvInventoryItems from _InventoryIteminfoClasses, one row per item, and recomputes
    ''' _CurrencyCount, which UpdateInvSizeNotice subtracts from the row count. The save is read
    ''' from JInfo rather than from a parameter, and the unit's key is the first element of
    ''' allUnit.{id}.j. When ifAdd is True the list scrolls to the last row.
    ''' </summary>
    Private Sub LoadInventoryItems(Optional ifAdd As Boolean = False)
        ' update inventory info
        Dim allKeys As String = CType(DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.j", _UnitIdentity)), JArray)(0).ToString
        Dim intInventoryBagGrade As Integer = 0
        ' Recounted from zero on every load so that repeated calls do not accumulate.
        _CurrencyCount = 0
        lvInventoryItems.Items.Clear()

        Dim i As Integer = 0
        Try
            ' In each entry, w(0) is the kind of entry, w(1) the item id and w(2) the count; kind
            ' 1 rows get a name and a count, kind 2 rows get the literal "功法" and a count of "1",
            ' and any other kind keeps the raw id as text with no count column.
            For Each itm As ItemInfo In _InventoryIteminfoClasses
                Dim lvi As New ListViewItem(itm.w(1).ToString)
                If itm.w(0) = 1 Then
                    ' For id 5082066 the row shows the three values at w(3) to w(5), formatted by
                    ' GetDHProper, instead of a catalog name.
                    If itm.w(1) = 5082066 Then '道魂不显示道术属性
                        lvi.Text = String.Format("道魂【{0}】【{1},{2}】", GetDHProper(itm.w(3)), GetDHProper(itm.w(4)), GetDHProper(itm.w(5)))
                    Else
                        ' Ids missing from their category get the "未分类【id】" label, so the
                        ' dictionary lookup on the next branch only runs for ids known to exist.
                        If Not CheckItemExist(itm.w(1)) Then
                            lvi.Text = String.Format("未分类【{0}】", itm.w(1))
                        Else
                            lvi.Text = _GBInfo.IDAllItemInfo(GameSaveOperator.GetItemCata(itm.w(1)))(itm.w(1))
                        End If
                    End If
                    lvi.SubItems.Add(itm.w(2))
                ElseIf itm.w(0) = 2 Then '功法
                    lvi.Text = "功法"
                    lvi.SubItems.Add("1")
                End If
                ' Currency items still get a row but are counted separately so they do not use up
                ' inventory capacity in the notice.
                If _Currencies.Contains(itm.w(1)) Then
                    _CurrencyCount += 1
                End If
                ' A blank key skips the match entirely. On a match with a positive ring size, the
                ' total becomes base plus ring, e.g. base 20 and ring 10 gives 30; otherwise
                ' _TotalInvSize keeps whatever value it already had.
                If (allKeys.Trim <> String.Empty) AndAlso itm.q = allKeys Then

                    intInventoryBagGrade = GameSaveOperator.GetRingInvenSize(itm.w(1))
                    If intInventoryBagGrade > 0 Then
                        _TotalInvSize = _BaseInvSize + intInventoryBagGrade
                        intInventoryBagGrade = 0
                    End If
                End If
                ' The counter is incremented before the test, so the 2nd, 4th, 6th rows and so on
                ' are shaded.
                i += 1
                If i Mod 2 = 0 Then
                    lvi.BackColor = Color.LightGray
                End If

                lvInventoryItems.Items.Add(lvi)
            Next
            If ifAdd Then
                ' LastOrDefault yields Nothing when the list is empty.
                lvInventoryItems.TopItem = lvInventoryItems.Items.Cast(Of ListViewItem).LastOrDefault
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Finds the category dictionary through GetItemCata first, so the id's category must be
    ''' present in IDAllItemInfo for this check to return at all.
    ''' </summary>
    Private Function CheckItemExist(id As String) As Boolean
        Return _GBInfo.IDAllItemInfo(GameSaveOperator.GetItemCata(id)).ContainsKey(id)
    End Function

    Private Sub UpdateInvSizeNotice()
        ' Passes the visible rows minus currency rows and the total size into the _InvNotice
        ' placeholders; e.g. 12 rows with 2 currencies and a total of 30 gives 10 and 30.
        gbInventory.Text = String.Format(_InvNotice, lvInventoryItems.Items.Count - _CurrencyCount, _TotalInvSize)
    End Sub

    Private Sub LoadUnitBaseData(ByRef J As List(Of JObject))
        ' update unit basic info Page 1
        Dim tempName As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q.q", _UnitIdentity))
        ' The player's full name comes from CacheData "name"; other units join the two parts of
        ' the allUnit.{id}.q.q array.
        Dim fullName As Object = IIf(IsPlayer, DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("CacheData")), "name"), String.Concat((TryCast(tempName, JArray))(0).ToString, (TryCast(tempName, JArray))(1).ToString))
        ' The third argument to getProperty names a child key under the path, so grade is q.d,
        ' school is u and the talent type is qe.u.
        Dim grade As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q", _UnitIdentity), "d")
        Dim school As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "u")
        Dim type As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.qe", _UnitIdentity), "u")
        Dim schoolName As String

        Select Case True
            ' A type of 1 or more marks a talented unit and sets one of the two radio buttons; the
            ' type panel becomes editable only for non-player units.
            Case type >= 1
                _IsTalent = True : chkIsTalent.Checked = True
                _TalentType = type
                Select Case type
                    Case 1 : rbUnitType_1.Checked = True : rbUnitType_2.Checked = False
                    Case 2 : rbUnitType_1.Checked = False : rbUnitType_2.Checked = True
                End Select
                If Not IsPlayer Then pUnitType.Enabled = True
            Case Else
                _IsTalent = False : pUnitType.Enabled = False
        End Select
        ' cbLevels is zero-based while grades start at 1, so grade 1 selects index 0 and grade 27
        ' selects index 26.
        _School_Id = school.ToString : _Orginal_Grade_Index = grade : cbLevels.SelectedIndex = (_Orginal_Grade_Index - 1)
        ' PlayerInfo keeps the raw name token and the full name; the name boxes below read its
        ' OriginalName(0) and OriginalName(1).
        PlayerInfo = New ModifiedData(_UnitIdentity, tempName, fullName, False)
        ' "散修" is shown whenever the school id is empty or missing from GlobalSchoolNameList.
        schoolName = "散修"
        If Not String.IsNullOrEmpty(_School_Id) Then
            If _GBInfo.GlobalSchoolNameList.ContainsKey(_School_Id) Then
                schoolName = _GBInfo.GlobalSchoolNameList(school)
            End If
        End If

        tbSchool.Text = schoolName
        ' The "Old" boxes hold the original name parts for comparison, while the editable boxes
        ' start with the same values.
        tbFirstNameOld.Text = PlayerInfo.OriginalName(0) : tbLastNameOld.Text = PlayerInfo.OriginalName(1)
        tbFirstName.Text = PlayerInfo.OriginalName(0) : tbLastName.Text = PlayerInfo.OriginalName(1)

        ' Update Tao settings
        Dim SH_Index As Integer
        ' The SH selector is enabled only from grade 27 upward and only if key "b" exists; its
        ' index is also kept in _Orginal_SH_Index, and both disabled paths clear _Is_SHEnabled.
        If grade > 26 Then
            If DataOperator.checkKeyExist(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "b") Then
                SH_Index = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "b").ToObject(Of SHInfo).index
                _Orginal_SH_Index = SH_Index : cbSH.SelectedIndex = SH_Index : cbSH.Enabled = True : _Is_SHEnabled = True
            Else
                cbSH.Enabled = False : _Is_SHEnabled = False
            End If
        Else
            cbSH.Enabled = False : _Is_SHEnabled = False
        End If

        ' The DH panels need grade 30 or above and key "n". Each of the three DhProperties
        ' controls receives three values and then ForceSetData, in that order.
        If grade > 29 Then
            If DataOperator.checkKeyExist(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "n") Then
                Dim dhData As DHInfo = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "n").ToObject(Of DHInfo)
                n_r.Text = dhData.DHPoint
                n_t.Text = dhData.DHMax
                DhProperties1.SetDHProper(New List(Of Integer)({dhData.Proper11, dhData.Proper12, dhData.Proper13}))
                DhProperties1.ForceSetData()
                DhProperties2.SetDHProper(New List(Of Integer)({dhData.Proper21, dhData.Proper22, dhData.Proper23}))
                DhProperties2.ForceSetData()
                DhProperties3.SetDHProper(New List(Of Integer)({dhData.Proper31, dhData.Proper32, dhData.Proper33}))
                DhProperties3.ForceSetData()
                gbDH.Enabled = True : gbDL.Enabled = True : _Is_DHEnabled = True
            Else
                gbDH.Enabled = False : gbDL.Enabled = False : _Is_DHEnabled = False
            End If
        Else
            gbDH.Enabled = False : gbDL.Enabled = False : _Is_DHEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills every direct TextBox child of gbBase whose name contains an underscore, using the part
    ''' after the first underscore as the key under allUnit.{id}.q; e.g. a box named "abc_x" shows
    ''' q.x. Boxes without an underscore are left untouched.
    ''' </summary>
    Private Sub LoadUnitProperties(ByRef J As List(Of JObject))
        ' update unit basic info Page 2
        For Each ctrl As Control In gbBase.Controls
            If TypeOf ctrl Is TextBox Then
                If ctrl.Name.Contains("_") Then
                    Dim ids As String() = ctrl.Name.Split("_")
                    ctrl.Text = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q", _UnitIdentity), ids(1))
                End If
            End If
        Next
    End Sub

    Private Sub LoadUnitExtraData(ByRef J As List(Of JObject))
        ' update unit basic info Page 3
        q_o.Text = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q", _UnitIdentity), "o")
        ' Keys o and p are read from the q sub-object, while the coordinates t and y are read from
        ' the unit object itself.
        q_p.Text = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q", _UnitIdentity), "p")
        tbCurrX.Text = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "t")
        tbCurrY.Text = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}", _UnitIdentity), "y")
    End Sub

    Private Sub LoadLucks(ByRef J As List(Of JObject))
        Dim temp As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q.qb", _UnitIdentity))

        ' Each entry's "q" id shows as its name from IDLuckList, or as the plain integer when no
        ' name is known.
        lbLucks.Items.Clear()
        For Each itm As JToken In CType(temp, JArray)

            If _GBInfo.IDLuckList.ContainsKey(itm("q")) Then
                lbLucks.Items.Add(_GBInfo.IDLuckList(itm("q")))
            Else
                lbLucks.Items.Add(CInt(itm("q")))
            End If

        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the add-luck state of an NPC: the qr entries become combo texts and
    ''' PlayerInfo.NPCAddLucks, and for TalentType 2 the qn list is also scanned for extended ids
    ''' that are not already among them. Afterwards it sets the NPCAddLuck count, empties
    ''' ReplaceAddLucks and enables the matching combos.
    ''' </summary>
    Private Sub LoadTalentedNPCAddLucks(ByRef J As List(Of JObject))
        Dim lbAddLucksCount As Integer
        Dim AddLuckNames As New List(Of String)
        Dim AddLuckIDs As New List(Of Integer)
        Dim ExtensionUnlocksID As New List(Of String)

        PlayerInfo.NPCAddLucks.Clear()

        ParseNPCAddLucks(J, AddLuckNames, AddLuckIDs, lbAddLucksCount)

        If TalentType = 2 Then
            Dim temp As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q.qn", _UnitIdentity))
            Dim luckId As Integer
            For Each item In CType(temp, JArray)
                luckId = item("q")
                ' Six digits starting with 7 means 700000 to 799999; e.g. 712345 not already in
                ' the qr list is shown as "712345 - name", or "712345 - 712345" if the id is
                ' unnamed.
                If luckId.ToString.Length = 6 And luckId.ToString.StartsWith("7") Then
                    If AddLuckIDs.Contains(luckId) Then
                        Continue For
                    Else
                        Dim addLuck As String
                        If Not _GBInfo.IDAddLuckList.TryGetValue(luckId, addLuck) Then
                            addLuck = luckId
                        End If
                        ExtensionUnlocksID.Add(String.Format("{0} - {1}", luckId, addLuck))
                    End If
                End If
            Next
            ' When nothing is found, the checkbox and the existing list contents are left as they
            ' were.
            If ExtensionUnlocksID.Count > 0 Then
                cbEnableExtendedAddLucks.Checked = True
                lbExtendedAddLucks.Items.Clear()
                lbExtendedAddLucks.Items.AddRange(ExtensionUnlocksID.ToArray)
            End If
        End If
        PlayerInfo.NPCAddLuck = lbAddLucksCount
        PlayerInfo.ReplaceAddLucks.Clear()

        ActiveNPCAddLuckModify(AddLuckNames)
    End Sub

    ''' <summary>
    ''' The qr object's children are read by consecutive keys starting at "2", so with three
    ''' children the keys "2", "3" and "4" are read. When qr is missing, nothing is added and i
    ''' keeps its value; otherwise i becomes lucks.Count, which includes any entries the list
    ''' already held.
    ''' </summary>
    Private Sub ParseNPCAddLucks(ByRef J As List(Of JObject), ByRef lucks As List(Of String), Optional ByRef luckIds As List(Of Integer) = Nothing, Optional ByRef i As Integer = Nothing)
        Dim temp As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.qr", _UnitIdentity))

        If temp IsNot Nothing Then
            Dim invCount As Integer = CType(temp, JToken).Children.Count + 1
            For inv As Integer = 2 To invCount
                Dim itm As JToken = CType(temp, JToken)(CStr(inv))
                lucks.Add(String.Format("{0} - {1}", CInt(itm("luck")), If(_GBInfo.IDAddLuckList.ContainsKey(itm("luck")), _GBInfo.IDAddLuckList(itm("luck")), CStr(itm("luck")))))
                PlayerInfo.NPCAddLucks.Add(itm("luck"))
                If luckIds IsNot Nothing Then
                    luckIds.Add(itm("luck"))
                End If
            Next
            i = lucks.Count
        End If
    End Sub

    ''' <summary>
    ''' Disables every combo in gbAddLuck, then enables the first N of them in name order. N is
    ''' lucks.Count when isAdjust is True and PlayerInfo.NPCAddLuck otherwise.
    ''' </summary>
    Private Sub ActiveNPCAddLuckModify(lucks As List(Of String), Optional isAdjust As Boolean = False)
        ' Note: ComboBox Index starts at 0
        'Disable all combobox
        For Each ctrl As System.Windows.Forms.ComboBox In GetAll(gbAddLuck, GetType(System.Windows.Forms.ComboBox))
            ctrl.Enabled = False
        Next

        Dim uBound As Object
        uBound = IIf(isAdjust, lucks.Count - 1, PlayerInfo.NPCAddLuck - 1)
        ' The first uBound+1 combos named cbAddLuck_0 upward must exist, and lucks must hold at
        ' least that many entries.
        For i As Integer = 0 To uBound
            Dim ctrlName As String = String.Format("cbAddLuck_{0}", i)
            Dim ctrl As ComboBox = gbAddLuck.Controls(ctrlName)
            ctrl.Enabled = True
            ' IndexOf returns -1 for text that is not in the items, which clears the selection;
            ' the Text assignment afterwards still shows lucks(i) in that case.
            If lucks(i).Trim <> String.Empty Then
                ctrl.SelectedIndex = (ctrl.Items.IndexOf(lucks(i)))
            Else
                ctrl.Text = String.Empty
            End If
            ctrl.Text = lucks(i)
        Next

    End Sub


    ''' <summary>
    ''' Player counterpart of LoadTalentedNPCAddLucks. Entries come from DataWorld playerLog.upGrade
    ''' into PlayerInfo.ExistAddLucks, and the qn scan for extended ids always runs, with no
    ''' talent-type condition.
    ''' </summary>
    Private Sub LoadAddLucks(ByRef J As List(Of JObject))
        Dim lbAddLucksCount As Integer
        Dim AddLuckNames As New List(Of String)
        Dim AddLuckIDs As New List(Of Integer)
        Dim ExtensionUnlocksID As New List(Of String)

        PlayerInfo.ExistAddLucks.Clear()

        ParsePlayerAddLucks(J, AddLuckNames, AddLuckIDs, lbAddLucksCount)

        Dim temp As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.q.qn", _UnitIdentity))
        Dim luckId As Integer
        For Each item In CType(temp, JArray)
            luckId = item("q")
            If luckId.ToString.Length = 6 And luckId.ToString.StartsWith("7") Then
                If AddLuckIDs.Contains(luckId) Then
                    Continue For
                Else
                    Dim addLuck As String
                    If Not _GBInfo.IDAddLuckList.TryGetValue(luckId, addLuck) Then
                        addLuck = luckId
                    End If
                    ExtensionUnlocksID.Add(String.Format("{0} - {1}", luckId, addLuck))
                End If
            End If
        Next
        If ExtensionUnlocksID.Count > 0 Then
            cbEnableExtendedAddLucks.Checked = True
            lbExtendedAddLucks.Items.Clear()
            lbExtendedAddLucks.Items.AddRange(ExtensionUnlocksID.ToArray)
        End If

        PlayerInfo.AddLuck = lbAddLucksCount
        PlayerInfo.ReplaceAddLucks.Clear()

        ActiveAddLuckModify(AddLuckNames)
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Unlike the NPC parser, this has no check for a missing node, and i is set to the child count
    ''' before the loop. Keys are read from "2" to count+1, and each id is stored in ExistAddLucks
    ''' under that same number.
    ''' </summary>
    Private Sub ParsePlayerAddLucks(ByRef J As List(Of JObject), ByRef lucks As List(Of String), Optional ByRef luckIds As List(Of Integer) = Nothing, Optional ByRef i As Integer = Nothing)
        Dim temp As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade")
        i = CType(temp, JToken).Children.Count

        Dim invCount As Integer = CType(temp, JToken).Children.Count + 1
        For inv As Integer = 2 To invCount
            Dim itm As JToken = CType(temp, JToken)(CStr(inv))
            Dim exName As String
            If Not _GBInfo.IDAddLuckList.TryGetValue(itm("luck"), exName) Then
                ' An id unknown to IDAddLuckList uses its own number as the name, giving texts
                ' such as "700001 - 700001".
                exName = CInt(itm("luck"))
            End If
            lucks.Add(String.Format("{0} - {1}", CInt(itm("luck")), exName))
            If luckIds IsNot Nothing Then
                luckIds.Add(itm("luck"))
            End If
            PlayerInfo.ExistAddLucks.Add(inv, itm("luck"))
        Next
    End Sub

    ''' <summary>
    ''' Same enabling and selection logic as ActiveNPCAddLuckModify, but the number of active combos
    ''' always comes from PlayerInfo.AddLuck.
    ''' </summary>
    Private Sub ActiveAddLuckModify(lucks As List(Of String))
        ' Note: ComboBox Index starts at 0
        'Disable all combobox
        For Each ctrl As System.Windows.Forms.ComboBox In GetAll(gbAddLuck, GetType(System.Windows.Forms.ComboBox))
            ctrl.Enabled = False
        Next

        For i As Integer = 0 To PlayerInfo.AddLuck - 1
            Dim ctrlName As String = String.Format("cbAddLuck_{0}", i)
            Dim ctrl As ComboBox = gbAddLuck.Controls(ctrlName)
            ctrl.Enabled = True
            If lucks(i).Trim <> String.Empty Then
                ctrl.SelectedIndex = (ctrl.Items.IndexOf(lucks(i)))
            Else
                ctrl.Text = String.Empty
            End If
            ctrl.Text = lucks(i)
        Next

    End Sub

    ''' <summary>
    ''' Reads the heart id (qe.y) and grade (qe.h); the grade's position in TaoistHeartGradeIndex
    ''' picks the status id, so the grade must appear in that list. Grade 3 uses effect ids 1 and 2
    ''' plus the heart's own skill; any other grade collects effect ids from position 3 up to pos,
    ''' skipping zeros, which yields nothing when pos is below 3.
    ''' </summary>
    Private Sub LoadTaoistHeartInfo(ByRef j As List(Of JObject))
        Dim intTaoistID As Integer = DataOperator.getProperty(j(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.qe.y", _UnitIdentity))
        Dim intGrade As Integer = DataOperator.getProperty(j(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.qe.h", _UnitIdentity))
        Dim pos As Integer = GameSaveOperator.TaoistHeartGradeIndex.IndexOf(intGrade)
        Dim ls As New List(Of Integer)
        Dim sID As Integer = GameSaveOperator.TaoistHeartGradeStatusID(pos)

        If intGrade = 3 Then
            ls = New List(Of Integer)({GameSaveOperator.TaoistHeartLevelEffectID(1), GameSaveOperator.TaoistHeartLevelEffectID(2), _GBInfo.IDTaoistHeartSkillInfo(intTaoistID)})
        Else
            For i As Integer = 3 To pos
                If GameSaveOperator.TaoistHeartLevelEffectID(i) = 0 Then Continue For
                ls.Add(GameSaveOperator.TaoistHeartLevelEffectID(i))
            Next
        End If

        ' The list goes in as the third argument and sID as the fourth.
        SetTaoistHeartInfo(intTaoistID, intGrade, ls.ToArray, sID)

        UpdateTaoistHeartInfoDisp()
    End Sub

    Private Sub UpdateTaoistHeartInfoDisp()
        ' A TaoistID of 0 means no heart, which selects the first entry and clears the grade.
        ' Otherwise the combo items must be in the same order as the keys of IDTaoistHeartInfo.
        If _TaoistHeartInfo.TaoistID <> 0 Then
            cbTaoistHeart.SelectedIndex = _GBInfo.IDTaoistHeartInfo.Keys.ToList.IndexOf(_TaoistHeartInfo.TaoistID)
            cbTaoistHeartGrade.SelectedIndex = GameSaveOperator.TaoistHeartGradeIndex.IndexOf(_TaoistHeartInfo.Grade)
        Else
            cbTaoistHeart.SelectedIndex = 0
            cbTaoistHeartGrade.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Creates the holder on first use and afterwards updates the same object in place.
    ''' </summary>
    Private Sub SetTaoistHeartInfo(intTaoistID As Integer, intGrade As Integer, intStatusID() As Integer, intEffectID As Integer)
        If _TaoistHeartInfo Is Nothing Then
            _TaoistHeartInfo = New TaoistHeartInfo(intTaoistID, intGrade, intStatusID, intEffectID)
        Else
            _TaoistHeartInfo.SetTaoistHeart(intTaoistID, intGrade, intStatusID, intEffectID)
        End If
    End Sub

    ''' <summary>
    ''' The equipped title is the first element of qt.w, or -1 when that array is empty. The owned
    ''' title ids from qt.q replace _TaoistTitles before the list is refreshed.
    ''' </summary>
    Private Sub LoadTaoistTitle(ByRef J As List(Of JObject))
        Dim titleEquiped As JArray = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.qt.w", _UnitIdentity))
        If titleEquiped.Count > 0 Then
            _TaoistTitleEquiped = titleEquiped(0)
        Else
            _TaoistTitleEquiped = -1
        End If

        Dim titles As JArray = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.qt.q", _UnitIdentity))
        _TaoistTitles.Clear()
        For Each title As JToken In titles
            Dim titleID As Integer = title("q")
            _TaoistTitles.Add(titleID)
        Next
        RefreshTaoistTitleList()
    End Sub

End Class
