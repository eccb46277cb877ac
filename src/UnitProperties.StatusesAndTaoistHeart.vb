' Edits a unit's statuses, taoist titles, taoist heart and unit type, keeping backing lists in
' step with the controls that show them. _StatusInfo is shared by the status removal button and
' ChangeTaoistHeart, and each of them ends by calling RenewStatusListView so the list view is
' rebuilt from it. _TaoistTitles and _TaoistTitleEquiped work the same way with
' RefreshTaoistTitleList, and list positions are mapped to these lists and to _GBInfo dictionaries
' by index, so their orders must agree. The owner-drawn dropdowns show a word-wrapped description
' tooltip for the entry under the mouse.
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports EnumaElish.Libs.Common

Partial Public Class UnitProperties
    Inherits UserControl

#Region "委托/事件"
    Public Delegate Sub OnNameChangesEventHandler(ByVal UUID As String, ByVal NameChanged As String)
    Public Delegate Sub OnTargetUnitEditedEventHandler(ByVal UUID As String)
    Public Delegate Sub OnUnitEditCallFromRelationShipEventHandler(ByVal UUID As String)
#End Region

#Region "控件"
#End Region


#Region "属性声明"
    '是否为天骄

    Private PlayerInfo As ModifiedData

    ''' <summary>
    ''' Built new in ChangeTaoistHeart when ifChangeTalent is True; otherwise it is updated in place
    ''' with SetTaoistHeart, so it must already exist before a plain combo-box change.
    ''' </summary>
    Private _TaoistHeartInfo As TaoistHeartInfo

#End Region

#Region "处理方法"

#Region "Luck"


#Region "先天气运"
    ''' <summary>
    ''' 清除所选的后天气运
    ''' </summary>
    Private Sub btnRemoveSelAddLucks_Click(sender As Object, e As EventArgs) Handles btnRemoveSelAddLucks.Click
        ' Static keeps its value across clicks on this control instance, so the revive prompt
        ' appears at most once while ifCheck stays True.
        Static ifCheck As Boolean = False
        If lvAddLucks.SelectedItems.Count > 0 Then
            Dim RemoveIdx As New List(Of Integer)

            If _StatusInfo.Count > 0 Then

                ' Selected list view positions are used directly as positions in
                ' _StatusInfo.Items, so the list view must hold the items in the same order.
                For Each i As Integer In lvAddLucks.SelectedIndices
                    Dim AddLuck As Integer = _StatusInfo.Items(i).ID
                    If GameSaveOperator.ReviveStatusList.Contains(AddLuck) Then
                        '检查是否已提示过救助，如未提示过，在此出现提示信息，并自动提示过；
                        '并根据选项设置是否包括在移除气运范围内
                        If ifRevive = False AndAlso ifCheck = False Then
                            ' Answering Yes sets ifRevive, which lets revive statuses be removed
                            ' on this click and later ones; No leaves ifRevive False, so those
                            ' statuses are skipped from then on.
                            If MsgBox(String.Format("检测到正在试图移除重伤/一丝元魂，是否对角色进行救治？{0}如选否，则不会移除该类后天气运。{1}(此提示只会出现一次)", Environment.NewLine, Environment.NewLine), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "创世") = MsgBoxResult.Yes Then
                                ifRevive = True
                            End If
                            ifCheck = True
                        End If

                        If ifRevive = False Then
                            Continue For
                        End If
                    End If
                    RemoveIdx.Add(i)

                Next

            End If

            ' Removing from the back keeps earlier indices valid: with 1 and 3 selected, removing
            ' 1 first would shift the old item 3 to position 2.
            RemoveIdx.Reverse()
            If RemoveIdx.Count > 0 Then
                For Each idx As Integer In RemoveIdx
                    _StatusInfo.RemoveAt(idx)
                Next
            End If
            RenewStatusListView()
        End If
    End Sub
#End Region

#Region "后天气运"
    Private Sub cbAddLucks_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cbAddLucks.DrawItem
        ' Remembers the last highlighted row so the tooltip is shown again only when the highlight
        ' moves to a different entry.
        Static hIdx As Integer = -1
        If e.Index < 0 Then Return

        e.DrawBackground()
        Dim t As ComboBox = DirectCast(sender, ComboBox)
        Using bh As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(t.Items(e.Index).ToString, e.Font, bh, e.Bounds)
        End Using

        Dim pControl As IntPtr = WindowFromPoint(MousePosition)
        ' Asks the window under the mouse for its current selection, which is the highlighted
        ' dropdown row; e.Index is only the row being painted.
        Dim iIdx As Integer = SendMessage(pControl, LB_GETCURSEL, 0, 0)

        If iIdx > -1 Then
            If hIdx <> iIdx Then
                hIdx = iIdx
                ' The highlighted position indexes the values of IDStatusDesc in dictionary order,
                ' so the combo items must follow that same order.
                TT.Show(WordWrap(_GBInfo.IDStatusDesc.Values.ToList()(iIdx), 40), t, e.Bounds.Right, e.Bounds.Bottom)
            End If
        End If

        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' One handler hides the tooltip for both owner-drawn dropdowns.
    ''' </summary>
    Private Sub cbAddLucks_DropDownClosed(sender As Object, e As EventArgs) Handles cbAddLucks.DropDownClosed, cbExtendedAddLuck.DropDownClosed
        TT.Hide(sender)
    End Sub

    Private Sub cbExtendedAddLuck_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cbExtendedAddLuck.DrawItem
        Static hIdx As Integer = -1
        If e.Index < 0 Then Return

        e.DrawBackground()
        Dim t As ComboBox = DirectCast(sender, ComboBox)
        Using bh As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(t.Items(e.Index).ToString, e.Font, bh, e.Bounds)
        End Using

        Dim pControl As IntPtr = WindowFromPoint(MousePosition)
        Dim iIdx As Integer = SendMessage(pControl, LB_GETCURSEL, 0, 0)

        If iIdx > -1 Then
            If hIdx <> iIdx Then
                hIdx = iIdx
                ' The position is first mapped to the IDAddLuckList key, and that key then selects
                ' the description.
                Dim t1 As Integer = _GBInfo.IDAddLuckList.Keys(iIdx)
                TT.Show(WordWrap(_GBInfo.IDAddLuckDescList(t1), 40), t, e.Bounds.Right, e.Bounds.Bottom)
            End If
        End If

        e.DrawFocusRectangle()
    End Sub

