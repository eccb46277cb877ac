Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' The caller's part: reads the save files of a folder and the game's tables into a SysInfo, and
''' writes the save back.
''' </summary>
Public Module SampleSave

    ''' <summary>
    ''' The save files the controls read, each at the index GameSaveOperator gives it.
    ''' </summary>
    Public ReadOnly SaveFiles As String() = {"DataUnit", "DataWorld", "CacheData", "DataBuildTown"}

    ''' <summary>
    ''' The tables file is applied first; then the JObjects list is grown and filled. The name,
    ''' school and lookup lists are derived only after every save file is in place, since they index
    ''' into JObjects.
    ''' </summary>
    Public Function Load(folder As String, tablesFile As String) As SysInfo
        Dim info As New SysInfo
        JsonConvert.PopulateObject(File.ReadAllText(tablesFile), info)
        ' Sized from the highest index any save file maps to: DataBuildTown sits at 7, so eight
        ' empty objects are added, and any slot no save file names stays an empty object.
        Dim count As Integer = SaveFiles.Max(Function(n) GetDataOrgFilenameIndex(n)) + 1
        For i As Integer = 1 To count
            info.JObjects.Add(New JObject)
        Next
        For Each name As String In SaveFiles
            ' Each file is read from folder/name.json; a missing or malformed file stops loading
            ' with an exception.
            info.JObjects(GetDataOrgFilenameIndex(name)) = JObject.Parse(File.ReadAllText(Path.Combine(folder, name & ".json")))
        Next
        info._Player_Identity = CStr(info.JObjects(GetDataOrgFilenameIndex("CacheData"))("playerUnitID"))

        For Each unit As JProperty In info.JObjects(GetDataOrgFilenameIndex("DataUnit"))("allUnit").Children()
            ' A unit's name is its q.q array joined with no separator, e.g. ["张","三"] gives 张三,
            ' while GlobalUnitUUIDIndex keeps the order of allUnit.
            info.GlobalUnitList(unit.Name) = String.Concat(unit.Value("q")("q").Values(Of String)())
            info.GlobalUnitUUIDIndex.Add(unit.Name)
        Next
        For Each school As JProperty In info.JObjects(GetDataOrgFilenameIndex("DataBuildTown"))("allBuild").Children()
            info.GlobalSchoolInfoList(school.Name) = school.Value.ToObject(Of SchoolInfo)()
        Next
        For Each skill In info.IDSkillCataInfo
            ' Inverts IDSkillCataInfo: {101: 2, 102: 2} becomes {2: [101, 102]}, with IDs kept in
            ' the order they are enumerated.
            If Not info.IDSkillCataInfoOBS.ContainsKey(skill.Value) Then info.IDSkillCataInfoOBS(skill.Value) = New List(Of Integer)
            info.IDSkillCataInfoOBS(skill.Value).Add(skill.Key)
        Next
        ' The display lists hold "ID - name" text, e.g. key 7 with name X gives "7 - X".
        info.GlobalLuckList.AddRange(info.IDLuckList.Select(Function(l) $"{l.Key} - {l.Value}"))
        info.GlobalLuckIdIndex.AddRange(info.IDLuckList.Keys)
        info.GlobalLuckNameIndex.AddRange(info.IDLuckList.Values)
        info.GlobalAddLuckList.AddRange(info.IDAddLuckList.Select(Function(l) $"{l.Key} - {l.Value}"))
        info.GlobalStatusList.AddRange(info.IDStatusList.Select(Function(s) $"{s.Key} - {s.Value}"))
        info.GlobalInTrailList.AddRange(info.IDinTrailList.Values)
        info.GlobalOutTrailList.AddRange(info.IDoutTrailList.Values)
        info.GlobalTaoistTitleList.AddRange(info.IDTaoistTitleInfo.Values)
        Return info
    End Function

    Public Sub Save(folder As String, info As SysInfo)
        For Each name As String In SaveFiles
            ' Only the files named in SaveFiles are written back, each replacing its file in the
            ' folder with the current object.
            File.WriteAllText(Path.Combine(folder, name & ".json"), info.JObjects(GetDataOrgFilenameIndex(name)).ToString())
        Next
    End Sub

End Module
