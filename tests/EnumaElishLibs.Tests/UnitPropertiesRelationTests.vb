''' <summary>
''' The relation page of UnitProperties on the sample save: an edit writes the other unit's record
''' (allUnit.&lt;other&gt;.x) at once, Apply writes this unit's record and the marks, and a reload
''' shows them. The player's bonds stay out of the other's bond book "d" (ReplaceRelation drops them).
''' </summary>
Public Class UnitPropertiesRelationTests

    ''' <summary>
    ''' Reads a unit's "x" object from the shared save, so a test sees a write the form made to
    ''' another unit at once, without Apply.
    ''' </summary>
    Private Shared Function X(info As SysInfo, uuid As String) As JObject
        Return Unit(info, uuid)("x")
    End Function

    ''' <summary>
    ''' Flattens a JSON array of ids into strings for an order-sensitive comparison.
    ''' </summary>
    Private Shared Function Ids(t As JToken) As String()
        Return t.Values(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' Child texts under one root of the relation tree. In these tests the root indexes are fixed
    ''' positions: 0 parents, 1 children, 7 spouse, 8 lovers, 10 students, 12 bonds, 13 enemies.
    ''' </summary>
    Private Shared Function Names(up As UnitProperties, root As Integer) As String()
        Return up.tvRelationship.Nodes(root).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>
    ''' The relation tab is selected right after opening, before any work on the tree.
    ''' </summary>
    Private Shared Function Opened(info As SysInfo, uuid As String, ByRef up As UnitProperties) As Form
        Dim f = Open(info, uuid, up)
        up.tcMain.SelectedTab = up.tpRelation
        Return f
    End Function

    ''' <summary>
    ''' The root must be selected first, because the add menu item acts on the selected node; the
    ''' answers go to Answering to meet the dialogs the click raises.
    ''' </summary>
    Private Shared Sub AddTo(up As UnitProperties, root As Integer, ParamArray answers As Action(Of Form)())
        up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(root)
        Answering(Sub() up.tsmiAddRelation.PerformClick(), answers)
    End Sub

    ''' <summary>
    ''' Types part of a name into the picker's filter box and presses 确定.
    ''' </summary>
    Private Shared Function Typing(text As String) As Action(Of Form)
        ' The picker's filter box must be its only ElriVelComboBox, or Single throws.
        Return Sub(f)
                   AllControls(f).OfType(Of ElriVelComboBox).Single().Text = text
                   Press("确定")(f)
               End Sub
    End Function

    ''' <summary>
    ''' Adding under roots 8 and 10 writes the other units' records before Apply. Apply then returns
    ''' two entries, and only after it do the player's own lover list, student list and bond book
    ''' change.
    ''' </summary>
    <Fact>
    Public Sub PlayerAddsALoverAndAStudent()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Player, up)
            AddTo(up, 8, Pick("林清"))
            AddTo(up, 10, Typing("知意"))
            Assert.Equal({Player}, Ids(X(info, "d00004")("Lover")))
            ' The new lover's bond book gets no entry for the player, even though the player's
            ' book gains one for that lover.
            Assert.Null(X(info, "d00004")("OtherRelationships")("d")(Player))
            Assert.Equal({Player}, Ids(X(info, "f00006")("Master")))
            Assert.Equal(2, Apply(up).Count)
        End Using
        Dim mine = X(info, Player)
        Assert.Equal({Talent, "d00004"}, Ids(mine("Lover")))
        Assert.Equal({"f00006"}, Ids(mine("Student")))
        ' Each new partner enters the player's bond book at 100, after the existing 120 and 80.
        Assert.Equal("{""b00002"":120,""c00003"":80,""d00004"":100,""f00006"":100}", mine("OtherRelationships")("d").ToString(Newtonsoft.Json.Formatting.None))
        Using f = Opened(info, Player, up)
            Assert.Equal({"苏晚晴", "林清"}, Names(up, 8))
            Assert.Equal({"许知意"}, Names(up, 10))
        End Using
    End Sub

    ''' <summary>
    ''' Replacing the only lover clears the old lover's Lover list at once, and its bond value of
    ''' 120 moves to the new unit, as the reloaded bond root shows.
    ''' </summary>
    <Fact>
    Public Sub PlayerReplacesALoverAndTheBondMovesWithItsValue()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Player, up)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(8).Nodes(0)
            Answering(Sub() up.btnReplaceUnit.PerformClick(), Pick("林清"))
            Assert.Empty(X(info, Talent)("Lover"))
            Assert.Equal({Player}, Ids(X(info, "d00004")("Lover")))
            Apply(up)
        End Using
        Assert.Equal({"d00004"}, Ids(X(info, Player)("Lover")))
        Using f = Opened(info, Player, up)
            Assert.Equal({"林清"}, Names(up, 8))
            Assert.Equal({"林清:120", "陈默:80"}, Names(up, 12))
        End Using
    End Sub

    <Fact>
    Public Sub ReplacedBondKeepsItsPlaceAndValue()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Player, up)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(12).Nodes(0)
            ' "1a" is typed and then replaced by "150"; the stored value serialises as 150.0 while
            ' the untouched 80 stays an integer, so an edited value is written as a floating
            ' number.
            up.tbRelationValue.Text = "1a"
            up.tbRelationValue.Text = "150"
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(12).Nodes(1)
            ' Replacing the second bond keeps its position and its value of 80 under the new unit.
            Answering(Sub() up.btnReplaceUnit.PerformClick(), Pick("周衍"))
            Assert.Equal({"苏晚晴:150", "周衍:80"}, Names(up, 12))
            Apply(up)
        End Using
        Assert.Equal("{""b00002"":150.0,""e00005"":80}", X(info, Player)("OtherRelationships")("d").ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    <Fact>
    Public Sub NPCRemovesItsSpouseFromTheSpouseRecordAndBondBook()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Plain, up)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(7).Nodes(0)
            ' Answering No leaves the other unit's Married value as it was; Yes clears it at once
            ' and drops this unit from that unit's bond book.
            Answering(Sub() up.tsmiRemoveRelation.PerformClick(), Press("No"))
            Assert.Equal(Plain, CStr(X(info, "d00004")("Married")))
            Answering(Sub() up.tsmiRemoveRelation.PerformClick(), Press("Yes"))
            Assert.Equal("", CStr(X(info, "d00004")("Married")))
            Assert.Null(X(info, "d00004")("OtherRelationships")("d")(Plain))
            Apply(up)
        End Using
        Assert.Equal("", CStr(X(info, Plain)("Married")))
        Using f = Opened(info, Plain, up)
            ' After the reload the spouse root still has one child, whose text is empty.
            Assert.Equal({""}, Names(up, 7))
        End Using
    End Sub

    <Fact>
    Public Sub NPCReplacesAChildWhoTakesItAsParent()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, "f00006", up)
            ' Replacing a child moves this unit from the old child's Parent list to the new
            ' child's, and adds a bond of 100 to the new child's book.
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(1).Nodes(0)
            Answering(Sub() up.btnReplaceUnit.PerformClick(), Pick("林清"))
            Assert.DoesNotContain("f00006", Ids(X(info, Talent)("Parent")))
            Assert.Contains("f00006", Ids(X(info, "d00004")("Parent")))
            Assert.Equal(100, CInt(X(info, "d00004")("OtherRelationships")("d")("f00006")))
            Apply(up)
        End Using
        Assert.Equal({"d00004"}, Ids(X(info, "f00006")("Children")))
        Using f = Opened(info, "f00006", up)
            Assert.Equal({"林清"}, Names(up, 1))
        End Using
    End Sub

    <Fact>
    Public Sub NPCClearsABirthParentWithTheEmptyRow()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Talent, up)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(0).Nodes(0)
            ' Picking the "无" row clears the parent. The old parent loses both the child and its
            ' bond, and after Apply the Parent array keeps two empty strings instead of shrinking.
            Answering(Sub() up.btnReplaceUnit.PerformClick(), Pick("无"))
            Assert.Empty(X(info, "f00006")("Children"))
            Assert.Empty(X(info, "f00006")("OtherRelationships")("d"))
            Apply(up)
        End Using
        Assert.Equal({"", ""}, Ids(X(info, Talent)("Parent")))
        ' Only the bond with the player, at 120, is left.
        Assert.Equal("{""a00001"":120}", X(info, Talent)("OtherRelationships")("d").ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    <Fact>
    Public Sub RefusedOrCancelledAdditionsChangeNothing()
        Dim info = SampleInfo(), up As UnitProperties = Nothing, said As New List(Of String)
        ' A deep copy of all unit data, taken before any action, is compared at the end to prove
        ' that no refused or cancelled addition changed anything.
        Dim save = info.JObjects(GetDataOrgFilenameIndex("DataUnit")).DeepClone()
        Using f = Opened(info, Plain, up)
            ' Each refused addition raises one message box, which is answered OK and recorded by
            ' Noting. The cancel and the "无" pick raise none, so said ends up holding exactly
            ' these three messages, in order.
            AddTo(up, 9, Pick("王青云"), Noting(said, Press("OK")))
            AddTo(up, 7, Pick("苏晚晴"), Noting(said, Press("OK")))
            AddTo(up, 12, Pick("林清"), Noting(said, Press("OK")))
            AddTo(up, 10, Press("取消"))
            AddTo(up, 4, Pick("无"))
            Assert.Equal({"角色【王青云】已存在于其他关系中，修改终止", "禁止重婚", "已存在相同角色"}, said)
            ' With nothing changed, Apply returns an empty list.
            Assert.Empty(Apply(up))
        End Using
        Assert.True(JToken.DeepEquals(save, info.JObjects(GetDataOrgFilenameIndex("DataUnit"))))
    End Sub

    ''' <summary>
    ''' Selecting a bond child enables both replacement and value editing. Selecting the empty
    ''' enemies root disables both and clears the id and name boxes.
    ''' </summary>
    <Fact>
    Public Sub EmptyEnemiesRootSelectsLikeAnyRoot()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Player, up)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(12).Nodes(0)
            Assert.True(up.btnReplaceUnit.Enabled AndAlso up.tbRelationValue.Enabled)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(13)
            Assert.Empty(Names(up, 13))
            Assert.False(up.btnReplaceUnit.Enabled OrElse up.tbRelationValue.Enabled)
            Assert.Equal("", up.tbRelationUUID.Text & up.tbRelationName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EnemyShowsItsUnitAndOpensItOnDoubleClick()
        Dim info = SampleInfo(), up As UnitProperties = Nothing, asked As New List(Of String)
        ' An enemy entry is added to the save before opening, so root 13 has a child.
        X(info, Player)("OtherRelationships")("e")("d00004") = 30
        Using f = Opened(info, Player, up)
            AddHandler up.OnUnitEditCallFromRelationShip, Sub(u) asked.Add(u)
            up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(13).Nodes(0)
            Assert.Equal({"d00004", "林清"}, {up.tbRelationUUID.Text, up.tbRelationName.Text})
            ' Enemies are shown, but here they can be neither replaced nor given a value.
            Assert.False(up.btnReplaceUnit.Enabled OrElse up.tbRelationValue.Enabled)
            ' The double-click raises OnUnitEditCallFromRelationShip with the selected enemy's id,
            ' which the handler above collects.
            DoubleClick(up.tvRelationship, 5, 5)
            Assert.Equal({"d00004"}, asked)
        End Using
    End Sub

    <Fact>
    Public Sub MarksReachTheWorld()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, Player, up)
            ' The cancelled pick adds nothing. The picked unit is added, then the first listed
            ' mark is removed, so only the talent unit is left, and Apply returns two entries.
            Answering(Sub() up.btnAddMark.PerformClick(), Press("取消"))
            Answering(Sub() up.btnAddMark.PerformClick(), Pick("苏晚晴"))
            up.lbMarkUnits.SelectedIndex = 0
            up.btnRemoveSelMark.PerformClick()
            Assert.Equal(2, Apply(up).Count)
        End Using
        ' Marks are written to the world data's marksUnitID array, not to the unit.
        Assert.Equal({Talent}, Ids(info.JObjects(GetDataOrgFilenameIndex("DataWorld"))("marksUnitID")))
        Using f = Opened(info, Player, up)
            Assert.Equal({"苏晚晴"}, up.lbMarkUnits.Items.Cast(Of String))
        End Using
    End Sub

End Class
