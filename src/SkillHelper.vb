Imports Newtonsoft.Json.Linq

''' <summary>
''' 功法记录(allUnit.uuid.k)与装配槽位
''' </summary>
Public Module SkillHelper

    ''' <summary>
    ''' Values: 3个头部值, 类型, 功法ID, 境界, n个词条ID, -1, n个参悟值
    ''' </summary>
    Public Class SkillData
        ''' <summary>
        ''' Identifies the skill record; the slots of SkillEquipedInfo hold these same values.
        ''' </summary>
        Public Property SoleID As String
        ''' <summary>
        ''' With two entries, Values holds 3+1+1+1+2+1+2 = 11 numbers: type at index 3, skill ID at
        ''' 4, realm at 5, entry IDs at 6 and 7, and -1 at 8.
        ''' </summary>
        Public Property Values As New List(Of Integer)
    End Class

    Public Class ObjData
        Public Property AllObject As JObject
    End Class

    Public Class SkillDetail
        Public Property SkillData As New SkillData
        Public Property ObjData As New ObjData
        Public Property Exp As Integer
        Public Property CrazyID As Integer
    End Class

    ''' <summary>
    ''' 已装配功法的SoleID：主武技、绝技、神通、身法与八个心法槽
    ''' </summary>
    Public Class SkillEquipedInfo
        Public Property MainSkill As String
        Public Property SubSkill As String
        Public Property Ultimate As String
        Public Property BodyStep As String
        ''' <summary>
        ''' Eight slots, indices 0 to 7, each Nothing until filled.
        ''' </summary>
        Public Property InnerFunctions As String() = New String(7) {}
    End Class

End Module
