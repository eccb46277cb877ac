Imports Newtonsoft.Json.Linq

Namespace Common

    ''' <summary>
    ''' 编辑中单位的名字与逆天改命槽位
    ''' </summary>
    Public Class ModifiedData
        ''' <summary>
        ''' 原名的两部分(q.q)
        ''' </summary>
        Public ReadOnly Property OriginalName As String()
        ''' <summary>
        ''' 用于确认提示的全名
        ''' </summary>
        Public ReadOnly Property VerifyName As String
        ''' <summary>
        ''' 玩家逆天改命：槽位 -> 气运ID
        ''' </summary>
        Public Property ExistAddLucks As New Dictionary(Of Integer, Integer)
        Public Property AddLuck As Integer
        ''' <summary>
        ''' The collection properties start as empty instances, so callers can add to them without a
        ''' null check.
        ''' </summary>
        Public Property NPCAddLucks As New List(Of Integer)
        Public Property NPCAddLuck As Integer
        Public Property ReplaceAddLucks As New Dictionary(Of Integer, Integer)

        ''' <param name="UUID">单位ID</param>
        ''' <param name="NameParts">名字的两部分</param>
        ''' <param name="FullName">全名</param>
        ''' <param name="Renamed">是否已改名</param>
        Public Sub New(UUID As String, NameParts As JArray, FullName As String, Renamed As Boolean)
            ' ReadOnly auto-properties can only be set here, through their backing fields;
            ' ToObject turns a name array such as ["张","三"] into a two-element String array.
            _OriginalName = NameParts.ToObject(Of String())()
            _VerifyName = FullName
        End Sub
    End Class

End Namespace
