Imports EnumaElish.Libs.Common

Public Class NewSchoolPropertiesTests

    ''' <summary>
    ''' 单位ID、名字、性别、境界
    ''' </summary>
    Private Shared ReadOnly Units As String() = {"pl0001 主角 1 10", "ld0001 宗主甲 1 12", "be0001 大长老乙 2 9", "ag0001 代长老丙 1 7", "ci0001 核心丁 2 5",
        "in0001 内门戊 1 4", "ou0001 外门己 2 3", "lv0001 道侣庚 2 2", "ne0001 散修辛 1 1", "fr0001 游侠壬 1 6"}

    Private Shared ReadOnly Record As String = "{'Id':'s01','IsMain':false,'Stand':2,'FateID':2,'Loyal':50,'Reputation':60,'Prosperous':70,'Manors':3,'Mines':4,'Medicinas':5," &
        "'SchoolFixedNameAlter':'','SchoolFixedAreaNameAlter':'北舵','Slogans':{'Item1Type1':101,'Item1Type2':102,'Item2Type1':201,'Item2Type2':202},'NpcSchoolMain':'ld0001'," &
        "'BigElders':[{'UnitData':{'UnitID':'be0001','AgentUnitID':''}},{'UnitData':{'UnitID':'','AgentUnitID':''}}]," &
        "'Elders':[{'UnitData':{'UnitID':'','AgentUnitID':'ag0001'}}" & String.Concat(Enumerable.Repeat(",{'UnitData':{'UnitID':'','AgentUnitID':''}}", 4)) & "]," &
        "'NpcInherit':['ci0001'],'NpcIn':['in0001'],'NpcOut':['ou0001'],'UnitPosts':{'ci0001':21,'in0001':22,'ou0001':20}," &
        "'AllBuildSub':{'1003':{'ObjData':{'AllObject':{'b1':{'':{'data':'{""departmentDatas"":[{""id"":20,""level"":2}]}'}}}}}}}"

    Friend Shared Function Save() As SysInfo
        Dim g As New SysInfo With {._Player_Identity = "pl0001"}
        Dim all As New JObject
        For Each u In Units
            Dim f = u.Split(" "c)
            g.GlobalUnitList(f(0)) = f(1)
            g.GlobalUnitUUIDIndex.Add(f(0))
            all(f(0)) = JObject.Parse($"{{'q':{{'r':{f(2)},'d':{f(3)}}},'x':{{'Lover':[]}}}}")
        Next
        all("pl0001")("x")("Lover") = New JArray("ou0001", "", "lv0001", "zz9999")
        g.JObjects.Add(New JObject From {{"allUnit", all}})
        For i = 1 To 6
            g.JObjects.Add(New JObject)
        Next
        g.JObjects.Add(JObject.Parse($"{{'allBuild':{{'s01':{Record}}}}}"))
        g.GlobalSchoolInfoList("s01") = g.JObjects(7)("allBuild")("s01").ToObject(Of SchoolInfo)
        g.GlobalSchoolNameList("s01") = "青云门"
        g.GlobalSchoolFateList = New Dictionary(Of Integer, String) From {{1, "天机阁"}, {2, "藏经阁"}, {3, "万宝阁"}}
        g.GlobalSchoolFeatureList = New Dictionary(Of Integer, String) From {{101, "剑修"}, {102, "丹修"}, {103, "阵修"}}
        g.GlobalSchoolRegulationList = New Dictionary(Of Integer, String) From {{201, "禁杀"}, {202, "尊师"}, {203, "护宗"}}
        Return g
    End Function

    ''' <summary>
    ''' 每行：身份（隐藏列，经其转换）|堂口|名字|性别|境界|道侣
    ''' </summary>
    Private Shared Function Rows(nsp As NewSchoolProperties) As List(Of String)
        Dim olv = nsp.olvSchoolUnitList
        Return olv.Items.Cast(Of ListViewItem).Select(Function(it) nsp.olvcolRole.AspectToStringConverter(CType(olv.Objects(it.Index), VisualSchoolInfo).Role) & "|" &
            String.Join("|", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) s.Text))).ToList()
    End Function

    Private Shared Function Loaded(g As SysInfo, sent As List(Of Object())) As NewSchoolProperties
        Dim nsp As New NewSchoolProperties
        AddHandler nsp.SaveSchoolInfo, Sub(id, info, units, prompt) sent.Add({id, info, New Dictionary(Of String, Integer)(units), prompt})
        Return nsp
    End Function

    <Fact>
    Public Sub ShowsTheSectAndEveryMemberRowWithPlaceholdersForEmptyPosts()
        Dim nsp As New NewSchoolProperties
        Using f = Host(nsp)
            nsp.SetInfomation(Save(), "s01")
            Assert.Equal({"宗主|无|宗主甲|男|元婴后期|否", "大长老|大长老一|大长老乙|女|金丹后期|否", "大长老|大长老二|无|无|无|否", "长老|招贤堂|代长老丙|男|金丹初期|否",
                "长老|巡查堂|无|无|无|否", "长老|外务堂|无|无|无|否", "长老|贮宝堂|无|无|无|否", "长老|修筑堂|无|无|无|否",
                "核心弟子|巡查堂|核心丁|女|筑基中期|否", "内门弟子|外务堂|内门戊|男|筑基初期|否", "弟子|招贤堂|外门己|女|练气后期|是"}, Rows(nsp))
            Assert.Equal(Color.Pink, nsp.olvSchoolUnitList.Items(10).BackColor)
            Assert.Equal({"青云门", "北舵", "", "50", "藏经阁", "魔", "剑修", "丹修", "禁杀", "尊师"},
                {nsp.tbSchoolSysName, nsp.tbSchoolFixedAreaName_Modified, nsp.tbSchoolFixedName_Modified, nsp.tbLoyal, nsp.cbFate, nsp.cbStand,
                 nsp.Item1_Type1, nsp.Item1_Type2, nsp.Item2_Type1, nsp.Item2_Type2}.Select(Function(c) c.Text))
            Assert.False(nsp.cbStand.Enabled)
            Assert.True(nsp.tbSchoolFixedAreaName_Modified.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOnAMemberAsksToEditIt()
        Dim nsp As New NewSchoolProperties
        Dim asked As New List(Of String)
        AddHandler nsp.OnUnitEditCallFromSchoolUnitList, Sub(u) asked.Add(u)
        Using f = Host(nsp)
            nsp.SetInfomation(Save(), "s01")
            Dim at = nsp.olvSchoolUnitList.Items(1).Bounds.Location + New Size(30, 3)
            DoubleClick(nsp.olvSchoolUnitList, at.X, at.Y)
            Assert.Equal({"be0001"}, asked)
        End Using
    End Sub

    <Fact>
    Public Sub AddPlayerAllLoverAddsOnlyLoversNotYetInTheSect()
        Dim sent As New List(Of Object())
        Dim nsp = Loaded(Nothing, sent)
        Using f = Host(nsp)
            nsp.SetInfomation(Save(), "s01")
            Dim before = Rows(nsp)
            nsp.cbDefaultDepartment.SelectedIndex = 2
            Answering(Sub() nsp.btnAddPlayerAllLover.PerformClick(), Press("No"))
            Assert.Equal(before, Rows(nsp))
            Answering(Sub() nsp.btnAddPlayerAllLover.PerformClick(), Press("Yes"))
            Assert.Equal(before.Concat({"弟子|外务堂|道侣庚|女|练气中期|是"}), Rows(nsp))
            nsp.btnApplyModify.PerformClick()
            Assert.Equal(New Dictionary(Of String, Integer) From {{"lv0001", 1}}, sent.Single()(2))
        End Using
    End Sub

    <Fact>
    Public Sub AppliedEditsReachTheCopyOnlyAfterAValidEditAndStandOrAreaNameByKindOfSect()
        Dim g = Save()
        Dim sent As New List(Of Object())
        Dim nsp = Loaded(g, sent)
        Using f = Host(nsp)
            nsp.SetInfomation(g, "s01")
            nsp.btnApplyModify.PerformClick()
            Assert.Empty(sent)
            nsp.tbSchoolFixedName_Modified.Text = "新青云"
            nsp.tbSchoolFixedAreaName_Modified.Text = "南舵"
            nsp.tbMine.Text = ""
            Assert.Contains("整数", Answering(Sub() nsp.btnApplyModify.PerformClick(), Press("OK")).Single())
            Assert.Empty(sent)
            nsp.tbMine.Text = "9"
            nsp.cbFate.SelectedIndex = 2
            nsp.Item1_Type1.SelectedIndex = 2
            nsp.cbStand.SelectedIndex = 0
            nsp.btnApplyModify.PerformClick()
            Dim copy As SchoolInfo = sent.Single()(1)
            Assert.NotSame(g.GlobalSchoolInfoList("s01"), copy)
            Assert.Equal({"s01", "新青云", "南舵", "2", "50", "60", "70", "3", "9", "5", "3", "103", "102", "201", "202", "True"},
                {sent(0)(0), copy.GetSchoolFixedNameAlter, copy.GetSchoolFixedAreaNameAlter, copy.Stand, copy.Loyal, copy.Reputation, copy.Prosperous,
                 copy.Manors, copy.Mines, copy.Medicinas, copy.FateID, copy.Slogans("Item1Type1"), copy.Slogans("Item1Type2"), copy.Slogans("Item2Type1"),
                 copy.Slogans("Item2Type2"), sent(0)(3)}.Select(Function(o) CStr(o)))
            Assert.Equal(g.JObjects(7)("allBuild")("s01")("AllBuildSub"), JObject.FromObject(copy)("AllBuildSub"))

            g.GlobalSchoolFateList.Remove(3)
            g.GlobalSchoolFeatureList.Remove(103)
            g.GlobalSchoolInfoList("s01").IsMain = True
            nsp.SetInfomation(g, "s01")
            Assert.True(nsp.cbStand.Enabled)
            Assert.False(nsp.tbSchoolFixedAreaName_Modified.Enabled)
            nsp.tbSchoolFixedAreaName_Modified.Text = "东舵"
            nsp.cbStand.SelectedIndex = 0
            nsp.btnApplyModify.PerformClick()
            Assert.Equal({"南舵", "1", "3", "103"}, {sent(1)(1).GetSchoolFixedAreaNameAlter, CStr(sent(1)(1).Stand), CStr(sent(1)(1).FateID), CStr(sent(1)(1).Slogans("Item1Type1"))})
        End Using
    End Sub

    <Fact>
    Public Sub MenuPlacesPickedUnitsInPostsAndRemovesSelectedMembers()
        Dim g = Save()
        Dim sent As New List(Of Object())
        Dim nsp = Loaded(g, sent)
        Using f = Host(nsp)
            nsp.SetInfomation(g, "s01")
            Dim olv = nsp.olvSchoolUnitList
            Dim before = Rows(nsp)
            Dim seen = Answering(Sub() MenuClick(RightClickMenu(olv), "添加", "长老", "巡查堂"), Press("取消"))
            Assert.StartsWith("创世:", seen(1))
            Assert.Equal(before, Rows(nsp))

            Answering(Sub() MenuClick(RightClickMenu(olv), "添加", "长老", "巡查堂"), Pick("散修辛"))
            Answering(Sub() MenuClick(RightClickMenu(olv), "添加", "大长老", "大长老一，替换【大长老乙】"), Pick("道侣庚"))
            Answering(Sub() MenuClick(RightClickMenu(olv), "添加", "核心弟子", "贮宝堂"), Pick("游侠壬"))
            Assert.Equal({"宗主|无|宗主甲|男|元婴后期|否", "大长老|大长老一|道侣庚|女|练气中期|是", "大长老|大长老二|无|无|无|否", "长老|招贤堂|代长老丙|男|金丹初期|否",
                "长老|巡查堂|散修辛|男|练气初期|否", "长老|外务堂|无|无|无|否", "长老|贮宝堂|无|无|无|否", "长老|修筑堂|无|无|无|否",
                "核心弟子|巡查堂|核心丁|女|筑基中期|否", "核心弟子|贮宝堂|游侠壬|男|筑基后期|否", "内门弟子|外务堂|内门戊|男|筑基初期|否",
                "弟子|招贤堂|外门己|女|练气后期|是", "弟子|招贤堂|大长老乙|女|金丹后期|否"}, Rows(nsp))

            olv.SelectedIndex = 2
            Dim menu = RightClickMenu(olv)
            menu.Close()
            Assert.Equal(1, menu.Items.Count)
            For Each i In {2, 3, 4, 10}
                olv.Items(i).Selected = True
            Next
            MenuClick(RightClickMenu(olv), "移除已选定的【4】个宗门成员")
            Assert.Equal({"宗主甲", "道侣庚", "无", "无", "无", "无", "无", "无", "核心丁", "游侠壬", "外门己", "大长老乙"}, Rows(nsp).Select(Function(r) r.Split("|"c)(2)))

            nsp.btnApplyModify.PerformClick()
            Dim units As Dictionary(Of String, Integer) = sent.Single()(2)
            Assert.Equal("ag0001=0 fr0001=1 in0001=0 lv0001=1 ne0001=0", String.Join(" ", units.OrderBy(Function(u) u.Key).Select(Function(u) $"{u.Key}={u.Value}")))
            Dim copy As SchoolInfo = sent(0)(1)
            Assert.Equal({"lv0001", "", "", "23"}, {copy.GetBigElderList()(0).UnitData.UnitID, copy.GetElderList()(0).UnitData.AgentUnitID, copy.GetElderList()(1).UnitData.UnitID, CStr(copy.UnitPosts("fr0001"))})
            Assert.Equal({"ci0001", "fr0001"}, copy.NpcInherit)
            Assert.Empty(copy.NpcIn)
            Assert.Equal({"ou0001", "be0001"}, copy.NpcOut)
        End Using
    End Sub

End Class
