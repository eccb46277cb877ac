''' <summary>
''' An edit on each page of UnitProperties, written into the save objects by DoUnitUpdate and shown
''' again by a new editor on the same save.
''' </summary>
Public Class UnitPropertiesEditTests

    Private Shared Function Ids(arr As IEnumerable(Of JToken), Optional key As String = "q") As Integer()
        Return arr.Select(Function(t) CInt(t(key))).ToArray()
    End Function

    Private Shared Function Slots(up As UnitProperties) As String()
        Return up.gbAddLuck.Controls.OfType(Of ComboBox).Where(Function(c) c.Enabled).OrderBy(Function(c) c.Name).Select(Function(c) c.Text).ToArray()
    End Function

    <Fact>
    Public Sub RenameStatAndGradeReachTheSave()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Dim renamed As New List(Of String)
        Using f = Open(info, Player, up)
            AddHandler up.OnNameChanges, Sub(u, n) renamed.Add(u & ":" & n)
            up.tbFirstName.Text = "赵"
            up.tbLastName.Text = "云天"
            up.q_qq.Text = "999"
            up.q_4.Text = "250"
            Assert.Equal("200", up.q_4.Text)
            up.cbLevels.SelectedIndex = 23
            Assert.Equal(7, Slots(up).Length)
            Assert.False(up.cbSH.Enabled OrElse up.gbDH.Enabled)
            Dim said = Apply(up)
            Assert.Contains("修改成功", said.Last())
        End Using
        Assert.Equal({"a00001:赵云天"}, renamed)
        Dim q = Unit(info, Player)("q")
        Assert.Equal({"赵", "云天", "999", "200", "24"}, {q("q")(0), q("q")(1), q("qq"), q("4"), q("d")}.Select(Function(t) t.ToString()))
        Assert.Equal("赵云天", info.JObjects(GetDataOrgFilenameIndex("CacheData"))("name").ToString())
        Dim upGrade = CType(info.JObjects(GetDataOrgFilenameIndex("DataWorld"))("playerLog")("upGrade"), JObject)
        Assert.Equal({"2", "3", "4", "5", "6", "7", "8"}, upGrade.Properties().Select(Function(p) p.Name))
        Assert.Equal({700001, 700002, 700003, 700004, 700005, 700006, 700007, 712345}, Ids(q("qn")).Where(Function(i) i > 700000))
        Using f = Open(info, Player, up)
            Assert.Equal({"赵", "云天", "大乘后期", "999"}, {up.tbFirstNameOld, up.tbLastNameOld, up.cbLevels, up.q_qq}.Select(Function(c) c.Text))
            Assert.Equal(7, Slots(up).Length)
        End Using
    End Sub

    <Fact>
    Public Sub LucksAddLucksAndStatusesReachTheSave()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Player, up)
            up.lbLucks.SelectedIndex = 1
            up.cbLucks.Text = "105 - 剑心通明"
            up.btnReplaceLuck.PerformClick()
            up.cbLucks.Text = "107"
            up.btnAddLuck.PerformClick()
            up.lbLucks.SelectedIndex = 0
            up.btnRemoveSel.PerformClick()
            Assert.Equal({"剑心通明", "福星高照", "长寿"}, up.lbLucks.Items.Cast(Of Object).Select(Function(o) o.ToString()))

            up.cbAddLuck_2.SelectedIndex = 9
            up.cbExtendedAddLuck.Text = "712346 - 逆天改命·坤"
            up.btnAddExtendedAddLuck.PerformClick()
            up.lbExtendedAddLucks.SelectedIndex = 0
            up.btnRemoveSelExtendedAddLuck.PerformClick()

            up.cbAddLucks.Text = "1002 - 心境平和"
            up.btnAddSelAddLuck.PerformClick()
            DoubleClickCell(up.lvAddLucks, 5, 2)
            Assert.True(up.tbEditStatusMonth.Visible)
            up.tbEditStatusMonth.Text = "24"
            Assert.True(TypeKey(up.tbEditStatusMonth, "x"c))
            Assert.False(up.tbEditStatusMonth.Visible)
            up.lvAddLucks.Items(1).Selected = True
            Dim asked = Answering(Sub() up.btnRemoveSelAddLucks.PerformClick(), Press("Yes"))
            Assert.Contains("重伤", asked.Single())
            Assert.Equal({"1001,灵气充沛,12", "9002,道心小成,-1", "9101,道心护体,-1", "9102,道心凝神,-1", "1002,心境平和,24"}, ItemTexts(up.lvAddLucks))
            Apply(up)
        End Using
        Dim q = Unit(info, Player)("q")
        Assert.Equal({105, 103, 107}, Ids(q("qb")))
        Assert.Equal(700010, CInt(info.JObjects(GetDataOrgFilenameIndex("DataWorld"))("playerLog")("upGrade")("4")("luck")))
        Assert.Equal({"1001:12", "9002:-1", "9101:-1", "9102:-1", "1002:24", "700001:-1", "700002:-1", "700010:-1", "700004:-1", "700005:-1", "700006:-1", "700007:-1", "700008:-1", "700009:-1", "712346:-1"},
            q("qn").Select(Function(t) $"{t("q")}:{t("w")}"))
        Using f = Open(info, Player, up)
            Assert.Equal("700010 - 天眼", up.cbAddLuck_2.Text)
            Assert.Equal({"712346 - 逆天改命·坤"}, up.lbExtendedAddLucks.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            Assert.Equal("1002,心境平和,24", ItemTexts(up.lvAddLucks).Last())
        End Using
    End Sub

    <Fact>
    Public Sub HeartTitleTraitsLooksAndPositionReachTheSave()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Player, up)
            up.cbTaoistHeart.SelectedIndex = 0
            up.cbTaoistHeartGrade.SelectedIndex = 6
            Assert.Equal({"1001", "2001", "9003", "9101", "9102", "9103"}, ItemTexts(up.lvAddLucks).Select(Function(r) r.Split(","c)(0)))
            up.cbTaoistTitle.SelectedIndex = 2
            up.btnAddTaoistTitle.PerformClick()
            up.lbTaoistTitle.SelectedIndex = 2
            DoubleClick(up.lbTaoistTitle, 5, 5)
            Assert.Equal({"青云子", "玄微真人", "★【逍遥散人】"}, up.lbTaoistTitle.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            up.q_f.SelectedIndex = 3
            up.cbGender.SelectedIndex = 1
            up.q_qv_2.SelectedIndex = 7
            up.e_w.Text = "99"
            up.cbBattleAppearanceGender.SelectedIndex = 1
            up.cbTeleport.Checked = True
            Assert.Equal("45", up.root_t.Text)
            up.root_t.Text = "120"
            up.root_y.Text = "250"
            Apply(up)
        End Using
        Dim u = Unit(info, Player), q = u("q")
        Assert.Equal({"1", "5"}, {u("qe")("y"), u("qe")("h")}.Select(Function(t) t.ToString()))
        Assert.Equal({1, 2, 3}, Ids(u("qt")("q")))
        Assert.Equal({3}, u("qt")("w").ToObject(Of Integer()))
        Assert.Equal({"4", "2", "99", "2", "120", "200"}, {q("f"), q("r"), q("e")("w"), q("w")("q"), u("t"), u("y")}.Select(Function(t) t.ToString()))
        Assert.Equal({201, 208, 205}, q("qv").ToObject(Of Integer()))
        Assert.Equal({1001, 2001, 9003, 9101, 9102, 9103}, Ids(q("qn")).Where(Function(i) i < 700000))
        Using f = Open(info, Player, up)
            Assert.Equal({"坚毅", "道心大成", "正直", "女", "读书", "99", "女", "120", "200"},
                {up.cbTaoistHeart, up.cbTaoistHeartGrade, up.q_f, up.cbGender, up.q_qv_2, up.e_w, up.cbBattleAppearanceGender, up.tbCurrX, up.tbCurrY}.Select(Function(c) c.Text))
        End Using
    End Sub

    Private Shared Sub AddItem(up As UnitProperties, page As Integer, row As Integer, amount As String, button As Button)
        up.tcItemCata.SelectedIndex = page
        CType(up.tcItemCata.TabPages(page).Controls(0), ListBox).SelectedIndex = row
        up.tbAddItemAmount.Text = amount
        button.PerformClick()
    End Sub

    Private Shared Sub EditAmount(up As UnitProperties, lv As ListView, row As Integer, amount As String)
        DoubleClickCell(lv, row, 1)
        Dim editor = up.Controls.Find(If(lv Is up.lvStorageItems, "tbEditStorageAmount", "tbEditInventoryAmount"), True).Single()
        editor.Text = amount
        lv.Focus()
        Application.DoEvents()
    End Sub

    Private Shared Function Weapon(index As Integer) As Action(Of Form)
        Return Sub(f)
                   Find(Of ComboBox)(f, $"cbDHProper_{If(index < 0, 3, 1)}").SelectedIndex = Math.Abs(index)
                   Press("确定")(f)
               End Sub
    End Function

    <Fact>
    Public Sub ItemsAndDaoSoulsReachInventoryAndStorage()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Player, up)
            up.tcMain.SelectedTab = up.tpItems
            AddItem(up, 0, 1, "5", up.btnAddToInventory)
            Dim refused = Answering(Sub() AddItem(up, 0, 1, "5", up.btnAddToInventory), Press("OK"))
            Assert.Contains("已存在", refused.Single())
            AddItem(up, 2, 3, "9", up.btnAddToInventory)
            Assert.Equal("背包(6/50): 双击数量即可修改", up.gbInventory.Text)
            AddItem(up, 3, 1, "5", up.btnAddToStorage)
            EditAmount(up, up.lvInventoryItems, 1, "7")
            EditAmount(up, up.lvStorageItems, 0, "60")
            EditAmount(up, up.lvStorageItems, 0, "")
            Assert.False(up.tbEditStorageAmount.Visible)
            Assert.Contains("数量", Answering(Sub() AddItem(up, 0, 1, "五", up.btnAddToInventory), Press("OK")).Single())
            Assert.True(TypeKey(up.tbAddItemAmount, "x"c))
            Assert.True(up.tbAddItemAmount.Visible)
            Assert.Equal("60", up.lvStorageItems.Items(0).SubItems(1).Text)
            Answering(Sub() up.btnAddDH.PerformClick(), Weapon(4))
            Assert.Equal("背包(7/50): 双击数量即可修改", up.gbInventory.Text)
            Answering(Sub() DoubleClickCell(up.lvInventoryItems, 3, 0), Weapon(-5))
            up.lvInventoryItems.Items(0).Selected = True
            up.btnRemoveFromInventory.PerformClick()
            up.lvStorageItems.Items(1).Selected = True
            up.btnRemoveFromStorage.PerformClick()
            Assert.Equal("背包(7/50): 双击数量即可修改", up.gbInventory.Text)
            Apply(up)
        End Using
        Assert.Equal({"1,20001,7", "1,40001,1,100", "1,5082066,1,1,2,6,0", "2,11002,1", "1,20002,5", "1,40101,1,100,100", "1,5082066,1,5,1,1,0"},
            Unit(info, Player)("z")("allProps").Select(Function(i) String.Join(",", i("w"))))
        Assert.Equal({"1,50001,60", "1,10011,9", "1,50002,5"},
            info.JObjects(GetDataOrgFilenameIndex("DataBuildTown"))("allProps").Select(Function(i) String.Join(",", i("w"))))
        Using f = Open(info, Player, up)
            Assert.Equal({"聚气丹,7", "储物戒指,1", "道魂【刀】【枪,指】,1", "功法,1", "筑基丹,5", "青锋剑,1", "道魂【掌】【刀,刀】,1"}, ItemTexts(up.lvInventoryItems))
            Assert.Equal({"灵草,60", "贡献点,9", "玄铁,5"}, ItemTexts(up.lvStorageItems))
        End Using
    End Sub

    <Fact>
    Public Sub WorldDataOfThePlayerReachesTheWorld()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Dim world = info.JObjects(GetDataOrgFilenameIndex("DataWorld"))
        Using f = Open(info, Player, up)
            up.tbPlayerView.Text = "12"
            up.cbDifficulty.SelectedIndex = 3
            up.rb_animaWeapon_2.Checked = True
            up.cbEyeDamaged.Checked = True
            up.tcMain.SelectedTab = up.tpSkills
            Assert.Contains("成功", Answering(Sub() up.btnAllExSkill.PerformClick(), Press("OK")).Single())
            Assert.Equal(DataOperator.GetAllPillFormula(), world("pillFormulas"))
            Assert.Equal(DataOperator.GetAllArtistrySkill(), world("allArtistrySkillID"))
            Apply(up)
        End Using
        Assert.Equal({"12", "4", "2", "True"}, {world("playerView"), world("gameLevel"), world("animaWeapons")(0), world("godEyeData")("isDamage")}.Select(Function(t) t.ToString()))
        Using f = Open(info, Player, up)
            Assert.True(up.rb_animaWeapon_2.Checked AndAlso up.cbEyeDamaged.Checked)
            Assert.Equal({"12", "极难"}, {up.tbPlayerView.Text, up.cbDifficulty.Text})
        End Using
    End Sub

    <Fact>
    Public Sub TalentedNPCGradeSetsItsAddLuckSlots()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Talent, up)
            up.cbLevels.SelectedIndex = 19
            Assert.Equal({"700002 - 剑道初悟", "700003 - 炼体有成", "700004 - 御火", "700005 - 御水", "700001 - 妖术入门", "700001 - 妖术入门"}, Slots(up))
            up.cbLevels.SelectedIndex = 8
            Assert.Equal({"700002 - 剑道初悟", "700003 - 炼体有成"}, Slots(up))
            Apply(up)
        End Using
        Assert.Equal("{""2"":{""luck"":700002},""3"":{""luck"":700003}}", Unit(info, Talent)("qr").ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    <Fact>
    Public Sub TalentTypeAloneIsAnEdit()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Talent, up)
            up.rbUnitType_1.Checked = True
            Apply(up)
        End Using
        Assert.Equal(1, CInt(Unit(info, Talent)("qe")("u")))
    End Sub

    <Fact>
    Public Sub PlainNPCMadeTalentedAndBack()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Dim u = Unit(info, Plain)
        Using f = Open(info, Plain, up)
            Dim warned = Answering(Sub() up.chkIsTalent.Checked = True, Press("OK"))
            Assert.Contains("道心初生", warned.Single())
            Assert.Equal({"700001 - 妖术入门", "700001 - 妖术入门"}, Slots(up))
            Assert.Equal("道心初生", up.cbTaoistHeartGrade.Text)
            Apply(up)
        End Using
        Dim heart As Integer = u("qe")("y")
        Assert.Equal({2, 3}, {CInt(u("qe")("u")), CInt(u("qe")("h"))})
        Assert.Equal({700001, 700001}, Ids(u("qr").Children(Of JProperty).Select(Function(p) p.Value), "luck"))
        Assert.Equal({1003, 9001, 9101, 9102, 9200 + heart, 700001, 700001}, Ids(u("q")("qn")))
        Using f = Open(info, Plain, up)
            Assert.True(up.chkIsTalent.Checked AndAlso up.rbUnitType_2.Checked)
            Assert.Equal(info.IDTaoistHeartInfo(heart), up.cbTaoistHeart.Text)
            Assert.Equal(2, Slots(up).Length)
            Answering(Sub() up.chkIsTalent.Checked = False, Press("OK"))
            Assert.Empty(Slots(up))
            Apply(up)
        End Using
        Assert.Equal({0, 0, 0}, {CInt(u("qe")("u")), CInt(u("qe")("y")), CInt(u("qe")("h"))})
        Assert.Empty(u("qr"))
        Assert.Equal({1003}, Ids(u("q")("qn")))
        Using f = Open(info, Plain, up)
            Assert.False(up.chkIsTalent.Checked)
        End Using
    End Sub

End Class
