' A user control that edits one skill record, which is kept as a flat integer list. SetSkill loads
' either a JSON deep copy of an existing SkillDetail or a blank create-book record, and
' InitSkillDataDisplay spreads the list over the type, name, grade, attribute and experience
' boxes. Edits in those boxes call EnsureModify, which rebuilds ModifiedSkillData from the boxes.
' The accept button marks the record saved and raises OnSkillModified, and GetEditSkillInfo
' returns the rebuilt list inside a deep-copied SkillDetail. _IsInit, _IsLoading and
' _ProperLoading let the handlers skip work while the control fills its own lists.
Imports EnumaElish.Libs.SkillHelper
Imports Newtonsoft.Json.Linq

Public Class SkillInfo
    Private Property SkillData As New List(Of Integer)
    Private Property SkillDetailInfo As New SkillDetail
    ''' <summary>
    ''' Holds an empty string when no UUID is given, and that hides the accept button and the UUID
    ''' in the group title.
    ''' </summary>
    Private Property SkillUUID As String
    Private Property GInfo As SysInfo
    ''' <summary>
    ''' True only while Load attaches handlers, so the handlers return without acting during that
    ''' time.
    ''' </summary>
    Private _IsInit As Boolean = False
    ''' <summary>
    ''' Set while the name list or the attribute lists are refilled, which stops the generic
    ''' handlers from resetting experience boxes or rebuilding the record. Loading code waits in
    ''' DoEvents loops until it clears.
    ''' </summary>
    Private _ProperLoading As Boolean = False
    ''' <summary>
    ''' Set during SetSkill and ClearContents so that filling boxes from stored data does not count
    ''' as an edit.
    ''' </summary>
    Private _IsLoading As Boolean = False
    ''' <summary>
    ''' Chooses the first three values that EnsureModify writes: {2, 0, 1} for a new book, or the
    ''' loaded record's own first three values.
    ''' </summary>
    Private _IfCreateBook As Boolean = False
    Private _On_Perfecting As Boolean = False

    ''' <summary>
    ''' Layout: three header values, then type (1-based), skill id and grade (1-based), then
    ''' attribute ids, a -1 separator, and one experience value per attribute in the same order.
    ''' </summary>
    Private Property ModifiedSkillData As New List(Of Integer)
    ''' <summary>
    ''' IfChanged is set by EnsureModify, IfSaved by SetSaved and IfFullExp mirrors cbFullExp;
    ''' SetSkill resets all three.
    ''' </summary>
    Public ReadOnly Property IfChanged As Boolean
    Public ReadOnly Property IfSaved As Boolean
    Public ReadOnly Property IfFullExp As Boolean

    Public Property AccModiButtonVisible As Boolean
        Get
            Return btnAcceptModify.Visible
        End Get
        Set(ByVal value As Boolean)
            btnAcceptModify.Visible = value
        End Set
    End Property

    Public Sub New(_Ginfo As SysInfo, Optional ifCreateBook As Boolean = False, Optional _SkillDetailInfo As SkillDetail = Nothing, Optional UUID As String = Nothing)
        ' Chains to the parameterless constructor so the designer controls exist before SetSkill
        ' touches them.
        Me.New
        SetSkill(_Ginfo, ifCreateBook, _SkillDetailInfo, UUID)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetSkill(_GInfo As SysInfo, Optional CreateBook As Boolean = False, Optional _SkillDetailInfo As SkillDetail = Nothing, Optional UUID As String = Nothing)
        SuspendLayout()

        _IfChanged = False
        _IfSaved = False
        _IfFullExp = False

        _IfCreateBook = CreateBook
        btnAcceptModify.Visible = Not CreateBook

        ' Must run before the assignments below, because it sets SkillUUID and SkillDetailInfo to
        ' Nothing. It also leaves _IsLoading False, which is why the flag is raised again on the
        ' next line.
        ClearContents()
        _IsLoading = True

        SkillUUID = IIf(String.IsNullOrEmpty(UUID), String.Empty, UUID)
        SkillDetailInfo = New SkillDetail
        GInfo = _GInfo

        If Not CreateBook Then
            ' The JSON round trip gives a separate copy, so edits here never reach the caller's
            ' object.
            SkillDetailInfo = JObject.FromObject(_SkillDetailInfo).DeepClone.ToObject(Of SkillDetail)
            InitSkillDataDisplay()
        Else
            ' A new book gets only the header {2, 0, 0} and no display step, so the boxes stay
            ' empty until the user picks values.
            SkillDetailInfo.SkillData.SoleID = SkillUUID
            SkillDetailInfo.SkillData.Values.Clear()
            SkillDetailInfo.SkillData.Values.AddRange({2, 0, 0})
        End If

        ' Re-enables the group and the control, because ClearContents disables both and
        ' InitSkillDataDisplay disables the group again.
        gbSkillInfo.Enabled = True
        Enabled = True
        _IsLoading = False
        ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Raised only by the accept button, and always with True.
    ''' </summary>
    Public Event OnSkillModified(ByVal Btn As Boolean)

    Public Function IsLoading() As Boolean
        Return _IsLoading
    End Function

    ''' <summary>
    ''' Looks only at direct children of gbSkillInfo whose exact type is ComboBox or TextBox. This
    ''' also empties the type and level lists, which InitList then refills.
    ''' </summary>
    Private Sub ClearProperAndExp()
        For Each ctrl As Control In gbSkillInfo.Controls
            If ctrl.GetType = GetType(ComboBox) Then
                CType(ctrl, ComboBox).Items.Clear()
            End If
            If ctrl.GetType = GetType(TextBox) Then
                ctrl.Text = Nothing
            End If
        Next
    End Sub

    Private Sub InitList()
        cbSkillType.Items.Clear()
        cbSkillType.Items.AddRange(DataOperator.GetSkillTypeNames())
        cbSkillLevel.Items.Clear()
        cbSkillLevel.Items.AddRange(DataOperator.GetSkillGradeList())
    End Sub

    Public Sub ClearContents()
        _IsLoading = True
        If SkillUUID <> "" Then SkillUUID = ""
        If SkillDetailInfo IsNot Nothing Then SkillDetailInfo = Nothing
        ClearProperAndExp()
        InitList()
        cbFullExp.Checked = False
        cbPefectProper.Checked = False

        gbSkillInfo.Text = "技能信息"
        gbSkillInfo.Enabled = False
        Enabled = False
        _IsLoading = False
    End Sub

    Private Sub InitSkillDataDisplay()
        ' Reading indexes 3 to 5 below needs at least six values; an empty record returns before
        ' any box is touched.
        If SkillDetailInfo Is Nothing OrElse SkillDetailInfo.SkillData.Values.Count <= 0 Then Return

        gbSkillInfo.Enabled = False

        ' In VB an empty string compares equal to Nothing, so the empty UUID set by SetSkill takes
        ' the Else branch.
        If Not SkillUUID = Nothing Then
            btnAcceptModify.Visible = True
            gbSkillInfo.Text = $"技能【{SkillUUID}】信息"
        Else
            btnAcceptModify.Visible = False
            gbSkillInfo.Text = "技能信息"
        End If

        Dim skilltype = SkillDetailInfo.SkillData.Values(3)
        Dim skillname = SkillDetailInfo.SkillData.Values(4)
        Dim skillgrade = SkillDetailInfo.SkillData.Values(5)
        InitSkillAndProperList(skilltype, skillname)
        ' The grade is stored 1-based, while the box index is 0-based; a grade of 3 selects index
        ' 2.
        cbSkillLevel.SelectedIndex = skillgrade - 1

        While _ProperLoading
            Application.DoEvents()
        End While

        ' With two attributes the list has 3+3+2+1+2 = 11 values, and (11-7)/2 = 2. The ids are at
        ' 6 and 7, the -1 is at 8, and the experience values are at 9 and 10.
        Dim properid_count = CInt((SkillDetailInfo.SkillData.Values.Count - 7) / 2)
        For i = 6 To SkillDetailInfo.SkillData.Values.Count - 1
            If (i >= 6) And (i < 6 + properid_count) Then
                Dim properid = SkillDetailInfo.SkillData.Values(i)
                ' An id that is not among the skill's attributes becomes 0. Unless 0 is itself a
                ' key, GetPropertyListIdx then returns -1+1 = 0, which selects 【无】.
                If Not CheckProperExists(SkillDetailInfo.SkillData.Values(i)) Then properid = 0
                ' Value index 6 maps to cbProper_1, 7 to cbProper_2, and so on.
                Dim ctrl As ComboBox = gbSkillInfo.Controls($"cbProper_{i - 5}")
                ctrl.SelectedIndex = GetPropertyListIdx(properid)
            End If
            If (i >= 7 + properid_count) And (i < 7 + properid_count * 2) Then
                ' With two attributes, value 9 goes to tbExpProper1 (9-6-2) and value 10 goes to
                ' tbExpProper2.
                CType(gbSkillInfo.Controls($"tbExpProper{i - 6 - properid_count}"), TextBox).Text = SkillDetailInfo.SkillData.Values(i)
            End If
        Next
    End Sub

    Private Sub SkillInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        _IsInit = True
        _IsLoading = False

        InitList()

        ' One handler is attached to every ComboBox in the group, at any depth, in addition to the
        ' named handlers below.
        For Each cb As ComboBox In GetAll(gbSkillInfo, GetType(ComboBox))
            AddHandler cb.SelectedIndexChanged, Sub()
                                                    ' No selection is ignored in every box.
                                                    If cb.SelectedIndex < 0 Then Return
                                                    If _IsInit = True Then Return
                                                    If _IsLoading = True Then Return
                                                    If _ProperLoading = True Then Return
                                                    If cb.Name.Contains("cbProper_") Then
                                                        If cbPefectProper.Checked Then
                                                            ' Choosing an attribute resets its paired experience
                                                            ' box to 600 when perfect is checked, and to 100
                                                            ' otherwise. That write fires TextChanged as well.
                                                            CType(gbSkillInfo.Controls($"tbExpProper{cb.Name.Replace("cbProper_", String.Empty)}"), TextBox).Text = 600
                                                        Else
                                                            CType(gbSkillInfo.Controls($"tbExpProper{cb.Name.Replace("cbProper_", String.Empty)}"), TextBox).Text = 100
                                                        End If
                                                    End If
                                                    EnsureModify()
                                                End Sub
        Next

        For Each tb As TextBox In GetAll(gbSkillInfo, GetType(TextBox))
            AddHandler tb.TextChanged, Sub()
                                           ' The colour is updated before the guards, so it also
                                           ' applies while data is being loaded.
                                           If tb.Text <> String.Empty AndAlso IsNumeric(tb.Text) Then
                                               tb.ForeColor = GetExpColor(CInt(tb.Text))
                                           End If
                                           If _IsInit = True Then Return
                                           If _IsLoading = True Then Return
                                           If _ProperLoading = True Then Return
                                           If (tb.Text <> String.Empty) AndAlso IsNumeric(tb.Text) Then
                                               EnsureModify()
                                           End If
                                       End Sub
        Next

        _IsInit = False
    End Sub

    ''' <summary>
    ''' Recurses depth-first and puts descendants before direct children. It keeps only controls
    ''' whose exact type matches, so subclasses are excluded.
    ''' </summary>
    Public Function GetAll(control As Control, type As Type) As IEnumerable(Of Control)
        Dim childControls = control.Controls.Cast(Of Control)
        Return childControls.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(childControls).Where(Function(c) c.GetType = type)
    End Function

    Private Sub cbSkillType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSkillType.SelectedIndexChanged
        If _IsInit Then Return
        If cbSkillType.SelectedIndex < 0 Then
            Return
        End If
        _ProperLoading = True
        cbSkillName.Items.Clear()
        ' Category keys are 1-based and the type box is 0-based. Clearing the names leaves the
        ' name box with no selection.
        cbSkillName.Items.AddRange(GetSkillNames(cbSkillType.SelectedIndex + 1))
        _ProperLoading = False
    End Sub

    Private Function CheckProperExists(properid As Integer) As Boolean
        ' Reads the current type and name selections, so both must already be set to the stored
        ' skill.
        Dim skillid = GetSkillID(cbSkillType.SelectedIndex + 1, cbSkillName.SelectedIndex)
        Return GInfo.IDSkillProperInfo(skillid).ContainsKey(properid)
    End Function

    Private Function GetSkillNames(cata As Integer) As String()
        Dim res As IList(Of String) = New List(Of String)
        ' Names keep the order of the category's id list, so a name box index equals the position
        ' used by GetSkillID and GetSkillIndex.
        For Each scata In GInfo.IDSkillCataInfoOBS(cata)
            res.Add(GInfo.IDSkillNameInfo(scata))
        Next
        Return res.ToArray
    End Function

    Private Function GetPropertyIdxID(idx As Integer) As Integer
        Dim skillid = GetSkillID(cbSkillType.SelectedIndex + 1, cbSkillName.SelectedIndex)
        Dim idlist = GInfo.IDSkillProperInfo(skillid).Keys.ToArray()
        ' idx counts from 1 because index 0 of each attribute box is 【无】. This relies on Keys
        ' having the same order as the Values shown in the box.
        Return idlist(idx - 1)
    End Function

    Private Function GetPropertyListIdx(id As Integer) As Integer
        Dim skillid = GetSkillID(cbSkillType.SelectedIndex + 1, cbSkillName.SelectedIndex)
        ' This is the inverse of GetPropertyIdxID: position 0 among the keys gives box index 1.
        Return Array.IndexOf(GInfo.IDSkillProperInfo(skillid).Keys.ToArray(), id) + 1
    End Function

    Private Function GetSkillProperNames(id As Integer) As String()
        Return GInfo.IDSkillProperInfo(id).Values.ToArray
    End Function

    Private Function GetSkillID(cata As Integer, idx As Integer) As Integer
        Return GInfo.IDSkillCataInfoOBS(cata).Item(idx)
    End Function

    Private Function GetSkillIndex(cata As Integer, skillID As Integer) As Integer
        ' Returns -1 when the id is not in the category, which leaves the name box with no
        ' selection.
        Return GInfo.IDSkillCataInfoOBS(cata).IndexOf(skillID)
    End Function

    Private Sub InitSkillAndProperList(skilltype As Integer, skillname As Integer)
        ' Setting the type index fires cbSkillType_SelectedIndexChanged, which refills the names
        ' before the name index is set.
        cbSkillType.SelectedIndex = skilltype - 1
        While _ProperLoading
            Application.DoEvents()
        End While
        cbSkillName.SelectedIndex = GetSkillIndex(skilltype, skillname)
    End Sub

    Private Sub cbSkillName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSkillName.SelectedIndexChanged
        If _IsInit Then Return
        If cbSkillName.SelectedIndex < 0 Then
            Return
        End If
        ' The flag keeps the generic handler from resetting experience values and rebuilding the
        ' record while each attribute box is refilled and set to 【无】.
        _ProperLoading = True
        For Each ctrl As Control In gbSkillInfo.Controls
            If ctrl.Name.Contains("cbProper_") Then
                CType(ctrl, ComboBox).Items.Clear()
                CType(ctrl, ComboBox).Items.Add("【无】")
                CType(ctrl, ComboBox).Items.AddRange(GetSkillProperNames(GetSkillID(cbSkillType.SelectedIndex + 1, cbSkillName.SelectedIndex)))
                CType(ctrl, ComboBox).SelectedIndex = 0
                CType(ctrl, ComboBox).DropDownWidth = modMain.DropDownWidth(CType(ctrl, ComboBox))
            End If
        Next
        _ProperLoading = False
    End Sub

    Public Sub SetSaved()
        _IfSaved = True
    End Sub

    Private Sub btnAcceptModify_Click(sender As Object, e As EventArgs) Handles btnAcceptModify.Click
        ' Does nothing once the record is saved or before any edit has set IfChanged; only
        ' SetSkill clears those flags.
        If Not _IfSaved Then
            If _IfChanged Then
                EnsureModify()
                SetSaved()
                RaiseEvent OnSkillModified(True)
            End If
        End If
    End Sub

    Private Sub EnsureModify()
        ' Without both selections no skill id can be looked up, so ModifiedSkillData keeps its
        ' previous contents.
        If cbSkillType.SelectedIndex < 0 Then Return
        If cbSkillName.SelectedIndex < 0 Then Return

        With ModifiedSkillData
            .Clear()
            If _IfCreateBook Then
                .AddRange({2, 0, 1})
            Else
                .AddRange({SkillDetailInfo.SkillData.Values(0), SkillDetailInfo.SkillData.Values(1),
                                     SkillDetailInfo.SkillData.Values(2)})
            End If
            .Add(cbSkillType.SelectedIndex + 1)
            .Add(GetSkillID(cbSkillType.SelectedIndex + 1, cbSkillName.SelectedIndex))
            ' A grade box with no selection is written as grade 1.
            .Add(IIf(cbSkillLevel.SelectedIndex >= 0, cbSkillLevel.SelectedIndex + 1, 1))

            Dim properCount As Integer = 0
            Dim usefulProperIdx As IList(Of Integer) = New List(Of Integer)
            For i As Integer = 1 To 11
                With CType(gbSkillInfo.Controls($"cbProper_{i}"), ComboBox)
                    If .SelectedIndex <> 0 Then
                        properCount += 1
                        usefulProperIdx.Add(i)
                        ModifiedSkillData.Add(GetPropertyIdxID(.SelectedIndex))
                    End If
                End With
            Next
            ' This separator lets readers find the attribute count as (Count-7)/2.
            ModifiedSkillData.Add(-1)

            ' Experience values follow the order of the chosen boxes. Text that does not parse
            ' becomes 100, and perfect forces 600.
            For Each i In usefulProperIdx
                Dim exp As Integer
                If Not Integer.TryParse(CType(gbSkillInfo.Controls($"tbExpProper{i}"), TextBox).Text, exp) Then
                    exp = 100
                End If

                exp = IIf(cbPefectProper.Checked, 600, exp)
                .Add(exp)
            Next
        End With

        ' The three header values and three selection values already make six entries, so reaching
        ' this point always sets IfChanged.
        If ModifiedSkillData.Count > 5 Then
            _IfChanged = True
        End If
    End Sub

    ''' <summary>
    ''' 技能记录是否已建立：类型与功法均已选择，EnsureModify已按选择生成记录
    ''' </summary>
    Public Function SkillUsing() As Boolean
        Return cbSkillType.SelectedIndex >= 0 AndAlso cbSkillName.SelectedIndex >= 0 AndAlso ModifiedSkillData.Count > 0
    End Function

    ''' <summary>
    ''' 技能必需的项目是否已全部设置：类型、功法、境界均已选择，且至少一个词条有整数参悟值
    ''' </summary>
    Public Function ValidateFinal() As Boolean
        If cbSkillType.SelectedIndex < 0 Then Return False
        If cbSkillName.SelectedIndex < 0 Then Return False
        ' EnsureModify stores grade 1 when none is chosen, so the box itself is checked.
        If cbSkillLevel.SelectedIndex < 0 Then Return False
        ' The record needs at least one attribute (box index above 0, 【无】 is skipped) and its
        ' value; a value that is not an integer would be stored as 100.
        For i As Integer = 1 To 11
            If CType(gbSkillInfo.Controls($"cbProper_{i}"), ComboBox).SelectedIndex > 0 AndAlso
                Integer.TryParse(CType(gbSkillInfo.Controls($"tbExpProper{i}"), TextBox).Text, Nothing) Then Return True
        Next
        Return False
    End Function

    Public Function GetEditSkillUUID() As String
        Return SkillUUID
    End Function

    Public Sub FixNumrequiredSkill(ByRef sd As SkillDetail)
        ' Index 4 holds the skill id. Two skill ids get an extra named entry when a given
        ' attribute id appears among their attribute ids.
        Select Case sd.SkillData.Values(4)
            Case 85001
                ' The attribute ids occupy indexes 6 to 6+count-1, the same range that
                ' InitSkillDataDisplay reads.
                Dim properid_count = CInt((sd.SkillData.Values.Count - 7) / 2)
                Dim isThatLimit As Boolean = False
                For i As Integer = 6 To 6 + properid_count - 1
                    If sd.SkillData.Values(i) = 10 Then
                        isThatLimit = True
                        Exit For
                    End If
                Next
                If isThatLimit Then InsertSpecialInfo(sd, "ForgetEffect8500109", "10")
            Case 82001
                Dim properid_count = CInt((sd.SkillData.Values.Count - 7) / 2)
                Dim isThatLimit As Boolean = False
                For i As Integer = 6 To 6 + properid_count - 1
                    If sd.SkillData.Values(i) = 23 Then
                        isThatLimit = True
                        Exit For
                    End If
                Next
                If isThatLimit Then InsertSpecialInfo(sd, "KillNpcEffect8200122", "14")
        End Select
    End Sub

    Private Sub InsertSpecialInfo(ByRef sd As SkillDetail, infoname As String, infovalue As String)
        Dim oDict As Dictionary(Of String, Dictionary(Of String, String)) = New Dictionary(Of String, Dictionary(Of String, String))
        ' Existing entries are kept by reading AllObject as nested string dictionaries. When
        ' AllObject is Nothing, the code starts from an empty dictionary.
        If sd.ObjData.AllObject IsNot Nothing Then
            oDict = sd.ObjData.AllObject.ToObject(Of Dictionary(Of String, Dictionary(Of String, String)))
        End If
        If Not oDict.ContainsKey("") Then oDict.Add("", New Dictionary(Of String, String))
        ' An entry with the same name is overwritten rather than duplicated. The whole dictionary
        ' is then written back as a new JObject.
        If oDict("").ContainsKey(infoname) Then
            oDict("")(infoname) = infovalue
        Else
            oDict("").Add(infoname, infovalue)
        End If
        sd.ObjData.AllObject = JObject.FromObject(oDict)

        Console.WriteLine("")
    End Sub

    ''' <summary>
    ''' The values returned are whatever EnsureModify last built, so at least one edit must have run
    ''' before the returned record reflects the boxes.
    ''' </summary>
    Public Function GetEditSkillInfo() As SkillDetail
        SkillDetailInfo.SkillData.SoleID = SkillUUID
        ' SkillDetailInfo takes a copy of ModifiedSkillData, which EnsureModify clears and rebuilds
        ' from its first three values on the next edit. The returned record is a deep copy, and
        ' the special entries are added only to it.
        SkillDetailInfo.SkillData.Values = New List(Of Integer)(ModifiedSkillData)
        GetEditSkillInfo = JObject.FromObject(SkillDetailInfo).DeepClone.ToObject(Of SkillDetail)
        ' The special entries are added to the returned copy through the function's return
        ' variable, which is passed ByRef.
        FixNumrequiredSkill(GetEditSkillInfo)
    End Function

    Private Sub cbFullExp_CheckedChanged(sender As Object, e As EventArgs) Handles cbFullExp.CheckedChanged
        ' IfFullExp only mirrors the checkbox; nothing else in this control reads it.
        _IfFullExp = cbFullExp.Checked
    End Sub

    Private Sub cbPefectProper_CheckedChanged(sender As CheckBox, e As EventArgs) Handles cbPefectProper.CheckedChanged
        ' Guards against re-entry while the experience boxes are being rewritten.
        If _On_Perfecting Then Return
        _On_Perfecting = sender.Checked
        Dim CTRLList As New List(Of String)
        ' Only attributes with a real selection (index above 0) get their experience box set to
        ' 600 or 100. Each write fires TextChanged and can rebuild the record.
        For Each ctrl In GetAll(gbSkillInfo, GetType(ComboBox))
            If ctrl.Name.Contains("cbProper_") Then
                If CType(ctrl, ComboBox).SelectedIndex > 0 Then
                    CTRLList.Add($"tbExpProper{ctrl.Name.Replace("cbProper_", String.Empty)}")
                End If
            End If
        Next
        If cbPefectProper.Checked Then
            For Each exp In CTRLList
                gbSkillInfo.Controls(exp).Text = 600
            Next
        Else
            For Each exp In CTRLList
                gbSkillInfo.Controls(exp).Text = 100
            Next
        End If
        If _On_Perfecting Then _On_Perfecting = False
    End Sub

    Private Function GetExpColor(exp As Integer) As Color
        ' Colour bands are in steps of 100: 250 gives Blue and 600 gives Red. Values of 100 or
        ' less, including negatives, give DarkGray.
        Select Case exp
            Case 101 To 200
                Return Color.LimeGreen
            Case 201 To 300
                Return Color.Blue
            Case 301 To 400
                Return Color.Violet
            Case 401 To 500
                Return Color.Orange
            Case Is >= 501
                Return Color.Red
            Case Else
                Return Color.DarkGray
        End Select
    End Function
End Class
