' Loads one unit's data and the world data from parsed JSON save documents into this editor
' control, and writes skill and relationship edits back. Each loader picks its document with
' GetDataOrgFilenameIndex, reads a dotted path under allUnit.{_UnitIdentity}, and maps stored IDs
' to list positions using the lookup tables in _GBInfo. The Load handler has to run before the
' loaders can select anything, because it fills the combo boxes from those same tables. It also
' hooks change tracking and input filters, and _InitState stays False until that setup is done.
Imports Newtonsoft.Json.Linq
Imports EnumaElish.Libs.Common

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared lookup tables: ID-to-name dictionaries and the global display lists. Combo contents,
    ''' list rendering and the ID-to-index mapping all read from it.
    ''' </summary>
    Dim _GBInfo As SysInfo
    Private _RelationShip As RelationShip

    Private Sub LoadStatus(ByRef J As List(Of JObject))
        ifRevive = False
        _StatusInfo.Items.Clear()
        ' qn is expected to be a JArray of objects whose q field holds a status ID and whose w
        ' field holds its duration.
        Dim statusList = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.qn")
        For Each statusToken As JToken In CType(statusList, JArray)
            Dim preID As Integer = statusToken("q")
            ' An entry is kept only when its ID is not six digits long and does not start with
            ' "7". If either of those is true, the entry is skipped.
            If CStr(preID).Length <> 6 AndAlso Not CStr(preID).StartsWith("7") Then
                If Not _StatusInfo.Contains(preID) Then
                    _StatusInfo.Items.Add(New StatusInfo(preID, statusToken("w")))
                End If
            End If
        Next
        ' With nothing loaded, the list view keeps whatever rows it already had.
        If _StatusInfo.Count > 0 Then
            RenewStatusListView()
        End If
    End Sub
    Private Sub RenewStatusListView()
        lvAddLucks.Items.Clear()
        Dim statusIDs As List(Of Integer) = _StatusInfo.StatusIDList
        For Each statID As Integer In statusIDs
            ' The duration comes from the item at the first position holding this ID, so the rows
            ' line up with _StatusInfo.Items only while the IDs are distinct.
            Dim index As Integer = statusIDs.IndexOf(statID)
            Dim lvitem = New ListViewItem(CStr(statID))
            Dim statName As String = String.Empty
            Dim statDesc As String = String.Empty
            ' An ID missing from the table is shown with its number as both the name and the
            ' tooltip.
            If _GBInfo.IDStatusList.Keys.Contains(statID) Then
                statName = _GBInfo.IDStatusList(statID)
                statDesc = _GBInfo.IDStatusDesc(statID)
            Else
                statName = $"未知[{statID}]"
                statDesc = $"未知[{statID}]"
            End If
            lvitem.SubItems.Add(statName)
            lvitem.SubItems.Add(CStr(_StatusInfo.Items(index).Duration))
            lvitem.ToolTipText = statDesc
            ' The count is read before the add, so every second row is shaded. The first row
            ' (count 0) stays plain and the second (count 1) is grey.
            If lvAddLucks.Items.Count Mod 2 = 1 Then
                lvitem.BackColor = Color.LightGray
            End If
            lvAddLucks.Items.Add(lvitem)
        Next
    End Sub
    Private Sub LoadUnitTrails(ByRef J As List(Of JObject))
        Dim unitTrail = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q")
        Dim inTrail As Integer = TryCast(unitTrail, JToken)("f")
        Dim outTrail As Integer = TryCast(unitTrail, JToken)("g")
        Dim teleportTrail As Integer = TryCast(unitTrail, JToken)("h")
        ' The key's position in the dictionary is used as the combo index, so the dictionary keys
        ' must be in the same order as the list added to the combo in the Load handler. An unknown
        ' ID gives -1, which clears the selection.
        q_f.SelectedIndex = Array.IndexOf(_GBInfo.IDinTrailList.Keys.ToArray, inTrail)
        q_g.SelectedIndex = Array.IndexOf(_GBInfo.IDoutTrailList.Keys.ToArray, outTrail)
        ' The teleport trail uses the out-trail table, which matches the items that the Load
        ' handler puts in q_h.
        q_h.SelectedIndex = Array.IndexOf(_GBInfo.IDoutTrailList.Keys.ToArray, teleportTrail)
    End Sub

    Private Sub LoadUnitGender(ByRef J As List(Of JObject))
        Dim gender = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.r")
        ' Stored values 1 and 2 map to indexes 0 and 1. Any other value, such as 0 or 3, selects
        ' index 2.
        cbGender.SelectedIndex = IIf(CInt(gender) >= 1 AndAlso Not CInt(gender) > 2, CInt(gender) - 1, 2)
    End Sub

    Private Sub LoadWorldData(ByRef J As List(Of JObject))
        Dim playerView = getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "playerView")
        Dim glevel = getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "gameLevel")
        tbPlayerView.Text = CInt(playerView)
        ' The stored game level starts at 1, so level 1 selects the first difficulty entry.
        cbDifficulty.SelectedIndex = CInt(glevel) - 1
        '#动画武器
        pAnimaWeapon.Enabled = True
        pAnimaDetails.Enabled = True
        ' Only the first element of animaWeapons is used. It selects the radio button whose name
        ' ends in that number, so stored value 2 checks rb_animaWeapon_2.
        animaWeapon = CInt(TryCast(getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "animaWeapons"), JArray)(0))
        CType(pAnimaWeapon.Controls($"rb_animaWeapon_{animaWeapon}"), RadioButton).Checked = True
        ' Only weapons 1 and 2 have an extra detail field to load. Other values leave the detail
        ' controls as they are.
        Select Case animaWeapon
            Case 1
                Dim revivecount = getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "resurgeCount")
                tbresurgeCount.Text = CInt(revivecount)
            Case 2
                Dim eyeDamaged = getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "godEyeData.isDamage")
                cbEyeDamaged.Checked = CBool(eyeDamaged)
        End Select
    End Sub

    Private Sub LoadUnitHobby(ByRef J As List(Of JObject))
        Dim hobby = TryCast(getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.qv"), JArray)
        ' Hobby IDs are stored offset by 201, so ID 201 selects index 0 and ID 203 selects index
        ' 2. The array must hold at least three entries.
        q_qv_1.SelectedIndex = CInt(hobby(0).ToString) - 201
        q_qv_2.SelectedIndex = CInt(hobby(1).ToString) - 201
        q_qv_3.SelectedIndex = CInt(hobby(2).ToString) - 201
    End Sub
    Private Sub UnitProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.SuspendLayout()
        _InitState = False
        ' The checkbox is moved out of the group box it enables. Inside that box, disabling the
        ' group would also disable the checkbox, and it could then never turn the group back on.
        ' The check also stops a second load from moving it twice.
        If cbEnableExtendedAddLucks.Parent IsNot tpProperties Then
            tpProperties.Controls.Add(cbEnableExtendedAddLucks)
            ' Adding the group box offset converts the group-relative position into tab-page
            ' coordinates, so the checkbox stays where it was drawn.
            cbEnableExtendedAddLucks.Location = New Point(cbEnableExtendedAddLucks.Left + gbExtendedAddLucks.Left, cbEnableExtendedAddLucks.Top + gbExtendedAddLucks.Top)
            cbEnableExtendedAddLucks.BringToFront()
        End If

        If Not IsPlayer Then
            tbPlayerView.Enabled = False
            cbEnableExtendedAddLucks.Enabled = False
            Label69.Enabled = False
            Label70.Enabled = False
            cbDifficulty.Enabled = False
            tbresurgeCount.Enabled = False
            '#动画武器
            pAnimaDetails.Enabled = False
            pAnimaWeapon.Enabled = False

            gbStorage.Enabled = False
            btnAddToStorage.Enabled = False
            btnRemoveFromStorage.Enabled = False
            btnAllExSkill.Visible = False
            btnOneKeyClearStorage.Enabled = False
            btnDumpStorage.Enabled = False
            gbExtendedAddLucks.Enabled = False
        End If
        cbTeleport.Checked = False

        q_f.Items.AddRange(_GBInfo.GlobalInTrailList.ToArray)
        q_g.Items.AddRange(_GBInfo.GlobalOutTrailList.ToArray)
        q_h.Items.AddRange(_GBInfo.GlobalOutTrailList.ToArray)
        q_qv_1.Items.AddRange(_GBInfo.GlobalHobbyList.ToArray)
        q_qv_2.Items.AddRange(_GBInfo.GlobalHobbyList.ToArray)
        q_qv_3.Items.AddRange(_GBInfo.GlobalHobbyList.ToArray)
        cbLucks.Items.AddRange(_GBInfo.GlobalLuckList.ToArray)
        cbExtendedAddLuck.Items.AddRange(_GBInfo.GlobalAddLuckList.ToArray)
        cbAddLucks.Items.AddRange(_GBInfo.GlobalStatusList.ToArray)
        cbTaoistTitle.Items.AddRange(_GBInfo.GlobalTaoistTitleList.ToArray)
        cbTaoistHeart.Items.AddRange(_GBInfo.IDTaoistHeartInfo.Values.ToArray)
        cbLevels.Items.AddRange(GetLevelNameArray())
        For Each ctrl As Control In gbAddLuck.Controls
            If TypeOf ctrl Is ComboBox Then
                CType(ctrl, ComboBox).Items.AddRange(_GBInfo.GlobalAddLuckList.ToArray)
            End If
        Next
        For Each ctrl As TextBox In GetAll(Me, GetType(TextBox))
            ' Relation text boxes are skipped entirely: they get no change tracking and no digit
            ' filter.
            If ctrl.Name.Contains("Relation") Then Continue For
            AddHandler ctrl.TextChanged, AddressOf SetChanged
            ' The digit filter applies to names containing "_", to the two names listed below and
            ' to the list editors. Any other text box accepts free text.
            If ctrl.Name.Contains("_") Then
                AddHandler ctrl.KeyPress, AddressOf RestrictDigital
            End If
            If {"tbPlayerView", "tbAddItemAmount"}.Concat(_Lv_Editor_Sender_Names).Contains(ctrl.Name) Then
                AddHandler ctrl.KeyPress, AddressOf RestrictDigital
            End If
        Next
        For Each ctrl As ComboBox In GetAll(Me, GetType(ComboBox))
            AddHandler ctrl.SelectedIndexChanged, AddressOf SetCBChanged
            ' A DropDownList box cannot take typed text, so only editable boxes also need
            ' TextChanged tracking.
            If ctrl.DropDownStyle = ComboBoxStyle.DropDownList Then Continue For
            AddHandler ctrl.TextChanged, AddressOf SetCBChanged
        Next
        For Each lb As ListBox In GetAll(tcItemCata, GetType(ListBox))
            lb.DrawMode = DrawMode.OwnerDrawFixed
            lb.ItemHeight = 23
            lb.Items.Clear()
            ' The number after lbItemCata_ in the list box name selects the item category. For
            ' example, lbItemCata_3 is filled from IDAllItemInfo(3).
            lb.Items.AddRange(_GBInfo.IDAllItemInfo(CInt(lb.Name.Replace("lbItemCata_", ""))).Values.ToArray)
            ' These list boxes are switched to owner draw with a fixed 23-pixel row height, so
            ' their rows are painted only by LB_DrawItem.
            AddHandler lb.DrawItem, AddressOf LB_DrawItem
            AddHandler lb.SelectedIndexChanged, AddressOf LB_SelectIndexChanged
        Next
        AddHandler lbLucks.DrawItem, AddressOf LB_DrawItem
        AddHandler lbSkills.DrawItem, AddressOf LB_DrawItem
        AddHandler lbMarkUnits.DrawItem, AddressOf LB_DrawItem
        AddHandler lbExtendedAddLucks.DrawItem, AddressOf LB_DrawItemEx
        AddHandler lbTaoistTitle.DrawItem, AddressOf LB_DrawItem
        cbSH.Items.AddRange(SHLists.ToArray)
        initSearchCB()
        EnableAutoDropDownWidth()
        ' Setting the flag only after all handlers are attached and all items are filled keeps the
        ' setup steps apart from user edits.
        _InitState = True
        Me.ResumeLayout()
    End Sub
    Private Sub EnableAutoDropDownWidth()
        For Each c As ComboBox In GetAll(Me, GetType(ComboBox))
            AddHandler c.DropDown, AddressOf AdjustWidthComboBox_DropDown
        Next
    End Sub
    Private Sub AdjustWidthComboBox_DropDown(sender As Object, e As EventArgs)
        Dim senderComboBox = CType(sender, ComboBox)
        ' The measurement starts from the current width, so the drop-down can widen on each open
        ' but never shrinks.
        Dim maxWidth = senderComboBox.DropDownWidth
        Dim g As Graphics = senderComboBox.CreateGraphics()
        Dim itemFont As Font = senderComboBox.Font
        ' When there are more items than MaxDropDownItems, a scrollbar will show, so its width is
        ' added to every measurement. For example, 20 items with a limit of 8 adds the scrollbar
        ' width.
        Dim vertScrollBarWidth =
            If(senderComboBox.Items.Count > senderComboBox.MaxDropDownItems, SystemInformation.VerticalScrollBarWidth, 0)

        Dim newWidth As Integer
        For Each s As String In senderComboBox.Items
            newWidth = CInt(g.MeasureString(s, itemFont).Width) + vertScrollBarWidth
            If maxWidth < newWidth Then
                maxWidth = newWidth
            End If
        Next
        senderComboBox.DropDownWidth = maxWidth
        ' The Graphics object made by CreateGraphics is released once measuring is finished.
        g.Dispose()
    End Sub

    Private Sub cbEnableExtendedAddLucks_CheckedChanged(sender As Object, e As EventArgs) Handles cbEnableExtendedAddLucks.CheckedChanged
        gbExtendedAddLucks.Enabled = cbEnableExtendedAddLucks.Checked
    End Sub

    Private Sub cbTeleport_CheckedChanged(sender As Object, e As EventArgs) Handles cbTeleport.CheckedChanged
        root_t.Enabled = cbTeleport.Checked
        root_y.Enabled = cbTeleport.Checked
        ' When teleport is turned on, the target fields start from the unit's current coordinates.
        If cbTeleport.Checked Then
            root_t.Text = tbCurrX.Text
            root_y.Text = tbCurrY.Text
        End If
    End Sub
    Private Sub btnRemoveSel_Click(sender As Object, e As EventArgs) Handles btnRemoveSel.Click
        ' The edit is flagged as a change even when nothing ends up being removed.
        If Not _IsOnInit Then _Changed = True
        If lbLucks.SelectedIndex < 0 Then
            MsgBox("请选择一个想要移除的先天气运", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
        Else
            If lbLucks.Items.Count > 0 Then
                lbLucks.Items.RemoveAt(lbLucks.SelectedIndex)
            End If
        End If
    End Sub

    Private Sub btnReplaceLuck_Click(sender As Object, e As EventArgs) Handles btnReplaceLuck.Click
        If Not _IsOnInit Then _Changed = True
        If lbLucks.SelectedIndex < 0 Then
            MsgBox("请选择一个想要修改的先天气运", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
        Else
            If cbLucks.Text.Trim <> String.Empty Then
                Dim oldIndex As Integer = lbLucks.SelectedIndex
                ' A "number - name" entry keeps only the text after the first dash. For example,
                ' "101 - Name" stores "Name".
                If cbLucks.Text.Contains("-") Then
                    lbLucks.Items(lbLucks.SelectedIndex) = cbLucks.Text.Split("-")(1).Trim
                Else
                    If IsNumeric(cbLucks.Text) Then
                        ' GlobalLuckIdIndex and GlobalLuckNameIndex are parallel lists that share
                        ' positions. A known numeric ID is therefore shown by its name, and an
                        ' unknown one is stored as a plain integer.
                        Dim index = _GBInfo.GlobalLuckIdIndex.IndexOf(CInt(cbLucks.Text.Trim))
                        If index >= 0 Then
                            lbLucks.Items(lbLucks.SelectedIndex) = _GBInfo.GlobalLuckNameIndex(index)
                        Else
                            lbLucks.Items(lbLucks.SelectedIndex) = CInt(cbLucks.Text)
                        End If
                    Else
                        MsgBox("自输入的气运必须是数字或者""数字 - 名字""格式", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
                    End If
                End If

            Else
                MsgBox("请选择或者输入(数字即可)一个想要替换的先天气运", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
            End If
        End If
    End Sub

    Private Sub btnAddLuck_Click(sender As Object, e As EventArgs) Handles btnAddLuck.Click
        If Not _IsOnInit Then _Changed = True
        ' LuckLimit caps the list. At the limit, nothing is added and only a notice is shown.
        If lbLucks.Items.Count < LuckLimit Then
            If cbLucks.Text.Trim <> String.Empty Then
                If cbLucks.Text.Contains("-") Then
                    lbLucks.Items.Add(cbLucks.Text.Split("-")(1).Trim)
                Else
                    If IsNumeric(cbLucks.Text) Then
                        Dim index = _GBInfo.GlobalLuckIdIndex.IndexOf(CInt(cbLucks.Text.Trim))
                        If index >= 0 Then
                            lbLucks.Items.Add(_GBInfo.GlobalLuckNameIndex(index))
                        Else
                            lbLucks.Items.Add(CInt(cbLucks.Text))
                        End If

                    Else
                        MsgBox("自输入的气运必须是数字或者""数字 - 名字""格式", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
                    End If
                End If
            Else
                MsgBox("请选择一个想要添加的先天气运", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
            End If
        Else
            MsgBox($"先天气运暂时限制为{LuckLimit}个", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "创世")
        End If
    End Sub

    Private Sub btnRemoveSelExtendedAddLuck_Click(sender As Object, e As EventArgs) Handles btnRemoveSelExtendedAddLuck.Click
        If Not _IsOnInit Then _Changed = True
        If lbExtendedAddLucks.SelectedIndex < 0 Then
            MsgBox("请选择一个想要移除的先天气运", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
        Else
            If lbExtendedAddLucks.Items.Count > 0 Then
                lbExtendedAddLucks.Items.RemoveAt(lbExtendedAddLucks.SelectedIndex)
            End If
        End If
    End Sub

    Private Sub btnAddExtendedAddLuck_Click(sender As Object, e As EventArgs) Handles btnAddExtendedAddLuck.Click
        If Not _IsOnInit Then _Changed = True
        If lbExtendedAddLucks.Items.Count < LuckLimit Then
            If cbExtendedAddLuck.Text.Trim <> String.Empty Then
                If cbExtendedAddLuck.Text.Contains("-") Then
                    ' Unlike innate lucks, a dashed entry here is stored whole, with the ID and
                    ' the name together.
                    lbExtendedAddLucks.Items.Add(cbExtendedAddLuck.Text)
                Else
                    If IsNumeric(cbExtendedAddLuck.Text) Then
                        ' A typed ID is accepted only if it is six characters long and starts with
                        ' "7". This is the same form that LoadStatus leaves out of the status
                        ' list.
                        If cbExtendedAddLuck.Text.Trim.Length = 6 And cbExtendedAddLuck.Text.StartsWith("7") Then
                            lbExtendedAddLucks.Items.Add(cbExtendedAddLuck.Text)
                        Else
                            MsgBox("我猜你逆天改命ID输错了", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
                        End If
                    Else
                        MsgBox("自输入的逆天改命必须是数字或者""数字 - 名字""格式", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
                    End If
                End If

            Else
                MsgBox("请选择一个想要添加的逆天改命", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "创世")
            End If
        Else
            MsgBox($"额外逆天改命暂时限制为{LuckLimit}个", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "创世")
        End If
    End Sub

    Private Sub btnApplyAllModify_Click(sender As Object, e As EventArgs) Handles btnApplyAllModify.Click
        DoUnitUpdate(False)
    End Sub
    Private Function ChangeUnitSkillInfo(ByRef J As List(Of JObject)) As Boolean
        Dim stat As Boolean = True
        Dim newSkillToken = JToken.FromObject(_UnitSkillInfos)
        ' The unit's k property is replaced by a fresh serialization of _UnitSkillInfos. The
        ' Boolean result reports whether replaceProperty succeeded.
        stat = stat And replaceProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "k", newSkillToken)
        Return stat
    End Function
    Private Function ChangeUnitRelationshipInfo(ByRef J As List(Of JObject)) As Boolean
        Dim newUnitXtToken = JToken.FromObject(_RelationShip)
        Dim stat As Boolean = True
        ' VB's And does not short-circuit, so the marks array is still written even when this
        ' replacement fails. The returned value is False if either step fails.
        stat = stat And replaceProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "x", newUnitXtToken)
        '别忘了社交面板的结婚标记信息
        If IsPlayer Then
            ' Only the player's data includes the world-level list of marked unit IDs, so other
            ' units update only their own x property.
            Dim newMarksToken = JArray.FromObject(_Marks_Units)
            stat = stat And replaceArray(J(GetDataOrgFilenameIndex("DataWorld")), "marksUnitID", newMarksToken)
        End If
        Return stat
    End Function
End Class
