''' <summary>
''' Every page of UnitProperties filled from the sample save, for the player and where an NPC's
''' page differs.
''' </summary>
Public Class UnitPropertiesLoadTests

    ''' <summary>
    ''' Turns a ListBox's items into their display strings so a whole list can be compared in one
    ''' Assert.Equal; order is kept, so a reordered list fails.
    ''' </summary>
    Private Shared Function Items(lb As ListBox) As String()
        Return lb.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Checks the player's pages against fixed values from the sample save; each expected array is
    ''' matched element by element and in order against the control array beside it, so moving a
    ''' control in either array changes what is compared.
    ''' </summary>
    <Fact>
    Public Sub PlayerPagesShowTheSave()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Player, up)
            Assert.Equal({"王", "青云", "青云宗", "飞升后期", "男", "沉稳", "贪财", "好战", "饮酒", "下棋", "垂钓"},
                {up.tbFirstNameOld, up.tbLastNameOld, up.tbSchool, up.cbLevels, up.cbGender, up.q_f, up.q_g, up.q_h, up.q_qv_1, up.q_qv_2, up.q_qv_3}.Select(Function(c) c.Text))
            Assert.True(up.chkIsTalent.Checked)
            Assert.True(up.rbUnitType_1.Checked)
            ' Compared with the save's own value rather than a literal, so this check holds
            ' whatever the sample stores in that field.
            Assert.Equal(Unit(info, Player)("q")("qq").ToString(), up.q_qq.Text)
            Assert.Equal({"276", "23", "3", "5", "45", "72"}, {up.q_y, up.tbAge, up.q_o, up.q_p, up.tbCurrX, up.tbCurrY}.Select(Function(c) c.Text))
            Assert.Equal({"天生神力", "过目不忘", "福星高照"}, Items(up.lbLucks))
            ' Nine add-luck combo boxes are expected to show the ids 700001 to 700009, each
            ' followed by its name from IDAddLuckList; for example, index 0 gives "700001 - " and
            ' then that table's entry for 700001.
            Assert.Equal(Enumerable.Range(0, 9).Select(Function(i) $"70000{i + 1} - " & info.IDAddLuckList(700001 + i)),
                Enumerable.Range(0, 9).Select(Function(i) Find(Of ComboBox)(up.gbAddLuck, $"cbAddLuck_{i}").Text))
            Assert.True(up.gbExtendedAddLucks.Enabled)
            Assert.Equal({"712345 - 逆天改命·乾"}, Items(up.lbExtendedAddLucks))
            Assert.Equal({"1001,灵气充沛,12", "2001,重伤,-1", "9002,道心小成,-1", "9101,道心护体,-1", "9102,道心凝神,-1"}, ItemTexts(up.lvAddLucks))
            Assert.Equal({"果决", "道心小成"}, {up.cbTaoistHeart.Text, up.cbTaoistHeartGrade.Text})
            Assert.Equal({"青云子", "★【玄微真人】"}, Items(up.lbTaoistTitle))
            Assert.Equal({"男", "11", "23", "男", "34"}, {up.cbBaseAppearanceGender, up.e_w, up.e_f, up.cbBattleAppearanceGender, up.w_r}.Select(Function(c) c.Text))
            Assert.Equal({"灵石,5000", "聚气丹,3", "储物戒指,1", "道魂【刀】【枪,剑】,1", "功法,1"}, ItemTexts(up.lvInventoryItems))
            Assert.Equal("背包(4/50): 双击数量即可修改", up.gbInventory.Text)
            Assert.Equal({"灵草,40", "传送符,1", "贡献点,9"}, ItemTexts(up.lvStorageItems))
            Assert.Equal(7, up.lbSkills.Items.Count)
            Assert.Equal("【装配中】1.大乘境 武技/灵技 裂石拳", up.lbSkills.Items(0))
            Assert.Equal($"武技/灵技{Environment.NewLine}【1】【sk_a01】", up.flbLeft.Text)
            Assert.Equal($"心法1{Environment.NewLine}【4】【sk_a04】", up.flbFunctions_0.Text)
            Assert.Equal($"身法{Environment.NewLine}【无】【无】", up.flbSpace.Text)
            ' Only roots that have children are compared, and root 7 is left out. Each root
            ' becomes its text, a colon, and its children's texts joined by commas, so "父母:," is a
            ' parents root with exactly two empty children.
            Assert.Equal({"父母:,", "亲属:许知意", "兄弟姐妹:陈默", "道侣:苏晚晴", "师父:周衍", "与主角亲密度(别自恋了):0", "关系簿:苏晚晴:120,陈默:80"},
                up.tvRelationship.Nodes.Cast(Of TreeNode).Where(Function(n) n.Nodes.Count > 0 AndAlso n.Index <> 7).Select(Function(n) n.Text & ":" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text))))
            Assert.True(up.gbMarkUnit.Enabled)
            Assert.Equal({"陈默"}, Items(up.lbMarkUnits))
            Assert.Equal({"8", "普通", "2", "8", "12", "灵蕴体质"}, {up.tbPlayerView, up.cbDifficulty, up.tbresurgeCount, up.n_r, up.n_t, up.cbSH}.Select(Function(c) c.Text))
            Assert.True(up.rb_animaWeapon_1.Checked)
            ' The anima-weapon combo boxes are looked up by the names 1 to 3, not from 0.
            Assert.Equal({"拳", "掌", "指"}, {1, 2, 3}.Select(Function(i) Find(Of ComboBox)(up.DhProperties2, $"cbDHProper_{i}").Text))
            Assert.True(up.cbSH.Enabled AndAlso up.gbDH.Enabled AndAlso up.gbStorage.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' A talented NPC fills only some add-luck slots; a disabled combo box is mapped to "", so the
    ''' fifth slot counts as unused whatever text it still holds.
    ''' </summary>
    <Fact>
    Public Sub TalentedNPCShowsItsOwnAddLucksAndNoPlayerData()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Talent, up)
            Assert.True(up.rbUnitType_2.Checked AndAlso up.pUnitType.Enabled)
            Assert.Equal({"700002 - 剑道初悟", "700003 - 炼体有成", "700004 - 御火", "700005 - 御水", ""},
                Enumerable.Range(0, 5).Select(Function(i) Find(Of ComboBox)(up.gbAddLuck, $"cbAddLuck_{i}")).Select(Function(c) If(c.Enabled, c.Text, "")))
            Assert.Equal({"712346 - 逆天改命·坤"}, Items(up.lbExtendedAddLucks))
            Assert.Equal({"清静", "道心初生"}, {up.cbTaoistHeart.Text, up.cbTaoistHeartGrade.Text})
            Assert.Equal({"1002,心境平和,6", "9001,道心初生,-1", "9101,道心护体,-1", "9102,道心凝神,-1", "9207,道心·清静,-1"}, ItemTexts(up.lvAddLucks))
            Assert.Equal({"灵石,300", "剑谱残页,1"}, ItemTexts(up.lvInventoryItems))
            Assert.Empty(up.lvStorageItems.Items)
            Assert.Equal("散修", up.tbSchool.Text)
            ' Every player-only part must be disabled; with OrElse, one enabled control is enough
            ' to fail the assertion.
            Assert.False(up.tbPlayerView.Enabled OrElse up.gbStorage.Enabled OrElse up.btnDumpStorage.Enabled OrElse up.pAnimaWeapon.Enabled OrElse up.cbSH.Enabled OrElse up.gbMarkUnit.Enabled)
            ' For an NPC, root 11 carries no suffix in its text, and its single child holds the
            ' value, which is 300 in the sample.
            Assert.Equal("与主角亲密度", up.tvRelationship.Nodes(11).Text)
            Assert.Equal("300", up.tvRelationship.Nodes(11).Nodes(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub NPCAddLuckMissingFromTheTableShowsItsId()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        ' The luck under the NPC's slot key "5" is changed to an id the add-luck table lacks,
        ' before the form opens. The expected text repeats the id on both sides of the dash, and
        ' it shows in cbAddLuck_3, not a box numbered 5.
        Unit(info, Talent)("qr")("5")("luck") = 799999
        Using f = Open(info, Talent, up)
            Assert.Equal("799999 - 799999", up.cbAddLuck_3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PlainNPCHasNoTalentPartsEnabled()
        Dim info = SampleInfo(), up As UnitProperties = Nothing
        Using f = Open(info, Plain, up)
            Assert.False(up.chkIsTalent.Checked)
            Assert.False(up.cbTaoistHeart.Enabled OrElse up.pUnitType.Enabled OrElse up.gbExtendedAddLucks.Enabled)
            ' No combo box inside gbAddLuck may be enabled for a plain NPC.
            Assert.DoesNotContain(up.gbAddLuck.Controls.OfType(Of ComboBox), Function(c) c.Enabled)
            ' Root 7's first child shows the spouse's name for this NPC.
            Assert.Equal("林清", up.tvRelationship.Nodes(7).Nodes(0).Text)
            Assert.Equal({"1003,小有名气,3"}, ItemTexts(up.lvAddLucks))
        End Using
    End Sub

End Class