#End Region

#End Region

#Region "道魂"

    Private Sub btnRemoveTaoistTitle_Click(sender As Object, e As EventArgs) Handles btnRemoveTaoistTitle.Click
        If lbTaoistTitle.SelectedIndex >= 0 Then
            _TaoistTitles.RemoveAt(lbTaoistTitle.SelectedIndex)
            ' If the removed title was the equipped one, the first remaining title is equipped
            ' instead, or -1 when none are left.
            If _TaoistTitles.Contains(_TaoistTitleEquiped) = False Then
                If _TaoistTitles.Count > 0 Then
                    _TaoistTitleEquiped = _TaoistTitles(0)
                Else
                    _TaoistTitleEquiped = -1
                End If
            End If
            RefreshTaoistTitleList()
        End If
    End Sub

    Private Sub btnAddTaoistTitle_Click(sender As Object, e As EventArgs) Handles btnAddTaoistTitle.Click
        If cbTaoistTitle.SelectedIndex < 0 Then
            Return
        Else
            ' Combo positions map to IDTaoistTitleInfo keys in dictionary order; a title already
            ' in the list is ignored.
            Dim reqKey As Integer = _GBInfo.IDTaoistTitleInfo.Keys.ToList()(cbTaoistTitle.SelectedIndex)
            If _TaoistTitles.Contains(reqKey) = False Then
                _TaoistTitles.Add(reqKey)
                RefreshTaoistTitleList()
            End If
        End If
    End Sub

    Private Sub RefreshTaoistTitleList()
        Dim template As String = "★【{0}】"
        lbTaoistTitle.Items.Clear()
        For Each i As Integer In _TaoistTitles
            Dim curTitle As String = _GBInfo.IDTaoistTitleInfo(i)
            ' The equipped title is wrapped in the star template, giving "★【name】"; the others
            ' show the bare name.
            lbTaoistTitle.Items.Add(IIf(i = _TaoistTitleEquiped, String.Format(template, curTitle), curTitle))
        Next
    End Sub

    Private Sub lbTaoistTitle_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lbTaoistTitle.MouseDoubleClick
        If lbTaoistTitle.Items.Count > 0 Then
            If lbTaoistTitle.SelectedIndex >= 0 Then
                ' List box rows are built in _TaoistTitles order, so the selected row index picks
                ' the matching title ID.
                _TaoistTitleEquiped = _TaoistTitles(lbTaoistTitle.SelectedIndex)
                RefreshTaoistTitleList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the heart and grade from the combo boxes, or from IDIdx and GradeIdx when
    ''' ifChangeTalent is True, then stores the heart and replaces its statuses in _StatusInfo.
    ''' </summary>
    Private Sub ChangeTaoistHeart(Optional ifChangeTalent As Boolean = False, Optional IDIdx As Integer = -1, Optional GradeIdx As Integer = -1)
        '抛出序ID
        Dim heartIdx As Integer = IIf(ifChangeTalent, IDIdx, cbTaoistHeart.SelectedIndex)
        Dim heartID As Integer = _GBInfo.IDTaoistHeartInfo.Keys.ToList()(heartIdx)
        Dim heartGradeIdx As Integer = IIf(ifChangeTalent, GradeIdx, cbTaoistHeartGrade.SelectedIndex)

        ' The grade index selects the stored grade and the grade status ID from parallel lookups.
        Dim currGrade As Integer = GameSaveOperator.TaoistHeartGradeIndex(heartGradeIdx)
        Dim currStatusList As New List(Of Integer)
        Dim selLearnedSkillStatusID As Integer = GameSaveOperator.TaoistHeartGradeStatusID(heartGradeIdx)

        '计算该道心的所有正面
        If currGrade = 3 Then '一种属性+大与2，3，4时
            ' Grade 3 gets a fixed set: level effects 4 and 5 plus this heart's own skill status.
            currStatusList = New List(Of Integer) From {GameSaveOperator.TaoistHeartLevelEffectID(4), GameSaveOperator.TaoistHeartLevelEffectID(5), _GBInfo.IDTaoistHeartSkillInfo(heartID)}
        Else
            ' Collects level effects from index 3 up to the grade index and skips zero entries;
            ' for index 5 it checks 3, 4 and 5, and for an index below 3 the list stays empty.
            For i As Integer = 3 To heartGradeIdx
                If GameSaveOperator.TaoistHeartLevelEffectID(i) = 0 Then Continue For
                currStatusList.Add(GameSaveOperator.TaoistHeartLevelEffectID(i))
            Next
        End If


        '写入数据
        If ifChangeTalent = True Then
            ' The talent path builds a new heart object; the combo path updates the existing one.
            _TaoistHeartInfo = New TaoistHeartInfo(heartID, currGrade, currStatusList.ToArray(), selLearnedSkillStatusID)
        Else
            _TaoistHeartInfo.SetTaoistHeart(heartID, currGrade, currStatusList.ToArray(), selLearnedSkillStatusID)
        End If


        '先来一个遍历，清除道心相关的所有气运
        Dim TaoistHeartBasedStatus As New List(Of Integer)
        ' The statuses to remove: any grade, level-effect or heart-skill status. They are gathered
        ' first and removed in a second loop, so the list being walked is not changed during the
        ' walk.
        For Each Status As Integer In _StatusInfo.StatusIDList
            ' A status counts as heart-based if it is any grade status, any level effect or any
            ' heart's skill status, not only those of the current heart.
            If GameSaveOperator.TaoistHeartGradeStatusID.Contains(Status) OrElse GameSaveOperator.TaoistHeartLevelEffectID.Contains(Status) OrElse _GBInfo.IDTaoistHeartSkillInfo.Values.ToList.Contains(Status) Then
                TaoistHeartBasedStatus.Add(Status)
            End If
        Next
        For Each Status As Integer In TaoistHeartBasedStatus
            _StatusInfo.RemoveByID(Status)
        Next

        '用先天气运属性的DISPLAY值来实现道心恩泽的显示；更改此ID等于返回该属性
        If _TaoistHeartInfo.TaoistID <> 0 Then
            '追加指定的气运
            _StatusInfo.Items.Add(New StatusInfo(_TaoistHeartInfo.CurrentGradeEffectStatusID, -1))
            ' New statuses are added only when a heart is set (TaoistID is not 0), with -1 as the
            ' second argument, the same as the grade effect status.
            For Each Status As Integer In _TaoistHeartInfo.CurrentGradeLevelStatusID
                _StatusInfo.Items.Add(New StatusInfo(Status, -1))
            Next
        End If

        ' Rebuilds the status view after the removals and additions.
        RenewStatusListView()

    End Sub

