Public Class RelationShipTests

    Private Shared ReadOnly Record As String = "{'Parent':['','pa0001'],'Children':['ch0001'],'Brother':[],'ParentBack':['pb0001'],'ChildrenBack':[],'BrotherBack':['bb0001']," &
        "'Lover':['lv0001','gone01'],'Master':[],'Student':['st0001'],'Married':'','OtherRelationships':{'a':['re0001'],'d':{'pa0001':120,'lv0001':-5.5},'e':{'en0001':30}},'IntimToPlayerUnit':250.0}"

    Private Shared Function Loaded() As RelationShip
        Dim g As New SysInfo With {._Player_Identity = "pl0001"}
        For Each u In "pa0001 父,ch0001 子,pb0001 义父,bb0001 结拜,lv0001 情,st0001 徒,re0001 亲,en0001 敌,pl0001 主角".Split(","c)
            g.GlobalUnitList(u.Split(" "c)(0)) = u.Split(" "c)(1)
        Next
        Dim r = JObject.Parse(Record).ToObject(Of RelationShip)()
        r.SetGlobalInfo(g)
        Return r
    End Function

    Private Shared Function Tree(r As RelationShip) As String
        Return String.Join(";", r.ToTreeNode().Select(Function(n) n.Text & ":" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text))))
    End Function

    <Fact>
    Public Sub TreeRootsFollowInfosWithOneChildPerEntryInListOrder()
        Dim r = Loaded()
        Assert.Equal("父母:,父;子女:子;亲属:亲;兄弟姐妹:;义父母:义父;义子女:;结拜兄弟姐妹:结拜;配偶:;道侣:情,gone01;师父:;徒弟:徒;与主角亲密度:250;关系簿:父:120,情:-5.5;仇人:敌:30", Tree(r))
        Assert.Same(r.Parent, r.Infos(0))
        Assert.Same(r.OtherRelationships("d"), r.Infos(12))
        Assert.Contains("re0001", CType(r.Infos(2), List(Of String)))

        r.Infos(0)(0) = "ch0001"
        r.Married = "lv0001"
        Assert.StartsWith("父母:子,父;", Tree(r))
        Assert.Contains(";配偶:情;", Tree(r))
    End Sub

    <Fact>
    Public Sub RecordWritesBackWithItsOwnKeysAndNamesLeadBackToUUIDs()
        Dim r = Loaded()
        Assert.True(JToken.DeepEquals(JObject.Parse(Record), JToken.FromObject(r)))
        Dim bonds = r.ToTreeNode()(12).Nodes.Cast(Of TreeNode).Select(Function(n) r.GetUUIDFromName(n.Text.Split(":"c)(0)))
        Assert.Equal(CType(r.Infos(12), JObject).Properties().Select(Function(p) p.Name), bonds)
        Assert.Equal({"gone01", "gone01", "pl0001"}, {r.GetNameFromUUID("gone01"), r.GetUUIDFromName("gone01"), r.GetPlayerUUID()})
    End Sub

End Class
