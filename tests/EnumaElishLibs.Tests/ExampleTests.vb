Imports System.IO

''' <summary>
''' The example program on a copy of the sample save: edits applied in its editors are in the save
''' files once its window closes.
''' </summary>
Public Class ExampleTests

    <Fact>
    Public Sub EditsAreInTheSaveFilesAfterTheWindowCloses()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        For Each file In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample"))
            IO.File.Copy(file, Path.Combine(dir, Path.GetFileName(file)))
        Next
        Dim info = EnumaElishExample.SampleSave.Load(dir, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tables.json"))
        Dim main As New EnumaElishExample.MainForm(dir, info)
        main.Show()
        Application.DoEvents()
        Dim editorTabs = Find(Of TabControl)(main, "tcEditors")
        Dim tabs = editorTabs.TabPages.Cast(Of TabPage).ToList()
        Assert.Equal({"王青云", "苏晚晴", "宗门"}, tabs.Select(Function(t) t.Text))
        Dim editors = tabs.Take(2).Select(Function(t) t.Controls.OfType(Of UnitProperties).Single()).ToList()
        editors(0).q_qq.Text = "777"
        editors(1).q_qq.Text = "555"
        editorTabs.SelectedIndex = 2
        Dim school = tabs(2).Controls.OfType(Of NewSchoolProperties).Single()
        school.tbLoyal.Text = "99"
        school.btnApplyModify.PerformClick()
        Answering(Sub() main.Close(), Press("OK"), Press("OK"))

        Dim units = JObject.Parse(IO.File.ReadAllText(Path.Combine(dir, "DataUnit.json")))("allUnit")
        Assert.Equal({"777", "555"}, {units(Player)("q")("qq").ToString(), units(Talent)("q")("qq").ToString()})
        Assert.Equal("99", JObject.Parse(IO.File.ReadAllText(Path.Combine(dir, "DataBuildTown.json")))("allBuild")("s01")("Loyal").ToString())
        Directory.Delete(dir, True)
    End Sub

End Class
