Imports Newtonsoft.Json.Linq

''' <summary>
''' Hosts the editors as the editor program does: a tab for the player, one for an NPC and one for
''' the sect; closing lets each unit editor save and writes the save files back.
''' </summary>
Public Class MainForm
    Private ReadOnly _Folder As String
    Private ReadOnly _Info As SysInfo

    Public Sub New(folder As String, info As SysInfo)
        InitializeComponent()
        _Folder = folder
        _Info = info
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        OpenUnit(_Info._Player_Identity)
        OpenUnit(_Info.GlobalUnitUUIDIndex.First(Function(u) u <> _Info._Player_Identity))
        Dim school As New NewSchoolProperties With {.Dock = DockStyle.Fill}
        AddHandler school.OnUnitEditCallFromSchoolUnitList, AddressOf OpenUnit
        AddHandler school.SaveSchoolInfo, AddressOf SaveSchool
        Dim page As New TabPage("宗门")
        page.Controls.Add(school)
        tcEditors.TabPages.Add(page)
        tcEditors.SelectedTab = page
        school.SetInfomation(_Info, _Info.GlobalSchoolInfoList.Keys.First())
        tcEditors.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Selects the unit's tab, or opens one; the editor loads once its tab is shown.
    ''' </summary>
    Private Sub OpenUnit(uuid As String)
        Dim page As TabPage = tcEditors.TabPages.Cast(Of TabPage).FirstOrDefault(Function(p) p.Name = uuid)
        If page Is Nothing Then
            Dim unit As New UnitProperties(uuid, _Info.GlobalUnitList(uuid), _Info, uuid = _Info._Player_Identity) With {.Dock = DockStyle.Fill}
            AddHandler unit.OnUnitEditCallFromRelationShip, AddressOf OpenUnit
            AddHandler unit.OnNameChanges, AddressOf RenameUnit
            AddHandler unit.OnTargetUnitEdited, AddressOf ReloadUnit
            page = New TabPage(unit.TabName) With {.Name = uuid}
            page.Controls.Add(unit)
            tcEditors.TabPages.Add(page)
            tcEditors.SelectedTab = page
            unit.InitUnitData(_Info.JObjects)
        End If
        tcEditors.SelectedTab = page
    End Sub

    ''' <summary>
    ''' Another editor wrote this unit's side of a relation into the save objects: its open tab
    ''' reloads them, so that closing does not write the old record back.
    ''' </summary>
    Private Sub ReloadUnit(uuid As String)
        tcEditors.TabPages(uuid)?.Controls.OfType(Of UnitProperties).Single().ReNewAll()
    End Sub

    Private Sub RenameUnit(uuid As String, name As String)
        _Info.GlobalUnitList(uuid) = name
        tcEditors.TabPages(uuid).Text = name
    End Sub

    ''' <summary>
    ''' The sect's record goes back into allBuild, and each added or removed member's school id
    ''' follows.
    ''' </summary>
    Private Sub SaveSchool(id As String, school As SchoolInfo, changed As Dictionary(Of String, Integer), ifPrompt As Boolean)
        Dim town As JObject = _Info.JObjects(GetDataOrgFilenameIndex("DataBuildTown"))
        town("allBuild")(id) = JObject.FromObject(school)
        For Each unit In changed
            _Info.JObjects(GetDataOrgFilenameIndex("DataUnit"))("allUnit")(unit.Key)("u") = If(unit.Value = 1, id, "")
        Next
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        For Each unit In tcEditors.TabPages.Cast(Of TabPage).SelectMany(Function(p) p.Controls.OfType(Of UnitProperties))
            unit.DoUnitUpdate(True)
        Next
        SampleSave.Save(_Folder, _Info)
    End Sub

End Class
