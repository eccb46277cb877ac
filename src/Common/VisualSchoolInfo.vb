Imports Newtonsoft.Json.Linq

Namespace Common

    ''' <summary>
    ''' 宗门成员列表的一行：身份、职位、名字、性别(1男 2女)、境界(从1起)、是否主角道侣；空位行的UUID为空
    ''' </summary>
    Public Class VisualSchoolInfo
        Public ReadOnly Property Role As Integer
        Public ReadOnly Property Post As Integer
        Public ReadOnly Property DisplayName As String
        Public ReadOnly Property Gender As Integer
        Public ReadOnly Property Grade As Integer
        Public ReadOnly Property IsLover As Boolean
        ''' <summary>
        ''' Only the first constructor sets UUID; the vacancy constructor leaves it empty, which is
        ''' how a vacant row is recognised.
        ''' </summary>
        Public ReadOnly Property UUID As String = String.Empty

        Public Sub New(GInfo As SysInfo, School As SchoolInfo, UUID As String)
            _UUID = UUID
            ' A UUID outside the school gets role and post -1 from GetRoleAndPost.
            With School.GetRoleAndPost(UUID)
                _Role = .Role
                _Post = .Post
            End With
            _DisplayName = SchoolInfo.UnitName(GInfo, UUID)
            Dim DataUnit As JObject = GInfo.JObjects(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit"))
            ' getProperty gives Nothing for a missing unit or key, and CInt(Nothing) is 0.
            _Gender = CInt(DataOperator.getProperty(DataUnit, $"allUnit.{UUID}.q.r"))
            _Grade = CInt(DataOperator.getProperty(DataUnit, $"allUnit.{UUID}.q.d"))
            ' The player's Lover list must exist; if the path is missing, Lovers is Nothing and
            ' the next line throws.
            Dim Lovers As JArray = DataOperator.getProperty(DataUnit, $"allUnit.{GInfo._Player_Identity}.x.Lover")
            _IsLover = Lovers.Values(Of String).Contains(UUID)
        End Sub

        ''' <summary>
        ''' 空位行
        ''' </summary>
        Public Sub New(Role As Integer, DisplayName As String, Post As Integer, Gender As Integer, Grade As Integer)
            _Role = Role
            _DisplayName = DisplayName
            _Post = Post
            _Gender = Gender
            _Grade = Grade
        End Sub
    End Class

End Namespace
