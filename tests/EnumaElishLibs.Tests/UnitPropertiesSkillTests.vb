''' <summary>
''' The skills page of UnitProperties on the sample player: skills learnt, edited, equipped and
''' removed reach allUnit.&lt;uuid&gt;.k and the slots a/s/d/g and f, and a reload shows them.
''' </summary>
Public Class UnitPropertiesSkillTests

    ''' <summary>
    ''' Opens the sample player on the skills tab.
    ''' </summary>
    Private Shared Function Opened(info As SysInfo, ByRef up As UnitProperties) As Form
        Dim f = Open(info, Player, up)
        up.tcMain.SelectedTab = up.tpSkills
        Return f
    End Function

    ''' <summary>
    ''' Reads a skill's Values array straight from the save by its key, so stored numbers can be
    ''' compared whole.
    ''' </summary>
    Private Shared Function Values(info As SysInfo, skill As String) As Integer()
        Return Unit(info, Player)("k")(skill)("SkillData")("Values").ToObject(Of Integer())()
    End Function

    ''' <summary>
    ''' Clicks the first item in the slot's context menu whose text starts with the given prefix; if
    ''' none matches, First throws.
    ''' </summary>
    Private Shared Sub Choose(slot As Control, item As String)
        slot.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith(item)).PerformClick()
    End Sub

    <Fact>
    Public Sub LearntSkillIsHeldBackUntilCompleteThenSaved()
        Dim info = SampleInfo(), up As UnitProperties = Nothing, said As New List(Of String)
        Using f = Opened(info, up)
            ' Cancelling the first attempt yields only the cancel message.
            Answering(Sub() up.btnAddSkill.PerformClick(), Press("取消"), Noting(said, Press("OK")))
            ' The answers are listed in the order the dialogs need them. A 确定 before anything is
            ' set yields the growth-info message, and a 确定 before the level is chosen yields the
            ' incomplete-information message. Choosing the level then lets the skill be created.
            Answering(Sub() up.btnAddSkill.PerformClick(),
                Later(Press("确定")), Noting(said, Press("OK")),
                Later(Sub(d)
                          Find(Of ComboBox)(d, "cbSkillType").SelectedIndex = 0
                          Find(Of ComboBox)(d, "cbSkillName").SelectedIndex = 1
                          Find(Of ComboBox)(d, "cbProper_1").SelectedIndex = 1
                          Press("确定")(d)
                      End Sub), Noting(said, Press("OK")),
                Sub(d)
                    Find(Of ComboBox)(d, "cbSkillLevel").SelectedIndex = 2
                    Press("确定")(d)
                End Sub)
            Assert.Equal({"技能生成已取消", "尚未创建该技能的成长信息！请点击""成长""并创建一项成长信息", "信息存在异常或不完全，请检查所有需要设置的项目"}, said)
            ' The learnt skill reaches the save only through Apply.
            Apply(up)
        End Using
        ' The new skill is taken to be the last property of the skills object, and its SoleID must
        ' equal its key.
        Dim learnt = CType(Unit(info, Player)("k"), JObject).Properties().Last()
        Assert.Equal({2, 0, 1, 1, 11002, 3, 10, -1, 100}, Values(info, learnt.Name))
        Assert.Equal(learnt.Name, CStr(learnt.Value("SkillData")("SoleID")))
        Using f = Opened(info, up)
            ' After the reload the new skill is the eighth list entry, after the sample's seven.
            Assert.Equal("8.金丹境 武技/灵技 回风剑", up.lbSkills.Items(7))
        End Using
    End Sub

    <Fact>
    Public Sub EditedSkillIsStoredWithAMessageAndSaved()
        Dim info = SampleInfo(), up As UnitProperties = Nothing, said As New List(Of String)
        Using f = Opened(info, up)
            up.lbSkills.SelectedIndex = 1
            ' The double-click loads the selected skill into siSkillInfo, which the name check
            ' below confirms.
            DoubleClick(up.lbSkills, 5, 30)
            Assert.Equal("雷霆一击", Find(Of ComboBox)(up.siSkillInfo, "cbSkillName").Text)
            Find(Of ComboBox)(up.siSkillInfo, "cbSkillLevel").SelectedIndex = 9
            Answering(Sub() up.siSkillInfo.btnAcceptModify.PerformClick(), Noting(said, Press("OK")))
            ' The message quotes the skill's list text from before the edit, so the old realm
            ' still appears in it.
            Assert.StartsWith("技能【【装配中】2.合体境 绝技 雷霆一击】修改已保存至内存", said.Single())
            Apply(up)
        End Using
        Assert.Equal({2, 0, 1, 2, 21001, 10, 12, -1, 100}, Values(info, "sk_a02"))
        Using f = Opened(info, up)
            ' After the reload the list text shows the new realm and keeps the equipped prefix.
            Assert.Equal("【装配中】2.飞升境 绝技 雷霆一击", up.lbSkills.Items(1))
        End Using
    End Sub

    <Fact>
    Public Sub SlotMenusEquipOneInnerFunctionOfAKindAndUnequip()
        Dim info = SampleInfo(), up As UnitProperties = Nothing, said As New List(Of String)
        Using f = Opened(info, up)
            ' Equipping sk_a04 into a second function slot is refused with a message, because a
            ' function of the same kind is already equipped. The slot stays empty and sk_a04 keeps
            ' f[0].
            Choose(up.flbSpace, "装配：【sk_a03】")
            Choose(up.flbFunctions_1, "装配：【sk_a05】")
            Answering(Sub() Choose(up.flbFunctions_2, "装配：【sk_a04】"), Noting(said, Press("OK")))
            Assert.Equal({"已装配同类心法【劲】，请先解除装配"}, said)
            ' Unequipping the left slot empties "a" and drops the equipped prefix from sk_a01's
            ' list text.
            Choose(up.flbLeft, "解除装配【sk_a01】")
            Apply(up)
        End Using
        Dim u = Unit(info, Player)
        ' The left slot maps to "a" and the space slot to "g"; "s" and "d" keep their sample
        ' skills.
        Assert.Equal({"", "sk_a02", "sk_a06", "sk_a03"}, {"a", "s", "d", "g"}.Select(Function(k) CStr(u(k))))
        Assert.Equal({"sk_a04", "sk_a05", "", "", "", "", "", ""}, u("f").Values(Of String)())
        Using f = Opened(info, up)
            Assert.Equal({"武技/灵技", "【无】【无】", "身法", "【3】【sk_a03】", "心法2", "【5】【sk_a05】"},
                {up.flbLeft, up.flbSpace, up.flbFunctions_1}.SelectMany(Function(b) b.Text.Split({Environment.NewLine}, StringSplitOptions.None)))
            Assert.Equal("1.大乘境 武技/灵技 裂石拳", up.lbSkills.Items(0))
        End Using
    End Sub

    <Fact>
    Public Sub RemovedSkillsLeaveTheirSlotAndTheSave()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, up)
            ' Index 3 is sk_a04, which is equipped in f[0]. Removing it clears that slot at once,
            ' before Apply. After that, index 2 is sk_a03.
            up.lbSkills.SelectedIndex = 3
            Answering(Sub() up.btnRemoveSelSkill.PerformClick(), Press("No"))
            Assert.Equal(7, up.lbSkills.Items.Count)
            Answering(Sub() up.btnRemoveSelSkill.PerformClick(), Press("Yes"))
            Assert.Equal("", CStr(Unit(info, Player)("f")(0)))
            up.lbSkills.SelectedIndex = 2
            Answering(Sub() up.btnRemoveSelSkill.PerformClick(), Press("Yes"))
            Apply(up)
        End Using
        Assert.Equal({"sk_a01", "sk_a02", "sk_a05", "sk_a06", "sk_a07"}, CType(Unit(info, Player)("k"), JObject).Properties().Select(Function(p) p.Name))
        Using f = Opened(info, up)
            Assert.Equal(5, up.lbSkills.Items.Count)
            Assert.Equal($"心法1{Environment.NewLine}【无】【无】", up.flbFunctions_0.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DumpButtonsShowWhatTheyName()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Opened(info, up)
            Dim u = Unit(info, Player), storage = getStorageItems(info.JObjects(GetDataOrgFilenameIndex("DataBuildTown")))
            ' Each tuple holds the tab to select, the dump button, the JSON it should show, and
            ' whether the text spans several lines. Button2's expected value is the "x" object
            ' passed through RelationShip, so it matches the typed model rather than the raw JSON.
            For Each d In {(up.tpSkills, up.Button1, u("k"), True), (up.tpSkills, up.Button2, JToken.FromObject(u("x").ToObject(Of RelationShip)()), True),
                           (up.tpItems, up.btnDumpInventory, u("z")("allProps"), True), (up.tpItems, up.btnDumpStorage, CType(storage, JToken), True),
                           (up.tpField, up.btnDumpCurrentUnit, CType(u, JToken), True), (up.tpField, up.btnDumpCurrNoFormat, CType(u, JToken), False)}
                Dim before = Application.OpenForms.Cast(Of Form).ToList()
                up.tcMain.SelectedTab = d.Item1
                d.Item2.PerformClick()
                ' The dump form is found as the only form opened by the click, and its single text
                ' box must parse to the expected JSON.
                Dim shown = Application.OpenForms.Cast(Of Form).Except(before).Single()
                Dim text = shown.Controls.OfType(Of TextBox).Single().Text
                shown.Close()
                Assert.True(JToken.DeepEquals(d.Item3, JToken.Parse(text)), d.Item2.Name & ": " & text)
                ' The no-format button must produce text without line breaks; the others must
                ' produce text with them.
                Assert.Equal(d.Item4, text.Contains(vbLf))
            Next
        End Using
    End Sub

End Class
