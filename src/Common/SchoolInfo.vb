Namespace Common

    ''' <summary>
    ''' 一个宗门，即DataBuildTown中allBuild.宗门ID的记录，以ToObject读入、以JObject.FromObject写回，属性名即记录的键。
    ''' 成员：宗主NpcSchoolMain；BigElders两个大长老席位（职位10、11）；Elders五个长老席位（职位20-24）；
    ''' 核心弟子NpcInherit、内门弟子NpcIn、弟子NpcOut，弟子的职位在UnitPosts中
    ''' </summary>
    Public Class SchoolInfo
        ''' <summary>
        ''' Id is the key GetSchoolName looks up in GlobalSchoolNameList.
        ''' </summary>
        Public Property Id As String
        Public Property IsMain As Boolean
        ''' <summary>
        ''' 立场：1正 2魔
        ''' </summary>
        Public Property Stand As Integer
        Public Property FateID As Integer
        Public Property Loyal As Integer
        Public Property Reputation As Integer
        Public Property Prosperous As Integer
        Public Property Manors As Integer
        Public Property Mines As Integer
        Public Property Medicinas As Integer
        ''' <summary>
        ''' 玩家自订的宗派名与分舵名，空为未改
        ''' </summary>
        Public Property SchoolFixedNameAlter As String = String.Empty
        Public Property SchoolFixedAreaNameAlter As String = String.Empty
        ''' <summary>
        ''' 标语：Item1Type1、Item1Type2为特色ID，Item2Type1、Item2Type2为门规ID
        ''' </summary>
        Public Property Slogans As New Dictionary(Of String, Integer)
        Public Property NpcSchoolMain As String = String.Empty
        ''' <summary>
        ''' A big elder seat sits at index post - 10 and an elder seat at post - 20, so post 11 is
        ''' BigElders(1) and post 24 is Elders(4); a post past the list's count throws.
        ''' </summary>
        Public Property BigElders As New List(Of ElderSlot)
        Public Property Elders As New List(Of ElderSlot)
        ''' <summary>
        ''' The three disciple lists pair with UnitPosts: every ID in them needs an entry there,
        ''' because GetRoleAndPost reads the post for each disciple it finds.
        ''' </summary>
        Public Property NpcInherit As New List(Of String)
        Public Property NpcIn As New List(Of String)
        Public Property NpcOut As New List(Of String)
        ''' <summary>
        ''' 弟子的单位ID -> 职位(20-24)
        ''' </summary>
        Public Property UnitPosts As New Dictionary(Of String, Integer)
        ''' <summary>
        ''' 建筑ID -> 建筑的附加数据，原样保存（"1003"的[''].data为含departmentDatas的JSON文字）
        ''' </summary>
        Public Property AllBuildSub As New Dictionary(Of String, SchoolBuildSub)

        ''' <summary>
        ''' Both getters hand out the live lists, so a caller's change to a seat changes this
        ''' record.
        ''' </summary>
        Public Function GetBigElderList() As List(Of ElderSlot)
            Return BigElders
        End Function

        Public Function GetElderList() As List(Of ElderSlot)
            Return Elders
        End Function

        Public Function GetSchoolName(GInfo As SysInfo) As String
            Return GInfo.GlobalSchoolNameList(Id)
        End Function

        Public Function GetSchoolFixedNameAlter() As String
            Return SchoolFixedNameAlter
        End Function

        Public Sub SetSchoolFixedNameAlter(Name As String)
            SchoolFixedNameAlter = Name
        End Sub

        Public Function GetSchoolFixedAreaNameAlter() As String
            Return SchoolFixedAreaNameAlter
        End Function

        Public Sub SetSchoolFixedAreaNameAlter(Name As String)
            SchoolFixedAreaNameAlter = Name
        End Sub

        ''' <param name="Name">Item1Type1、Item1Type2、Item2Type1或Item2Type2</param>
        ''' <param name="GInfo">调用方传入，记录中已是ID，不需查表</param>
        Public Function GetSloganIndexByName(Name As String, GInfo As SysInfo) As Integer
            ' A name missing from Slogans throws KeyNotFoundException.
            Return Slogans(Name)
        End Function

        Public Sub SetSloganIndexByName(Name As String, Index As Integer)
            ' Adds the key if absent, otherwise overwrites its ID.
            Slogans(Name) = Index
        End Sub

        ''' <summary>
        ''' 把单位放到身份与职位上，先从原来的位置移除。宗主或席位上原有的人（含代理）降为招贤堂弟子
        ''' </summary>
        Public Sub AddUnit(UUID As String, Role As Integer, Post As Integer)
            ' Removing first makes this a move: a unit never sits in two places. For example,
            ' making an elder the head clears their old seat, then the old head drops to NpcOut
            ' with post 招贤堂.
            RemoveUnit(UUID)
            Select Case Role
                Case Roles.宗主
                    Demote(NpcSchoolMain)
                    NpcSchoolMain = UUID
                Case Roles.大长老, Roles.长老
                    ' ElderUnitData is a class, so slot refers to the object inside the list, and
                    ' the assignments below change the seat itself.
                    Dim slot As ElderUnitData = If(Role = Roles.大长老, BigElders(Post - Departments.大长老一), Elders(Post - Departments.招贤堂)).UnitData
                    ' Both the seated elder and the seat's agent are demoted, and the agent field
                    ' is then cleared, so the new holder has no agent.
                    Demote(slot.UnitID)
                    Demote(slot.AgentUnitID)
                    slot.UnitID = UUID
                    slot.AgentUnitID = String.Empty
                Case Else
                    ' Roles 4 to 6 pick a disciple list; any other role value gets Nothing here,
                    ' and the Add throws.
                    DiscipleList(Role).Add(UUID)
                    UnitPosts(UUID) = Post
            End Select
        End Sub

        Public Sub RemoveUnit(UUID As String)
            ' Clears the unit from every place it may hold; List.Remove drops only the first
            ' match, and an unknown ID changes nothing.
            If NpcSchoolMain = UUID Then NpcSchoolMain = String.Empty
            ' A unit is cleared from both halves of each seat, as elder and as agent.
            For Each slot As ElderSlot In BigElders.Concat(Elders)
                If slot.UnitData.UnitID = UUID Then slot.UnitData.UnitID = String.Empty
                If slot.UnitData.AgentUnitID = UUID Then slot.UnitData.AgentUnitID = String.Empty
            Next
            NpcInherit.Remove(UUID)
            NpcIn.Remove(UUID)
            NpcOut.Remove(UUID)
            UnitPosts.Remove(UUID)
        End Sub

        Public Function CheckIfExist(UUID As String) As Boolean
            ' True for any role above 0; GetRoleAndPost gives -1 for a unit outside the school.
            Return GetRoleAndPost(UUID).Role > 0
        End Function

        ''' <summary>
        ''' 宗主或某个长老席位上的人名，空席为空字符串
        ''' </summary>
        Public Function GetUnitNameByRoleAndPost(GInfo As SysInfo, Role As Integer, Post As Integer) As String
            Dim UUID As String = String.Empty
            Select Case Role
                Case Roles.宗主
                    UUID = NpcSchoolMain
                Case Roles.大长老
                    ' Holder falls back to the agent, so a seat run by an agent still shows a
                    ' name; roles other than 1 to 3 leave UUID empty.
                    UUID = BigElders(Post - Departments.大长老一).UnitData.Holder
                Case Roles.长老
                    UUID = Elders(Post - Departments.招贤堂).UnitData.Holder
            End Select
            Return UnitName(GInfo, UUID)
        End Function

        ''' <summary>
        ''' 单位的身份与职位；宗主职位为-1，不在宗门为(-1, -1)
        ''' </summary>
        Friend Function GetRoleAndPost(UUID As String) As (Role As Integer, Post As Integer)
            ' Checks run from head down through big elders, elders, then core, inner and outer
            ' disciples, and the first match wins. An empty UUID matches an empty head or any seat
            ' with an empty half.
            If NpcSchoolMain = UUID Then Return (Roles.宗主, -1)
            For i As Integer = 0 To BigElders.Count - 1
                If BigElders(i).UnitData.Holds(UUID) Then Return (Roles.大长老, Departments.大长老一 + i)
            Next
            For i As Integer = 0 To Elders.Count - 1
                If Elders(i).UnitData.Holds(UUID) Then Return (Roles.长老, Departments.招贤堂 + i)
            Next
            For Each Role As Integer In {Roles.核心弟子, Roles.内门弟子, Roles.弟子}
                ' An agent or disciple found here gets that list's role; a disciple with no
                ' UnitPosts entry throws KeyNotFoundException.
                If DiscipleList(Role).Contains(UUID) Then Return (Role, UnitPosts(UUID))
            Next
            Return (-1, -1)
        End Function

        ''' <summary>
        ''' 单位名，不在GlobalUnitList中的显示其ID
        ''' </summary>
        Friend Shared Function UnitName(GInfo As SysInfo, UUID As String) As String
            ' Falls back to the ID itself, so an unknown unit still shows something.
            Return If(GInfo.GlobalUnitList.ContainsKey(UUID), GInfo.GlobalUnitList(UUID), UUID)
        End Function

        Private Function DiscipleList(Role As Integer) As List(Of String)
            Select Case Role
                Case Roles.核心弟子
                    Return NpcInherit
                Case Roles.内门弟子
                    Return NpcIn
                Case Roles.弟子
                    Return NpcOut
            End Select
            ' Reached for any role other than the three disciple roles.
            Return Nothing
        End Function

        Private Sub Demote(UUID As String)
            ' Empty or Nothing is ignored, so demoting a vacant seat adds no one; anyone else
            ' joins NpcOut with post 招贤堂 (20).
            If String.IsNullOrEmpty(UUID) Then Return
            NpcOut.Add(UUID)
            UnitPosts(UUID) = Departments.招贤堂
        End Sub
    End Class

    ''' <summary>
    ''' 一个长老席位
    ''' </summary>
    Public Class ElderSlot
        ''' <summary>
        ''' Each new slot starts with an empty ElderUnitData, so a fresh seat reads as vacant.
        ''' </summary>
        Public Property UnitData As New ElderUnitData
    End Class

    ''' <summary>
    ''' 席位上的长老与代理长老的单位ID，空为无
    ''' </summary>
    Public Class ElderUnitData
        Public Property UnitID As String = String.Empty
        Public Property AgentUnitID As String = String.Empty

        ''' <summary>
        ''' 在任者：有长老时为长老，否则为代理
        ''' </summary>
        Friend Function Holder() As String
            ' With UnitID "" and AgentUnitID "b" this gives "b"; with both empty it gives "".
            Return If(String.IsNullOrEmpty(UnitID), AgentUnitID, UnitID)
        End Function

        Friend Function Holds(UUID As String) As Boolean
            ' True when the ID matches either half, so agents count as holding the seat.
            Return UnitID = UUID OrElse AgentUnitID = UUID
        End Function
    End Class

    Public Class SchoolBuildSub
        Public Property ObjData As New SchoolBuildObjData
    End Class

    ''' <summary>
    ''' AllObject为JObject；声明为Object，调用方以后期绑定读其中的值
    ''' </summary>
    Public Class SchoolBuildObjData
        ''' <summary>
        ''' Json.NET fills an Object-typed property from a JSON object as a JObject.
        ''' </summary>
        Public Property AllObject As Object
    End Class

End Namespace
