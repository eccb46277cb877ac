' Edits one school from a loaded save. SetInfomation clears the control, stores the SysInfo and
' school id, and takes the SchoolInfo from GlobalSchoolInfoList; the Show* methods then fill the
' text boxes, the combos and the member list. Stat, name, slogan, fate and stand edits stay in the
' controls until the apply button writes them into that SchoolInfo. Member adds and removals
' change the SchoolInfo at once and record each UUID in _Unit_Changed. DoSaveChange sends a deep
' copy out through SaveSchoolInfo. _IsInit keeps control events fired during loading from setting
' isChanged.
Imports BrightIdeasSoftware
Imports EnumaElish.Libs.Common
Imports Newtonsoft.Json

Public Class NewSchoolProperties
    ''' <summary>
    ''' Supplies the global lookup lists and raw save JObjects; Nothing between ClearInfomation and
    ''' the next SetInfomation.
    ''' </summary>
    Private _GBInfo As SysInfo
    ''' <summary>
    ''' The school record being edited. It is changed in place, and only a deep copy leaves through
    ''' SaveSchoolInfo.
    ''' </summary>
    Private _OrginalSchoolInfo As SchoolInfo
    Public Property SchoolID As String = String.Empty
    ''' <summary>
    ''' Set by the edit handlers and member actions, and cleared by ClearInfomation and
    ''' DoSaveChange; the apply button raises SaveSchoolInfo only while it is True.
    ''' </summary>
    Public Property isChanged As Boolean = False
    ''' <summary>
    ''' True from the start of SetInfomation to the end of LoadSchoolInfo, so TextChanged and
    ''' SelectedIndexChanged raised while filling controls do not count as user edits.
    ''' </summary>
    Public Property IsInit As Boolean = False

    ''' <summary>
    ''' Member UUID to last action: 1 for added, 0 for removed. A later action on the same UUID
    ''' overwrites the earlier one. The same dictionary instance is passed with SaveSchoolInfo and
    ''' is emptied only by ClearInfomation.
    ''' </summary>
    Private _Unit_Changed As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Row models bound to olvSchoolUnitList; ShowUnits rebuilds the whole list every time.
    ''' </summary>
    Private SchoolUnits As New List(Of VisualSchoolInfo)
    ''' <summary>
    ''' Row position restored after each ShowUnits rebuild, so the selection survives adds and
    ''' removals.
    ''' </summary>
    Private _LastIndex As Integer = 0
    Public Event OnUnitEditCallFromSchoolUnitList(ByVal UUID As String)
    Public Event SaveSchoolInfo(ByVal OutSchoolUUID As String, ByVal OutSchoolInfo As SchoolInfo, ByVal ChangedUnits As Dictionary(Of String, Integer), ByVal ifPrompt As Boolean)

    ''' <summary>
    ''' Converters are set before any data is bound. Handlers are attached once here, not on each
    ''' SetInfomation, so they are never added twice.
    ''' </summary>
    Private Sub SchoolProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetListTransation()
        SetHandler()
    End Sub

    ''' <summary>
    ''' Covers whatever text boxes modMain.GetAll finds under gbBaseInfo and combos under
    ''' gbResource; a control outside those groups does not set isChanged.
    ''' </summary>
    Private Sub SetHandler()
        For Each item As TextBox In modMain.GetAll(gbBaseInfo, GetType(TextBox))
            AddHandler item.TextChanged, AddressOf tb_TextChanged
        Next
        For Each item As ComboBox In modMain.GetAll(gbResource, GetType(ComboBox))
            AddHandler item.SelectedIndexChanged, AddressOf cb_SelChanged
        Next
    End Sub

    ''' <summary>
    ''' Turns raw numbers into column text. For role, post and level, zero or negative shows "无".
    ''' For example role 3 shows the Roles member named for 3. Gender maps 1, 2, 3 and -1, and any
    ''' other value shows "？".
    ''' </summary>
    Private Sub SetListTransation()
        olvcolRole.AspectToStringConverter = Function(x) If(x <= 0, "无", System.Enum.GetName(GetType(Roles), x))
        olvcolPost.AspectToStringConverter = Function(x) If(x <= 0, "无", System.Enum.GetName(GetType(Departments), x))
        olvcolGender.AspectToStringConverter = Function(x)
                                                   Select Case x
                                                       Case 1
                                                           Return "男"
                                                       Case 2
                                                           Return "女"
                                                       Case 3
                                                           Return "男女通吃"
                                                       Case -1
                                                           Return "无"
                                                       Case Else
                                                           Return "？"
                                                   End Select
                                               End Function
        olvcolLevel.AspectToStringConverter = Function(x) If(x <= 0, "无", GameSaveOperator.GetLevelNameByLevelID(x))
        ' The aspect is used as a Boolean, so the lover column shows "是" or "否".
        olvcolIsLover.AspectToStringConverter = Function(x) If(x, "是", "否")
    End Sub

    Private Sub btnTestSlogan_Click(sender As Object, e As EventArgs) Handles btnTestSlogan.Click
        ' Writes to the console the slogan key stored for the combo name Item1Type1.
        Console.WriteLine(_OrginalSchoolInfo.GetSloganIndexByName("Item1Type1", _GBInfo))
    End Sub


    ''' <summary>
    ''' Shows indented JSON in a new modeless window. The text box fills the client area and is
    ''' anchored on all four sides, so it resizes with the window. DumpJArray and DumpJValue repeat
    ''' this for their token types.
    ''' </summary>
    Private Sub DumpJToken(ByVal Jtk As Linq.JObject)
        Dim newWindow As Form = New Form() With {.Size = New Size(600, 1200)}
        Dim newTxtBox As New TextBox With {.Multiline = True, .Anchor = AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Left Or AnchorStyles.Bottom, .Size = newWindow.ClientSize, .ScrollBars = ScrollBars.Vertical, .WordWrap = True}
        newTxtBox.Text = Jtk.ToString(Newtonsoft.Json.Formatting.Indented)
        newWindow.Controls.Add(newTxtBox)
        newWindow.Show()
    End Sub

    Private Sub DumpJArray(ByVal Jtk As Linq.JArray)
        Dim newWindow As Form = New Form() With {.Size = New Size(600, 1200)}
        Dim newTxtBox As New TextBox With {.Multiline = True, .Anchor = AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Left Or AnchorStyles.Bottom, .Size = newWindow.ClientSize, .ScrollBars = ScrollBars.Vertical, .WordWrap = True}
        newTxtBox.Text = Jtk.ToString(Newtonsoft.Json.Formatting.Indented)
        newWindow.Controls.Add(newTxtBox)
        newWindow.Show()
    End Sub
    Private Sub DumpJValue(ByVal Jtk As Linq.JValue)
        Dim newWindow As Form = New Form() With {.Size = New Size(600, 1200)}
        Dim newTxtBox As New TextBox With {.Multiline = True, .Anchor = AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Left Or AnchorStyles.Bottom, .Size = newWindow.ClientSize, .ScrollBars = ScrollBars.Vertical, .WordWrap = True}
        newTxtBox.Text = Jtk.ToString(Newtonsoft.Json.Formatting.Indented)
        newWindow.Controls.Add(newTxtBox)
        newWindow.Show()
    End Sub

    Private Sub btnDumper_Click(sender As Object, e As EventArgs) Handles btnDumper.Click
        'Json保存前物件转存
        Dim ORGData As Linq.JToken = Linq.JToken.FromObject(_OrginalSchoolInfo)
        DumpJToken(ORGData)
    End Sub
    Private Sub btnDumperOrg_Click(sender As Object, e As EventArgs) Handles btnDumperOrg.Click
        'Json有损读取
        Dim OrgJToken As Linq.JToken = DataOperator.getProperty(_GBInfo.JObjects(GameSaveOperator.GetDataOrgFilenameIndex("DataBuildTown")), "allBuild", _OrginalSchoolInfo.Id)
        DumpJToken(OrgJToken)
    End Sub

    Private Sub btnDump1003_Click(sender As Object, e As EventArgs) Handles btnDump1003.Click
        ' The data value of the first object of sub-building "1003" holds JSON as a string. It is
        ' shown raw here, and parsed on the next line to pull out its departmentDatas array.
        Dim tk1003 As Linq.JValue = _OrginalSchoolInfo.AllBuildSub("1003").ObjData.AllObject.First.Value.SelectToken("[''].data")
        Dim data1003 As Linq.JArray = Linq.JToken.Parse(CType(_OrginalSchoolInfo.AllBuildSub("1003").ObjData.AllObject.First.Value.SelectToken("[''].data"), String)).SelectToken("departmentDatas").ToObject(Of Linq.JArray)
        DumpJValue(tk1003)
        DumpJArray(data1003)

    End Sub
    ''' <summary>
    ''' Previews a save-style merge. The raw entry is cloned, then the serialized SchoolInfo is
    ''' merged over it: object values override raw ones, arrays are replaced whole, nulls are copied
    ''' over, and keys only in the raw entry survive. For example raw {a:1,b:[1,2]} merged with
    ''' {b:[3]} gives {a:1,b:[3]}.
    ''' </summary>
    Private Sub btnMergeTesting_Click(sender As Object, e As EventArgs) Handles btnMergeTesting.Click

        Dim myGInfo As Linq.JObject
        myGInfo = DataOperator.getProperty(_GBInfo.JObjects(GameSaveOperator.GetDataOrgFilenameIndex("DataBuildTown")), "allBuild", _OrginalSchoolInfo.Id)
        Dim JOrg As Linq.JObject = myGInfo.DeepClone
        Dim JCus As Linq.JObject = Linq.JObject.FromObject(_OrginalSchoolInfo).DeepClone
        JOrg.Merge(JCus, New Linq.JsonMergeSettings With {.MergeArrayHandling = Linq.MergeArrayHandling.Replace, .MergeNullValueHandling = Linq.MergeNullValueHandling.Merge})
        DumpJToken(JOrg)

    End Sub

    ''' <summary>
    ''' Removes the first selected member from the school, records it as removed, and rebuilds the
    ''' list.
    ''' </summary>
    Private Sub btnTestDeleteElder_Click(sender As Object, e As EventArgs) Handles btnTestDeleteElder.Click
        Dim OutSchoolUnit As VisualSchoolInfo = Nothing
        If olvSchoolUnitList.SelectedObjects.Count = 1 Then
            OutSchoolUnit = olvSchoolUnitList.SelectedObject
        Else
            OutSchoolUnit = olvSchoolUnitList.SelectedObjects(0)
        End If
        _OrginalSchoolInfo.RemoveUnit(OutSchoolUnit.UUID)
        ' Assigning through the indexer adds the key when it is missing and overwrites it
        ' otherwise.
        _Unit_Changed(OutSchoolUnit.UUID) = 0
        ShowUnits()
    End Sub

    '通用
    Public Sub SetInfomation(ByVal GInfo As SysInfo, ByVal SchoolUUID As String)
        ' Set before ClearInfomation so that blanking the text boxes and combos does not mark the
        ' school as changed. LoadSchoolInfo resets it at its end.
        _IsInit = True
        ClearInfomation()
        _GBInfo = GInfo
        _SchoolID = SchoolUUID
        LoadSchoolInfo()
    End Sub

    Public Sub ClearInfomation()
        ' The control stays disabled until LoadSchoolInfo finishes, so nothing can be edited
        ' against a Nothing SchoolInfo.
        Me.Enabled = False
        _GBInfo = Nothing
        _SchoolID = String.Empty
        _OrginalSchoolInfo = Nothing
        olvSchoolUnitList.Items.Clear()
        For Each item As TextBox In modMain.GetAll(gbBaseInfo, GetType(TextBox))
            item.Text = String.Empty
        Next
        For Each item As ComboBox In modMain.GetAll(gbResource, GetType(ComboBox))
            item.Text = String.Empty
        Next
        _Unit_Changed.Clear()
        _isChanged = False
    End Sub
    Private Sub LoadSchoolInfo()
        Me.SuspendLayout()
        ' The school record comes from the global list by the id just stored; every Show* call
        ' below reads it.
        _OrginalSchoolInfo = _GBInfo.GlobalSchoolInfoList(_SchoolID)
        InitFateList()
        ShowAll()
        ' The default department is used by the lover-add button as SelectedIndex plus 招贤堂. Index
        ' 0 gives 招贤堂 itself.
        cbDefaultDepartment.SelectedIndex = 0
        Me.Enabled = True
        Me.ResumeLayout()
        _IsInit = False
    End Sub

    ''' <summary>
    ''' ShowSchoolName blanks the base text boxes first, so it runs before ShowDetails writes the
    ''' stat values.
    ''' </summary>
    Private Sub ShowAll()
        ShowSchoolName()
        ShowSlogan()
        ShowUnits()
        ShowDetails()
    End Sub

    ''' <summary>
    ''' The item order encodes Stand: Stand 1 is index 0 ("正") and 2 is index 1 ("魔"). Apply writes
    ''' SelectedIndex + 1 back.
    ''' </summary>
    Public Sub InitStand()
        cbStand.Items.Clear()
        cbStand.Items.AddRange(New String() {"正", "魔"})
    End Sub
    Private Sub InitFateList()
        cbFate.Items.Clear()
        ' Combo items are the fate values in dictionary order. Lookups use Keys in the same order,
        ' so combo position i matches key position i.
        cbFate.Items.AddRange(_GBInfo.GlobalSchoolFateList.Values.ToArray)
    End Sub
    Private Sub ShowDetails()
        With _OrginalSchoolInfo
            tbLoyal.Text = .Loyal
            tbManor.Text = .Manors
            tbMedicina.Text = .Medicinas
            tbMine.Text = .Mines
            tbReputation.Text = .Reputation
            tbProsperous.Text = .Prosperous
            InitStand()
            ' Stand 0 gives index -1, which leaves no selection.
            cbStand.SelectedIndex = _OrginalSchoolInfo.Stand - 1
            InitFateList()
            ' IndexOf returns -1 when FateID is not in the list, which leaves no selection; apply
            ' then keeps the stored fate.
            cbFate.SelectedIndex = _GBInfo.GlobalSchoolFateList.Keys.ToList.IndexOf(_OrginalSchoolInfo.FateID)
        End With
        ' Stand can be edited only for the main school, matching apply, which writes Stand only
        ' when IsMain.
        cbStand.Enabled = _OrginalSchoolInfo.IsMain
    End Sub

    ''' <summary>
    ''' Each slogan combo's name is also its slot key. After "Item" and "Type" are removed, the
    ''' first character picks the list. For example "Item1Type2" becomes "12", which uses the
    ''' feature list, and "Item2Type1" becomes "21", which uses the regulation list. The underscore
    ''' is stripped before the key is looked up. A stored key that is missing from the list gives
    ''' index -1 and no selection.
    ''' </summary>
    Private Sub ShowSlogan()
        Dim Level As String
        For Each item As ComboBox In modMain.GetAll(gbResource, GetType(ComboBox))
            If Not item.Name.Contains("Item") AndAlso Not item.Name.Contains("_") Then Continue For '无关紧要的控件列表
            item.Items.Clear()
            Level = item.Name.Replace("Item", String.Empty).Replace("Type", String.Empty)
            If Level.StartsWith("1") Then
                item.Items.AddRange(_GBInfo.GlobalSchoolFeatureList.Values.ToArray) '添加所有特色
                item.SelectedIndex = _GBInfo.GlobalSchoolFeatureList.Keys.ToList.IndexOf(_OrginalSchoolInfo.GetSloganIndexByName(item.Name.Replace("_", Nothing), _GBInfo))
            ElseIf Level.StartsWith("2") Then
                item.Items.AddRange(_GBInfo.GlobalSchoolRegulationList.Values.ToArray) '添加所有门规
                item.SelectedIndex = _GBInfo.GlobalSchoolRegulationList.Keys.ToList.IndexOf(_OrginalSchoolInfo.GetSloganIndexByName(item.Name.Replace("_", Nothing), _GBInfo))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every base text box, then fills the system name and the two editable name overrides.
    ''' </summary>
    Private Sub ShowSchoolName()
        For Each item As TextBox In modMain.GetAll(gbBaseInfo, GetType(TextBox))
            item.Text = String.Empty
        Next
        tbSchoolSysName.Text = _OrginalSchoolInfo.GetSchoolName(_GBInfo)
        tbSchoolFixedAreaName_Modified.Text = _OrginalSchoolInfo.GetSchoolFixedAreaNameAlter
        tbSchoolFixedName_Modified.Text = _OrginalSchoolInfo.GetSchoolFixedNameAlter
        ' The area name is locked for the main school; apply writes it back only while this box is
        ' enabled.
        tbSchoolFixedAreaName_Modified.Enabled = Not _OrginalSchoolInfo.IsMain
    End Sub

    ''' <summary>
    ''' Rebuilds the rows in a fixed order: school master, big elders, elders, then NpcInherit,
    ''' NpcIn and NpcOut. A missing master still gets a placeholder row, so the first row is always
    ''' the master slot.
    ''' </summary>
    Private Sub ShowUnits()
        With SchoolUnits
            .Clear()
            If Not String.IsNullOrEmpty(_OrginalSchoolInfo.NpcSchoolMain) Then
                .Add(New VisualSchoolInfo(_GBInfo, _OrginalSchoolInfo, _OrginalSchoolInfo.NpcSchoolMain))
            Else
                ' A placeholder with -1 for role, level and gender, which the converters show as
                ' "无". Its UUID is empty, and the remove menu and the remove loop skip it.
                .Add(New VisualSchoolInfo(-1, "无", -1, -1, -1))
            End If

            Dim index As Integer
            For Each item2 In _OrginalSchoolInfo.GetBigElderList
                index = _OrginalSchoolInfo.GetBigElderList().IndexOf(item2)
                ' A slot with neither UnitID nor AgentUnitID still gets a row so the slot stays
                ' visible. Its post is 大长老一 plus the slot position; elder slots below use 招贤堂
                ' plus the position.
                If String.IsNullOrEmpty(item2.UnitData.UnitID) AndAlso String.IsNullOrEmpty(item2.UnitData.AgentUnitID) Then
                    .Add(New VisualSchoolInfo(Roles.大长老, "无", Departments.大长老一 + index, -1, -1))
                Else
                    ' A filled slot is shown by UnitID, or by AgentUnitID when UnitID is empty.
                    .Add(New VisualSchoolInfo(_GBInfo, _OrginalSchoolInfo, IIf(String.IsNullOrEmpty(item2.UnitData.UnitID), item2.UnitData.AgentUnitID, item2.UnitData.UnitID)))
                End If
            Next

            For Each item2 In _OrginalSchoolInfo.GetElderList
                index = _OrginalSchoolInfo.GetElderList().IndexOf(item2)
                If String.IsNullOrEmpty(item2.UnitData.UnitID) AndAlso String.IsNullOrEmpty(item2.UnitData.AgentUnitID) Then
                    .Add(New VisualSchoolInfo(Roles.长老, "无", Departments.招贤堂 + index, -1, -1))
                Else
                    .Add(New VisualSchoolInfo(_GBInfo, _OrginalSchoolInfo, IIf(String.IsNullOrEmpty(item2.UnitData.UnitID), item2.UnitData.AgentUnitID, item2.UnitData.UnitID)))
                End If
            Next

            For Each item In _OrginalSchoolInfo.NpcInherit
                .Add(New VisualSchoolInfo(_GBInfo, _OrginalSchoolInfo, item))
            Next

            For Each item In _OrginalSchoolInfo.NpcIn
                .Add(New VisualSchoolInfo(_GBInfo, _OrginalSchoolInfo, item))
            Next

            For Each item In _OrginalSchoolInfo.NpcOut
                .Add(New VisualSchoolInfo(_GBInfo, _OrginalSchoolInfo, item))
            Next
        End With

        olvSchoolUnitList.Items.Clear()
        olvSchoolUnitList.SetObjects(SchoolUnits)
        ' _LastIndex is -1 after a deselect, which falls back to the first row.
        olvSchoolUnitList.SelectedIndex = IIf(_LastIndex >= 0, _LastIndex, 0)
    End Sub

    ''' <summary>
    ''' Shows a modal picker over GlobalUnitList. The returned position is used as an index into
    ''' GlobalUnitUUIDIndex, so both must list units in the same order. With ifHaveNull, "无" takes
    ''' slot 0 and everything shifts by one: choosing list item 5 returns 4, and choosing "无"
    ''' returns -1.
    ''' </summary>
    Private Function AddOrReplaceUnit(Optional ByVal ifHaveNull As Boolean = False) As Integer
        '当 ifHaveNull = True 时: 传出-2代表没选或者取消, -1代表选中了"无"
        '当 ifHaveNull = False 时: 传出-2代表没选或者取消
        Dim formNewUnit As New Form With {.Size = New Size(240, 337), .FormBorderStyle = FormBorderStyle.FixedSingle, .MaximizeBox = False, .MinimizeBox = False, .ShowIcon = False, .ShowInTaskbar = False, .Text = "选择角色/NPC"}
        Dim lbUnitPick As ListBox = New ListBox With {.Size = New Size(formNewUnit.ClientRectangle.Width, 234), .Location = New Point(0, 0), .Name = "UnitPick", .BorderStyle = BorderStyle.None}
        If ifHaveNull Then lbUnitPick.Items.Add("无")
        lbUnitPick.Items.AddRange(_GBInfo.GlobalUnitList.Values.ToArray)
        ' Starting on item 0 means OK has a selection unless the list is empty.
        lbUnitPick.SelectedIndex = 0
        ' Fixed-height owner drawing; modMain.LB_DrawItem paints each row.
        lbUnitPick.DrawMode = DrawMode.OwnerDrawFixed
        lbUnitPick.ItemHeight = 23
        AddHandler lbUnitPick.DrawItem, AddressOf modMain.LB_DrawItem
        Dim cbUnitFilter As ElriVelComboBox = New ElriVelComboBox With {.Size = New Size(formNewUnit.ClientRectangle.Width, 29), .Location = New Point(0, lbUnitPick.Height + 2)}

        ' OK and Cancel each take half the width with a 2-pixel gap, placed below the filter box.
        Dim btnOK As Button = New Button With {.Text = "确定", .Size = New Size(formNewUnit.ClientRectangle.Width / 2 - 1, 29), .Location = New Point(0, cbUnitFilter.Top + cbUnitFilter.Height + 2)}
        Dim btnCan As Button = New Button With {.Text = "取消", .Size = New Size(formNewUnit.ClientRectangle.Width / 2 - 1, 29), .Location = New Point(formNewUnit.ClientRectangle.Width / 2 + 1, btnOK.Location.Y)}
        Dim result As Integer

        AddHandler btnOK.Click, Sub()
                                    ' OK closes the dialog only with a selection, so an OK result
                                    ' always has a valid SelectedIndex.
                                    If lbUnitPick.SelectedIndex >= 0 Then
                                        formNewUnit.DialogResult = System.Windows.Forms.DialogResult.OK
                                        formNewUnit.Close()
                                    End If
                                End Sub
        ' The filter does not hide entries. It only moves the selection to the first item whose
        ' text contains the typed text; empty text matches item 0.
        AddHandler cbUnitFilter.TextChanged, Sub()
                                                 For Each item As String In lbUnitPick.Items
                                                     If item.Contains(cbUnitFilter.Text) Then
                                                         lbUnitPick.SelectedIndex = lbUnitPick.Items.IndexOf(item)
                                                         Exit For
                                                     End If
                                                 Next
                                             End Sub

        formNewUnit.Controls.Add(lbUnitPick)
        formNewUnit.Controls.Add(cbUnitFilter)
        formNewUnit.Controls.Add(btnOK)
        formNewUnit.Controls.Add(btnCan)
        formNewUnit.StartPosition = FormStartPosition.CenterScreen
        formNewUnit.CancelButton = btnCan
        ' Any close other than OK, including Cancel and the title-bar close box, returns -2.
        If formNewUnit.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            If ifHaveNull Then
                result = lbUnitPick.SelectedIndex - 1
            Else
                result = lbUnitPick.SelectedIndex
            End If
        Else
            result = -2
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here after its
        ' selection has been read.
        formNewUnit.Dispose()
        Return result
    End Function

    Private Sub btnApplyModify_Click(sender As Object, e As EventArgs) Handles btnApplyModify.Click
        ' Nothing is written while a stat box holds no whole number.
        For Each tb As TextBox In {tbLoyal, tbReputation, tbProsperous, tbManor, tbMine, tbMedicina}
            If Not Integer.TryParse(tb.Text.Trim, Nothing) Then
                MsgBox("请输入整数。", MsgBoxStyle.Exclamation, "创世")
                tb.Focus()
                Return
            End If
        Next

        With _OrginalSchoolInfo
            ' The area name is written only for a non-main school, because its box is disabled
            ' otherwise.
            If tbSchoolFixedAreaName_Modified.Enabled Then .SetSchoolFixedAreaNameAlter(tbSchoolFixedAreaName_Modified.Text)
            .SetSchoolFixedNameAlter(tbSchoolFixedName_Modified.Text)
            .Loyal = CInt(tbLoyal.Text.Trim)
            .Reputation = CInt(tbReputation.Text.Trim)
            .Prosperous = CInt(tbProsperous.Text.Trim)
            .Manors = CInt(tbManor.Text.Trim)
            .Mines = CInt(tbMine.Text.Trim)
            .Medicinas = CInt(tbMedicina.Text.Trim)
            ' Maps the combo position back to a key using the same key order ShowDetails used. With
            ' no selection (a fate missing from the list) the stored fate stays.
            If cbFate.SelectedIndex >= 0 Then .FateID = _GBInfo.GlobalSchoolFateList.Keys.ToList(cbFate.SelectedIndex)

            Dim level As String
            Dim sloganIndex As Integer
            For Each item As ComboBox In modMain.GetAll(gbResource, GetType(ComboBox))
                If Not item.Name.Contains("Item") AndAlso Not item.Name.Contains("_") Then Continue For '无关紧要的控件列表
                ' A combo with no selection (a key missing from its list) keeps the stored key.
                If item.SelectedIndex < 0 Then Continue For
                ' The same name-to-list rule as ShowSlogan, in reverse: the selected position
                ' becomes the key at that position, and it is stored under the combo name without
                ' its underscore.
                level = item.Name.Replace("Item", String.Empty).Replace("Type", String.Empty)
                If level.StartsWith("1") Then
                    sloganIndex = _GBInfo.GlobalSchoolFeatureList.Keys.ToList(item.SelectedIndex)
                ElseIf level.StartsWith("2") Then
                    sloganIndex = _GBInfo.GlobalSchoolRegulationList.Keys.ToList(item.SelectedIndex)
                End If
                .SetSloganIndexByName(item.Name.Replace("_", String.Empty), sloganIndex)
            Next

            ' SelectedIndex + 1 undoes the Stand - 1 used when showing: index 0 stores 1.
            If .IsMain Then .Stand = cbStand.SelectedIndex + 1
            ' The fields above are already written into the SchoolInfo; the event is raised only
            ' when an edit or member change set isChanged.
            If _isChanged Then DoSaveChange()
        End With
    End Sub

    ''' <summary>
    ''' Public so the host can save without the apply button; ifPrompt is passed through unchanged.
    ''' </summary>
    Public Sub DoSaveChange(Optional ByVal ifPrompt As Boolean = True)
        '执行单位修改动作
        Dim schoolCopy As SchoolInfo = Linq.JObject.FromObject(_OrginalSchoolInfo).DeepClone.ToObject(Of SchoolInfo)

        RaiseEvent SaveSchoolInfo(SchoolID, schoolCopy, _Unit_Changed, ifPrompt)
        ' Reset after the event returns. _Unit_Changed keeps its entries until ClearInfomation.
        _isChanged = False
    End Sub

    Private Sub btnAddPlayerAllLover_Click(sender As Object, e As EventArgs) Handles btnAddPlayerAllLover.Click
        If MsgBox("确定吗？所有道侣都会加入宗门且变为外门弟子（之前在宗门的则身份不变）！", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "鬼谷八荒存档修改器") = MsgBoxResult.Yes Then
            ' Reads the player's relationship record at allUnit.<player id>.x in the DataUnit save
            ' object and converts a deep clone into RelationShip.
            Dim RS_Prop As Object = DataOperator.getProperty(_GBInfo.JObjects(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.x", _GBInfo._Player_Identity))
            Dim RS As RelationShip = CType(RS_Prop, Linq.JObject).DeepClone.ToObject(Of RelationShip)
            For Each item_Lover As String In RS.Lover
                If Not String.IsNullOrEmpty(item_Lover) Then
                    If Not _OrginalSchoolInfo.CheckIfExist(item_Lover) Then '如果角色不在宗门
                        If _GBInfo.GlobalUnitList.Keys.Contains(item_Lover) Then '角色在天道
                            ' Department is the default-department position plus 招贤堂: index 1
                            ' gives 招贤堂 + 1.
                            _OrginalSchoolInfo.AddUnit(item_Lover, Roles.弟子, cbDefaultDepartment.SelectedIndex + Departments.招贤堂)
                            If _Unit_Changed.Keys.Contains(item_Lover) Then
                                _Unit_Changed(item_Lover) = 1
                            Else
                                _Unit_Changed.Add(item_Lover, 1)
                            End If
                        End If
                    End If
                End If
            Next
            ShowUnits()
            ' Set whenever the user confirms, even if no lover was added.
            _isChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Remembers the first selected row for ShowUnits to restore. With nothing selected,
    ''' SelectedIndex gives -1 here. The delete button is usable only while a row is selected.
    ''' </summary>
    Private Sub olvSchoolUnitList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles olvSchoolUnitList.SelectedIndexChanged
        If olvSchoolUnitList.SelectedObjects.Count > 0 Then
            _LastIndex = olvSchoolUnitList.SelectedIndices(0)
            btnTestDeleteElder.Enabled = True
        Else
            _LastIndex = olvSchoolUnitList.SelectedIndex
            btnTestDeleteElder.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh context menu on each right-click, so labels show the current occupants. The
    ''' add submenu holds direct add, school master, the big-elder posts, the elder departments, and
    ''' each disciple role by department. Every item ends in AddUnitToSchool with a role and post. A
    ''' remove item is added when a selection exists.
    ''' </summary>
    Private Sub PopupDynamicMenu(ByVal Location As Point)
        Dim cms As New ContextMenuStrip
        Dim tsmi1 As New ToolStripMenuItem With {.Text = "添加"}
        tsmi1.DropDownItems.Add(New ToolStripMenuItem("直接添加", Nothing, Sub(s, e)
                                                                          If MessageBox.Show("直接添加将默认为【招贤堂】【外门弟子】,是否确定?", "创世", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then AddUnitToSchool(Roles.弟子, Departments.招贤堂)
                                                                      End Sub))
        tsmi1.DropDownItems.Add(New ToolStripSeparator)
        ' Shows the current master's name when the slot is filled, so the user sees what will be
        ' replaced.
        Dim SchoolMainText As String = IIf(String.IsNullOrEmpty(_OrginalSchoolInfo.NpcSchoolMain), "宗主", String.Format("替换宗主【{0}】", _OrginalSchoolInfo.GetUnitNameByRoleAndPost(_GBInfo, Roles.宗主, 1)))
        tsmi1.DropDownItems.Add(New ToolStripMenuItem(SchoolMainText, Nothing, Sub(s, e)
                                                                              AddUnitToSchool(Roles.宗主, 1)
                                                                          End Sub))
        tsmi1.DropDownItems.Add(New ToolStripSeparator)
        Dim tsmi1_1 As New ToolStripMenuItem With {.Text = "大长老"}
        Dim textlist As List(Of String) = ProcessBigElderMenuText()
        For index As Integer = Departments.大长老一 To Departments.大长老二
            ' A copy made per iteration, so each menu lambda keeps its own post value instead of
            ' sharing the loop variable.
            Dim post As Integer = index
            ' The label list is built in post order, so post minus 大长老一 is its position.
            tsmi1_1.DropDownItems.Add(New ToolStripMenuItem(textlist(index - Departments.大长老一), Nothing, Sub(s, e) AddUnitToSchool(Roles.大长老, post)))
        Next
        tsmi1.DropDownItems.Add(tsmi1_1)

        tsmi1.DropDownItems.Add(New ToolStripSeparator)
        Dim tsmi1_2 As New ToolStripMenuItem With {.Text = "长老"}
        Dim textlistE As List(Of String) = ProcessElderMenuText()
        For index As Integer = Departments.招贤堂 To Departments.修筑堂
            Dim post As Integer = index
            ' Same layout as above: post minus 招贤堂 is the position in textlistE.
            tsmi1_2.DropDownItems.Add(New ToolStripMenuItem(textlistE(index - Departments.招贤堂), Nothing, Sub(s, e) AddUnitToSchool(Roles.长老, post)))
        Next
        tsmi1.DropDownItems.Add(tsmi1_2)

        tsmi1.DropDownItems.Add(New ToolStripSeparator)
        ' One submenu per disciple role, each listing every department from 招贤堂 to 修筑堂 as the
        ' post.
        For Each item As Integer In New List(Of Integer) From {Roles.内门弟子, Roles.核心弟子, Roles.弟子}
            Dim tsmi1_2_E_item As New ToolStripMenuItem With {.Text = System.Enum.GetName(GetType(Roles), item)}
            For item2 As Integer = Departments.招贤堂 To Departments.修筑堂
                Dim post As Integer = item2
                tsmi1_2_E_item.DropDownItems.Add(New ToolStripMenuItem(System.Enum.GetName(GetType(Departments), item2), Nothing, Sub(s, e) AddUnitToSchool(item, post)))
            Next
            tsmi1.DropDownItems.Add(tsmi1_2_E_item)
        Next

        cms.Items.Add(tsmi1)
        Dim i As Integer = SelectedItems()
        If i >= 1 Then
            Dim MSg As String = String.Empty
            ' A single selected placeholder row has no UUID, so no remove item appears for it.
            If i = 1 Then
                If Not String.IsNullOrEmpty(CType(olvSchoolUnitList.SelectedObject, VisualSchoolInfo).UUID) Then
                    MSg = String.Format("移除【{0}】", CType(olvSchoolUnitList.SelectedObject, VisualSchoolInfo).DisplayName)
                End If
            ElseIf i > 1 Then
                MSg = String.Format("移除已选定的【{0}】个宗门成员", i)
            End If
            If Not String.IsNullOrEmpty(MSg) Then cms.Items.Add(New ToolStripMenuItem(MSg, Nothing, Sub(s, e)
                                                                                                       For Each item As VisualSchoolInfo In olvSchoolUnitList.SelectedObjects
                                                                                                           ' Placeholder rows in a multi-selection are skipped,
                                                                                                           ' and only real members are removed and recorded
                                                                                                           ' with 0.
                                                                                                           If String.IsNullOrEmpty(item.UUID) Then Continue For
                                                                                                           _OrginalSchoolInfo.RemoveUnit(item.UUID)
                                                                                                           If _Unit_Changed.Keys.Contains(item.UUID) Then
                                                                                                               _Unit_Changed(item.UUID) = 0
                                                                                                           Else
                                                                                                               _Unit_Changed.Add(item.UUID, 0)
                                                                                                           End If
                                                                                                       Next
                                                                                                       isChanged = True
                                                                                                       ShowUnits()
                                                                                                   End Sub))

        End If
        cms.Show(olvSchoolUnitList, Location)
    End Sub

    ''' <summary>
    ''' Gives 1 when SelectedIndex holds a row. When SelectedIndex is -1, gives the selected-object
    ''' count if it is above 1, and 0 otherwise.
    ''' </summary>
    Private Function SelectedItems() As Integer
        If olvSchoolUnitList.SelectedIndex = -1 Then
            If olvSchoolUnitList.SelectedObjects.Count > 1 Then
                Return olvSchoolUnitList.SelectedObjects.Count
            Else
                Return 0
            End If
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' One label per elder department, in post order from 招贤堂 to 修筑堂. An empty post shows the
    ''' department name. An occupied post shows the department followed by "，替换【name】".
    ''' </summary>
    Private Function ProcessElderMenuText() As List(Of String)
        Dim res As List(Of String) = New List(Of String)
        For i As Integer = Departments.招贤堂 To Departments.修筑堂
            res.Add(_OrginalSchoolInfo.GetUnitNameByRoleAndPost(_GBInfo, Roles.长老, i))
            If String.IsNullOrEmpty(res(i - Departments.招贤堂)) Then
                res(i - Departments.招贤堂) = System.Enum.GetName(GetType(Departments), i)
            Else
                res(i - Departments.招贤堂) = String.Format("{0}，替换【{1}】", System.Enum.GetName(GetType(Departments), i), res(i - Departments.招贤堂))
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' The same labelling for the big-elder posts 大长老一 to 大长老二.
    ''' </summary>
    Private Function ProcessBigElderMenuText() As List(Of String)
        Dim res As List(Of String) = New List(Of String)
        For i As Integer = Departments.大长老一 To Departments.大长老二
            res.Add(_OrginalSchoolInfo.GetUnitNameByRoleAndPost(_GBInfo, Roles.大长老, i))
            If String.IsNullOrEmpty(res(i - Departments.大长老一)) Then
                res(i - Departments.大长老一) = System.Enum.GetName(GetType(Departments), i)
            Else
                res(i - Departments.大长老一) = String.Format("{0}，替换【{1}】", System.Enum.GetName(GetType(Departments), i), res(i - Departments.大长老一))
            End If
        Next
        Return res
    End Function

    Private Sub AddUnitToSchool(Optional ByVal Role As Integer = -1, Optional ByVal Post As Integer = -1)
        ' Called without "无", so every negative result means the dialog was cancelled.
        Dim UnitIndex As Integer = AddOrReplaceUnit()
        If UnitIndex < 0 Then
            MsgBox("人员添加已取消.", MsgBoxStyle.Information, "创世")
        Else
            ' The picker position maps to a UUID through GlobalUnitUUIDIndex, which relies on it
            ' sharing GlobalUnitList's order.
            Dim UUID As String = _GBInfo.GlobalUnitUUIDIndex(UnitIndex)
            If _Unit_Changed.Keys.Contains(UUID) Then
                _Unit_Changed(UUID) = 1
            Else
                _Unit_Changed.Add(UUID, 1)
            End If
            '向_OrginalSchoolInfo添加宗门单位
            _OrginalSchoolInfo.AddUnit(UUID, Role, Post)
            ShowUnits()
            _isChanged = True
        End If
    End Sub

    Private Sub olvSchoolUnitList_MouseUp(sender As Object, e As MouseEventArgs) Handles olvSchoolUnitList.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The mouse location is relative to the list, which is the control the menu is shown
            ' against.
            PopupDynamicMenu(e.Location)
        End If
    End Sub


    Private Sub olvSchoolUnitList_FormatRow(sender As Object, e As FormatRowEventArgs) Handles olvSchoolUnitList.FormatRow
        Dim s_v As VisualSchoolInfo = e.Model
        ' Lover rows are painted pink; other rows keep the default colour.
        If s_v.IsLover Then
            e.Item.BackColor = Color.Pink
        End If
    End Sub

    ''' <summary>
    ''' Shared by all base text boxes; edits count only after loading has finished.
    ''' </summary>
    Private Sub tb_TextChanged(sender As Object, e As EventArgs)
        If Not _IsInit Then
            _isChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the gbResource combos, with the same loading guard.
    ''' </summary>
    Private Sub cb_SelChanged(sender As Object, e As EventArgs)
        If Not _IsInit Then
            _isChanged = True
        End If
    End Sub

    Private Sub olvSchoolUnitList_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles olvSchoolUnitList.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then '如果是左键双击,则跳转至修改相关内容
            ' Hit-tests the row under the cursor; a click on empty space does nothing.
            Dim HitItem As ListViewItem = olvSchoolUnitList.GetItemAt(e.X, e.Y)
            If HitItem Is Nothing Then Exit Sub
            ' ListView item position is mapped to the bound model. ElementAtOrDefault yields
            ' Nothing past the end instead of throwing.
            Dim ChosenItem As Object = olvSchoolUnitList.Objects.Cast(Of Object).ElementAtOrDefault(HitItem.Index)
            If ChosenItem IsNot Nothing Then
                ' Placeholder rows send an empty UUID.
                RaiseEvent OnUnitEditCallFromSchoolUnitList(CType(ChosenItem, VisualSchoolInfo).UUID)
            End If
        End If
    End Sub


End Class