#End Region

#Region "传承值"
#End Region

#Region "其他按钮"

    Private Sub btnDumpCurrNoFormat_Click(sender As Object, e As EventArgs) Handles btnDumpCurrNoFormat.Click
        ' Fetches this unit's JSON from the data file found by the "DataUnit" index and dumps it
        ' with no indentation.
        Dim tJ As JObject = DataOperator.getUnitInfo(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), UnitIdentity)
        DumpJToken(tJ, Formatting.None)
    End Sub

#End Region

#Region "附加模块"
#End Region


#Region "杂项"

#Region "天骄的特殊设置"

    ''' <summary>
    ''' Handles both unit-type radio buttons and does nothing while _IsOnInit is True.
    ''' </summary>
    Private Sub UnitType_CheckedChanged(sender As RadioButton, e As EventArgs) Handles rbUnitType_1.CheckedChanged, rbUnitType_2.CheckedChanged
        '屏幕BUG兼容，实测用SHIPSETTING也没这个BUG
        If _IsOnInit = True Then Return
        _Changed = True

        ' The type index is the name suffix: "rbUnitType_2" leaves "2", converted to 2.
        Dim UnitTypeIndex As Integer = sender.Name.Replace("rbUnitType_", "")

        '修改原则：保证玩家自行添加的NPC气运不被移除清除
        Dim TalentAddLucks As New List(Of String)
        '将现有列表清空
        PlayerInfo.NPCAddLucks.Clear()

        '基本逻辑：凡是带【恩泽】前缀的移除，再根据另填（USE_ADD_LUCK）的序列后固定追加的逻辑构建（用列表+重构符合逻辑的NPC的先天气运）

        '没对天骄或您正尝试移除天骄，则过程很简单，请注意某些固定数值的气运（MAIN_ADD_LUCK & NPCAddLucks）

        If UnitTypeIndex = 2 Then
            '判定如果选择非天骄，但此前曾设为过天骄，（当前是专有气运模式）执行以下内容

            If _TalentType > 1 Then
                '如果此前是『天骄』，那么不管您之后转换到哪个等级，都ReAddlList，这步是清除非固定天骄的自动添加气运
            Else

                '如果之前不是天骄而现在是天骄，则加入天骄专有气运（妖术入门）
                Dim GradeID As Integer = GameSaveOperator.GetGradeID(cbLevels.SelectedIndex + 1)  '抛出等级id，根据id判定等级并加入对应的天骄气运（如内劲入门）
                ' For grade ID G above 1, G-1 copies of status 700001 are added; G = 4 runs i = 2,
                ' 3, 4 and adds three entries to each list.
                If GradeID > 1 Then
                    Dim TalentStatus As String = "700001 - 妖术入门"
                    For i As Integer = 2 To GradeID
                        TalentAddLucks.Add(TalentStatus)
                        PlayerInfo.NPCAddLucks.Add(700001)
                    Next
                End If
            End If

            ' Type 2 marks the unit as talented and enables the extended add-luck group; type 1
            ' clears these flags and disables it.
            _IsTalent = True
            _IfSetAsTalented = True
            _IfSetAsNormal = False
            gbExtendedAddLucks.Enabled = True
        Else
            _IsTalent = False
            _IfSetAsTalented = False
            _IfSetAsNormal = True
            gbExtendedAddLucks.Enabled = False
        End If

        ' Stored so the next change can tell whether the unit was talented before.
        _TalentType = UnitTypeIndex

        ' TalentAddLucks is empty when the unit was already talented, when the grade is 1 or
        ' lower, or when switching to type 1.
        ActiveNPCAddLuckModify(TalentAddLucks, True)

    End Sub

#End Region

#Region "测试用方法"
    ''' <summary>
    ''' Writes the list to the console one entry per line; the overload below does the same for
    ''' integers.
    ''' </summary>
    Private Sub ConfirmList(t As List(Of String))
        Dim tStr As String = String.Join(Environment.NewLine, t)
        Console.WriteLine(tStr)
    End Sub

    Private Sub ConfirmList(t As List(Of Integer))
        Dim tStr As String = String.Join(Environment.NewLine, t)
        Console.WriteLine(tStr)
    End Sub
#End Region

#End Region

#End Region

End Class
