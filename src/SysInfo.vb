Imports EnumaElish.Libs.Common
Imports Newtonsoft.Json.Linq

''' <summary>
''' 游戏数据表与存档，由调用方填好后交给各编辑控件
''' </summary>
Public Class SysInfo
    ''' <summary>
    ''' 主角的单位ID
    ''' </summary>
    Public _Player_Identity As String
    ''' <summary>
    ''' 存档文件，顺序见GameSaveOperator.GetDataOrgFilenameIndex
    ''' </summary>
    Public Property JObjects As New List(Of JObject)

    ''' <summary>
    ''' 单位ID -> 名字；GlobalUnitUUIDIndex按同一顺序列出单位ID
    ''' </summary>
    Public Property GlobalUnitList As New Dictionary(Of String, String)
    ''' <summary>
    ''' Kept as a separate list, it matches GlobalUnitList's order only while every unit is added to
    ''' both together. Like every table here, it starts empty and never Nothing.
    ''' </summary>
    Public Property GlobalUnitUUIDIndex As New List(Of String)

    ''' <summary>
    ''' 宗门ID -> 名字；灵阁、特性、门规：ID -> 名字
    ''' </summary>
    Public Property GlobalSchoolNameList As New Dictionary(Of String, String)
    ''' <summary>
    ''' 宗门ID -> 宗门记录（allBuild中的一项）
    ''' </summary>
    Public Property GlobalSchoolInfoList As New Dictionary(Of String, SchoolInfo)
    ''' <summary>
    ''' These three are keyed by Integer, unlike the String-keyed school tables above.
    ''' </summary>
    Public Property GlobalSchoolFateList As New Dictionary(Of Integer, String)
    Public Property GlobalSchoolFeatureList As New Dictionary(Of Integer, String)
    Public Property GlobalSchoolRegulationList As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' 物品分类(0-5) -> 物品ID -> 名字；特殊物品ID -> 附加值个数(0/1/2)
    ''' </summary>
    Public Property IDAllItemInfo As New Dictionary(Of Integer, Dictionary(Of Integer, String))
    ''' <summary>
    ''' The item editor treats an ID missing here as 0. For 1 or 2 it adds a fresh entry of amount 1
    ''' with that many extra values of 100.
    ''' </summary>
    Public Property IDSpecialItemInfo As New Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' 功法ID -> 类型 / 名字；类型 -> 功法ID；功法ID -> 词条ID -> 词条名
    ''' </summary>
    Public Property IDSkillCataInfo As New Dictionary(Of Integer, Integer)
    Public Property IDSkillNameInfo As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Reverses IDSkillCataInfo, so a skill ID listed under type t should map back to t there.
    ''' </summary>
    Public Property IDSkillCataInfoOBS As New Dictionary(Of Integer, List(Of Integer))
    ''' <summary>
    ''' The inner keys are the entry IDs that SkillData.Values stores after the realm.
    ''' </summary>
    Public Property IDSkillProperInfo As New Dictionary(Of Integer, Dictionary(Of Integer, String))

    ''' <summary>
    ''' 先天气运
    ''' </summary>
    Public Property IDLuckList As New Dictionary(Of Integer, String)
    Public Property GlobalLuckList As New List(Of String)
    ''' <summary>
    ''' Filled separately from GlobalLuckNameIndex, so position i names the luck whose ID is at
    ''' position i only when both are built in step.
    ''' </summary>
    Public Property GlobalLuckIdIndex As New List(Of Integer)
    Public Property GlobalLuckNameIndex As New List(Of String)

    ''' <summary>
    ''' 逆天改命，GlobalAddLuckList的项为"ID - 名字"
    ''' </summary>
    Public Property IDAddLuckList As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Keyed by the same IDs as IDAddLuckList.
    ''' </summary>
    Public Property IDAddLuckDescList As New Dictionary(Of Integer, String)
    Public Property GlobalAddLuckList As New List(Of String)

    ''' <summary>
    ''' 后天气运（状态），GlobalStatusList的项为"ID - 名字"，与IDStatusDesc同序
    ''' </summary>
    Public Property IDStatusList As New Dictionary(Of Integer, String)
    Public Property IDStatusDesc As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' For example, the status with ID 12 appears as "12 - " followed by its name from
    ''' IDStatusList.
    ''' </summary>
    Public Property GlobalStatusList As New List(Of String)

    ''' <summary>
    ''' 内外踪迹与爱好（爱好ID从201起）
    ''' </summary>
    Public Property IDinTrailList As New Dictionary(Of Integer, String)
    Public Property GlobalInTrailList As New List(Of String)
    Public Property IDoutTrailList As New Dictionary(Of Integer, String)
    Public Property GlobalOutTrailList As New List(Of String)
    ''' <summary>
    ''' Has no ID table beside it, unlike the trail lists.
    ''' </summary>
    Public Property GlobalHobbyList As New List(Of String)

    ''' <summary>
    ''' 道号与道心；道心ID -> 道心功法状态ID
    ''' </summary>
    Public Property IDTaoistTitleInfo As New Dictionary(Of Integer, String)
    Public Property GlobalTaoistTitleList As New List(Of String)
    Public Property IDTaoistHeartInfo As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' The value is a status ID, the same kind of key that IDStatusList uses.
    ''' </summary>
    Public Property IDTaoistHeartSkillInfo As New Dictionary(Of Integer, Integer)
End Class
