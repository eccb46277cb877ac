''' <summary>
''' An edit on each page of UnitProperties, written into the save objects by DoUnitUpdate and shown
''' again by a new editor on the same save.
''' </summary>
Public Class UnitPropertiesEditTests

    Private Shared Function Ids(arr As JToken, Optional key As String = "q") As Integer()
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
            up.lvAddLucks.Focus()
            Application.DoEvents()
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
            GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(up.lbTaoistTitle, {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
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

End Class
