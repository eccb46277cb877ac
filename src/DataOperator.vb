Imports Newtonsoft.Json.Linq

''' <summary>
''' JSON helpers for the save objects: paths are dot-separated keys, and "" is the object itself.
''' </summary>
Public Module DataOperator

    ''' <summary>
    ''' 道魂属性可选的兵器，名称与ID按位置对应
    ''' </summary>
    Public WeaponList As New List(Of String) From {"刀", "枪", "剑", "拳", "掌", "指"}
    ''' <summary>
    ''' Aligned with WeaponList by position: index i names WeaponIdxList(i), so both lists must keep
    ''' the same length and order.
    ''' </summary>
    Public WeaponIdxList As New List(Of Integer) From {1, 2, 3, 4, 5, 6}

    ''' <summary>
    ''' 建木仓库在DataBuildTown中的位置
    ''' </summary>
    Private Const StoragePath As String = "allProps"

    ''' <summary>
    ''' 技艺ID与满经验值，丹方ID
    ''' </summary>
    Private ReadOnly ArtistrySkillIDs As Integer() = {1, 2, 3, 4, 5, 6}
    Private Const ArtistryFullExp As Integer = 9999999
    Private ReadOnly PillFormulaIDs As Integer() = {20001, 20002, 20003, 20004, 20005, 20006}

    Private ReadOnly SkillTypeNames As String() = {"武技/灵技", "绝技", "身法", "心法", "神通"}
    Private ReadOnly SkillGradeNames As String() = {"练气", "筑基", "金丹", "元婴", "化神", "炼虚", "合体", "大乘", "渡劫", "飞升"}

    ''' <summary>
    ''' Walks the keys of path from obj; Nothing when a key is missing or the way passes a value.
    ''' </summary>
    Private Function SelectPath(obj As JToken, path As String) As JToken
        Dim cur As JToken = obj
        ' An empty path returns obj as it is, including Nothing.
        If String.IsNullOrEmpty(path) Then Return cur
        For Each key As String In path.Split("."c)
            ' With "allUnit.abc.q.x", if q holds a plain value the walk stops here with Nothing,
            ' because x cannot be looked up in it; keys that contain a dot cannot be reached.
            If TypeOf cur IsNot JObject Then Return Nothing
            cur = CType(cur, JObject)(key)
            If cur Is Nothing Then Return Nothing
        Next
        Return cur
    End Function

    ''' <summary>
    ''' 读取路径上的值：普通值返回其本身，对象与数组返回JToken，路径不存在返回Nothing
    ''' </summary>
    Public Function getProperty(obj As JToken, path As String) As Object
        Dim t As JToken = SelectPath(obj, path)
        ' A JSON null is also a JValue and returns Nothing, the same as a missing path.
        If TypeOf t Is JValue Then Return CType(t, JValue).Value
        Return t
    End Function

    Public Function getProperty(obj As JToken, path As String, key As String) As Object
        ' The key also goes through SelectPath, so it may itself be a dotted path below path.
        Return getProperty(SelectPath(obj, path), key)
    End Function

    Public Function checkKeyExist(obj As JToken, path As String, key As String) As Boolean
        Return CheckContainsKey(SelectPath(obj, path), key)
    End Function

    Public Function CheckContainsKey(token As JToken, key As String) As Boolean
        ' A key holding JSON null still counts as present, since the object returns a null-typed
        ' JValue rather than Nothing.
        Return token IsNot Nothing AndAlso SelectPath(token, key) IsNot Nothing
    End Function

    Public Function changeKeyValueString(obj As JToken, path As String, key As String, value As String) As Boolean
        ' The value is always stored as a JSON string, so "5" stays the text "5".
        Return replaceProperty(obj, path, key, New JValue(value))
    End Function

    Public Function changeArrayItem(obj As JToken, path As String, indexes As Integer(), values As String()) As Boolean
        Dim arr = TryCast(SelectPath(obj, path), JArray)
        If arr Is Nothing Then Return False
        For i As Integer = 0 To indexes.Length - 1
            ' Pairs are written in order, so writes made for earlier pairs stay when a later index
            ' is out of range and False is returned.
            If indexes(i) < 0 OrElse indexes(i) >= arr.Count Then Return False
            arr(indexes(i)) = values(i)
        Next
        Return True
    End Function

    Public Function replaceProperty(obj As JToken, path As String, key As String, token As JToken) As Boolean
        Dim parent = TryCast(SelectPath(obj, path), JObject)
        If parent Is Nothing Then Return False
        ' A missing key is added; an existing one is replaced.
        parent(key) = token
        Return True
    End Function

    Public Function replaceArray(obj As JToken, path As String, array As JArray) As Boolean
        Dim split As Integer = path.LastIndexOf("."c)
        ' "a.b.c" splits into path "a.b" and key "c"; a path with no dot, such as "c", gives path
        ' "" and key "c", so the parent is obj itself.
        Return replaceArray(obj, If(split < 0, "", path.Substring(0, split)), path.Substring(split + 1), array)
    End Function

    Public Function replaceArray(obj As JToken, path As String, key As String, array As JArray) As Boolean
        Return replaceProperty(obj, path, key, array)
    End Function

    Public Function getUnitInfo(obj As JToken, uuid As String) As JObject
        ' Nothing when the unit is absent or its entry is not an object.
        Return TryCast(SelectPath(obj, $"allUnit.{uuid}"), JObject)
    End Function

    Public Function getStorageItems(DataBuildTown As JObject) As JArray
        Return TryCast(SelectPath(DataBuildTown, StoragePath), JArray)
    End Function

    Public Function clearStorageItems(DataBuildTown As JObject) As Boolean
        ' StoragePath has no dot, so allProps is set on DataBuildTown directly, created if
        ' missing; False only when DataBuildTown is Nothing.
        Return replaceArray(DataBuildTown, StoragePath, New JArray())
    End Function

    Public Function GenerateUUID() As String
        ' The "N" format gives 32 hex digits with no hyphens.
        Return Guid.NewGuid().ToString("N")
    End Function

    ''' <summary>
    ''' 全部技艺，均为满经验
    ''' </summary>
    Public Function GetAllArtistrySkill() As JArray
        Dim res As New JArray
        For Each id As Integer In ArtistrySkillIDs
            ' Each entry has the form {"id": 1, "exp": 9999999}.
            res.Add(New JObject From {{"id", id}, {"exp", ArtistryFullExp}})
        Next
        Return res
    End Function

    ''' <summary>
    ''' 全部丹方
    ''' </summary>
    Public Function GetAllPillFormula() As JArray
        ' A new array is built on each call, so callers can change it without sharing.
        Return New JArray(PillFormulaIDs)
    End Function

    ''' <summary>
    ''' 功法类型名，类型从1开始
    ''' </summary>
    Public Function GetSkillTypeNames() As String()
        ' Both getters return the arrays themselves; GameSaveOperator's RealmNames holds the same
        ' grade array, so changing an element changes it there too.
        Return SkillTypeNames
    End Function

    Public Function GetSkillTypeName(type As Integer) As String
        ' Types are 1-based: type 1 is the first name, and 0 or anything past the end throws.
        Return SkillTypeNames(type - 1)
    End Function

    ''' <summary>
    ''' 功法境界名，境界从1开始
    ''' </summary>
    Public Function GetSkillGradeList() As String()
        Return SkillGradeNames
    End Function

    Public Function GetSkillGrade(grade As Integer) As String
        Return SkillGradeNames(grade - 1)
    End Function

End Module
