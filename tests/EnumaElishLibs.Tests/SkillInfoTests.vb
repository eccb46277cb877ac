Imports EnumaElish.Libs.SkillHelper

Public Class SkillInfoTests

    Friend Shared Function Tables() As SysInfo
        Dim g As New SysInfo
        g.IDSkillCataInfoOBS(1) = New List(Of Integer) From {1001, 1002}
        g.IDSkillCataInfoOBS(4) = New List(Of Integer) From {85001}
        g.IDSkillNameInfo(1001) = "裂石拳" : g.IDSkillNameInfo(1002) = "回风剑" : g.IDSkillNameInfo(85001) = "归元诀"
        g.IDSkillProperInfo(1001) = New Dictionary(Of Integer, String) From {{10, "攻击"}, {11, "暴击"}}
        g.IDSkillProperInfo(1002) = New Dictionary(Of Integer, String) From {{12, "身法"}}
        g.IDSkillProperInfo(85001) = New Dictionary(Of Integer, String) From {{10, "遗忘"}, {11, "灵力"}, {13, "护体"}}
        Return g
    End Function

    <Fact>
    Public Sub NewBookIsBuiltFromTheCombosAndBoxes()
        Dim si As New SkillInfo(Tables(), True,, "NEW1")
        Using f = Host(si)
            Find(Of ComboBox)(si, "cbSkillType").SelectedIndex = 3
            Find(Of ComboBox)(si, "cbSkillName").SelectedIndex = 0
            Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex = 2
            Find(Of ComboBox)(si, "cbProper_1").SelectedIndex = 3
            Assert.Equal("100", Find(Of TextBox)(si, "tbExpProper1").Text)
            Find(Of TextBox)(si, "tbExpProper1").Text = "350"
            Find(Of ComboBox)(si, "cbProper_3").SelectedIndex = 1
            Dim plain = si.GetEditSkillInfo()
            Assert.Equal({2, 0, 1, 4, 85001, 3, 13, 10, -1, 350, 100}, plain.SkillData.Values)
            Assert.Equal("NEW1", plain.SkillData.SoleID)
            Assert.Equal("10", plain.ObjData.AllObject("")("ForgetEffect8500109").ToString())

            Find(Of CheckBox)(si, "cbPefectProper").Checked = True
            Find(Of CheckBox)(si, "cbFullExp").Checked = True
            Assert.Equal("600", Find(Of TextBox)(si, "tbExpProper3").Text)
            Assert.Equal({2, 0, 1, 4, 85001, 3, 13, 10, -1, 600, 600}, si.GetEditSkillInfo().SkillData.Values)
            Assert.True(si.IfFullExp)
        End Using
    End Sub

    <Fact>
    Public Sub SpecialEntryOnlyForItsSkillAndAttribute()
        Dim si As New SkillInfo()
        Dim other As New SkillDetail
        other.SkillData.Values.AddRange({2, 0, 1, 4, 85001, 3, 11, -1, 100})
        si.FixNumrequiredSkill(other)
        Assert.Null(other.ObjData.AllObject)
        Dim kill As New SkillDetail
        kill.SkillData.Values.AddRange({2, 0, 1, 2, 82001, 3, 5, 23, -1, 100, 100})
        kill.ObjData.AllObject = JObject.Parse("{"""":{""Keep"":""1""}}")
        si.FixNumrequiredSkill(kill)
        Assert.Equal("14", kill.ObjData.AllObject("")("KillNpcEffect8200122").ToString())
        Assert.Equal("1", kill.ObjData.AllObject("")("Keep").ToString())
    End Sub

    <Fact>
    Public Sub ExistingSkillShowsItsRecordAndRaisesModifiedOnlyAfterAChange()
        Dim rec As New SkillDetail With {.Exp = 5}
        rec.SkillData.SoleID = "S1"
        rec.SkillData.Values.AddRange({2, 7, 1, 1, 1002, 2, 12, -1, 300})
        Dim si As New SkillInfo()
        Dim raised As New List(Of Boolean)
        AddHandler si.OnSkillModified, Sub(b) raised.Add(b)
        Using f = Host(si)
            si.SetSkill(Tables(), False, rec, "S1")
            Assert.Equal(0, Find(Of ComboBox)(si, "cbSkillType").SelectedIndex)
            Assert.Equal(1, Find(Of ComboBox)(si, "cbSkillName").SelectedIndex)
            Assert.Equal(1, Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex)
            Assert.Equal(1, Find(Of ComboBox)(si, "cbProper_1").SelectedIndex)
            Assert.Equal("300", Find(Of TextBox)(si, "tbExpProper1").Text)
            Dim accept = Find(Of Button)(si, "btnAcceptModify")
            accept.PerformClick()
            Assert.Empty(raised)
            Assert.False(si.IfChanged)

            Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex = 4
            accept.PerformClick()
            accept.PerformClick()
            Assert.Equal({True}, raised)
            Assert.Equal({2, 7, 1, 1, 1002, 5, 12, -1, 300}, si.GetEditSkillInfo().SkillData.Values)
            Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex = 2
            Assert.Equal({2, 7, 1, 1, 1002, 3, 12, -1, 300}, si.GetEditSkillInfo().SkillData.Values)
        End Using
    End Sub

    <Fact>
    Public Sub NewBookIsHeldBackUntilTypeNameGradeAndAnAttributeWithANumberAreSet()
        Dim si As New SkillInfo(Tables(), True,, "NEW2")
        Using f = Host(si)
            Assert.False(si.SkillUsing())
            Assert.False(si.ValidateFinal())
            Find(Of ComboBox)(si, "cbSkillType").SelectedIndex = 0
            Assert.False(si.SkillUsing())
            Assert.False(si.ValidateFinal())
            Find(Of ComboBox)(si, "cbSkillName").SelectedIndex = 0
            Find(Of ComboBox)(si, "cbProper_2").SelectedIndex = 1
            Assert.True(si.SkillUsing())
            Assert.False(si.ValidateFinal())
            Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex = 0
            Assert.True(si.ValidateFinal())
            Find(Of TextBox)(si, "tbExpProper2").Text = "x"
            Assert.False(si.ValidateFinal())
            Find(Of TextBox)(si, "tbExpProper2").Text = "250"
            Find(Of ComboBox)(si, "cbProper_2").SelectedIndex = 0
            Assert.False(si.ValidateFinal())
        End Using
    End Sub

    <Fact>
    Public Sub FirstEntriesOfTheBoxesAreRecorded()
        Dim si As New SkillInfo(Tables(), True,, "NEW3")
        Using f = Host(si)
            Find(Of ComboBox)(si, "cbSkillType").SelectedIndex = 0
            Find(Of ComboBox)(si, "cbSkillName").SelectedIndex = 1
            Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex = 2
            Find(Of ComboBox)(si, "cbProper_1").SelectedIndex = 1
            Find(Of ComboBox)(si, "cbSkillLevel").SelectedIndex = 0
            Assert.Equal({2, 0, 1, 1, 1002, 1, 12, -1, 100}, si.GetEditSkillInfo().SkillData.Values)
        End Using
    End Sub

End Class
