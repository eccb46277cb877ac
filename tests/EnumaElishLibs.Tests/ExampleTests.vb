Imports System.IO

''' <summary>
''' The example program on a copy of the sample save: edits applied in its editors are in the save
''' files once its window closes.
''' </summary>
Public Class ExampleTests

    ''' <summary>
    ''' The example's window shown on a copy of the sample save in a new folder, and its tabs.
    ''' </summary>
    Private Shared Function Started(ByRef dir As String, ByRef tabs As List(Of TabPage)) As Form
        dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        For Each file In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample"))
            IO.File.Copy(file, Path.Combine(dir, Path.GetFileName(file)))
        Next
        Dim info = EnumaElishExample.SampleSave.Load(dir, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tables.json"))
        Dim main As New EnumaElishExample.MainForm(dir, info)
        main.Show()
        Application.DoEvents()
        tabs = Find(Of TabControl)(main, "tcEditors").TabPages.Cast(Of TabPage).ToList()
        Return main
    End Function

    Private Shared Function Editor(tab As TabPage) As UnitProperties
        Return tab.Controls.OfType(Of UnitProperties).Single()
    End Function

    <Fact>
    Public Sub EditsAreInTheSaveFilesAfterTheWindowCloses()
        Dim dir As String = Nothing, tabs As List(Of TabPage) = Nothing
        Dim main = Started(dir, tabs)
        Assert.Equal({"王青云", "苏晚晴", "宗门"}, tabs.Select(Function(t) t.Text))
        Editor(tabs(0)).q_qq.Text = "777"
        Editor(tabs(1)).q_qq.Text = "555"
        CType(tabs(2).Parent, TabControl).SelectedTab = tabs(2)
        Dim school = tabs(2).Controls.OfType(Of NewSchoolProperties).Single()
        Assert.Equal({"无", "周衍", "男", "大乘后期", "否"}, {0, 1, 2, 3, 4}.Select(Function(i) school.olvSchoolUnitList.Items(0).SubItems(i).Text))
        school.tbLoyal.Text = "99"
        school.btnApplyModify.PerformClick()
        Answering(Sub() main.Close(), Press("OK"), Press("OK"))

        Dim units = JObject.Parse(IO.File.ReadAllText(Path.Combine(dir, "DataUnit.json")))("allUnit")
        Assert.Equal({"777", "555"}, {units(Player)("q")("qq").ToString(), units(Talent)("q")("qq").ToString()})
        Assert.Equal("99", JObject.Parse(IO.File.ReadAllText(Path.Combine(dir, "DataBuildTown.json")))("allBuild")("s01")("Loyal").ToString())
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The lover removed on the player's tab leaves the NPC's open tab too, so an edit there and
    ''' closing keep both sides apart.
    ''' </summary>
    <Fact>
    Public Sub ARelationChangedOnOneTabReachesTheOtherUnitsOpenTab()
        Dim dir As String = Nothing, tabs As List(Of TabPage) = Nothing
        Dim main = Started(dir, tabs)
        Dim up = Editor(tabs(0))
        up.tcMain.SelectedTab = up.tpRelation
        up.tvRelationship.SelectedNode = up.tvRelationship.Nodes(8).Nodes(0)
        Answering(Sub() up.tsmiRemoveRelation.PerformClick(), Press("Yes"))
        Editor(tabs(1)).q_qq.Text = "555"
        Answering(Sub() main.Close(), Press("OK"), Press("OK"))

        Dim units = JObject.Parse(IO.File.ReadAllText(Path.Combine(dir, "DataUnit.json")))("allUnit")
        Assert.Empty(units(Player)("x")("Lover"))
        Assert.Empty(units(Talent)("x")("Lover"))
        Assert.Equal("555", units(Talent)("q")("qq").ToString())
        Directory.Delete(dir, True)
    End Sub

End Class
