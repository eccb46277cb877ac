Imports Newtonsoft.Json.Linq

''' <summary>
''' 单位的关系记录(allUnit.uuid.x)，以ToObject读入、以JToken.FromObject写回，公开属性即记录的键。
''' 列表中为单位ID；Parent固定两个位置，空为""；Married空为""；
''' OtherRelationships："a"为亲属的单位ID数组（只读），"d"为关系簿（单位ID -> 关系值），"e"为仇人（单位ID -> 值）
''' </summary>
Public Class RelationShip
    Public Property Parent As New List(Of String)
    Public Property Children As New List(Of String)
    Public Property Brother As New List(Of String)
    Public Property ParentBack As New List(Of String)
    Public Property ChildrenBack As New List(Of String)
    Public Property BrotherBack As New List(Of String)
    Public Property Lover As New List(Of String)
    Public Property Master As New List(Of String)
    Public Property Student As New List(Of String)
    Public Property Married As String = String.Empty
    ''' <summary>
    ''' Infos reads keys "a", "d" and "e" from this object; if "a" is missing, the copy in Infos
    ''' throws.
    ''' </summary>
    Public Property OtherRelationships As JObject
    ''' <summary>
    ''' 与主角的亲密度
    ''' </summary>
    Public Property IntimToPlayerUnit As Double

    ''' <summary>
    ''' 查名字用的数据表，不写入记录
    ''' </summary>
    Private _GBInfo As SysInfo

    ''' <summary>
    ''' 关系树的根节点，按Infos的序号
    ''' </summary>
    Private Shared ReadOnly RootTexts As String() = {"父母", "子女", "亲属", "兄弟姐妹", "义父母", "义子女", "结拜兄弟姐妹", "配偶", "道侣", "师父", "徒弟", "与主角亲密度", "关系簿", "仇人"}

    ''' <summary>
    ''' Must be called before any name lookup; until then _GBInfo is Nothing and the lookups throw.
    ''' </summary>
    Public Sub SetGlobalInfo(GInfo As SysInfo)
        _GBInfo = GInfo
    End Sub

    ''' <summary>
    ''' 单位名，空ID为空字符串，不在GlobalUnitList中的显示其ID
    ''' </summary>
    Public Function GetNameFromUUID(UUID As String) As String
        ' An empty ID returns itself unless GlobalUnitList has that key.
        Return If(_GBInfo.GlobalUnitList.ContainsKey(UUID), _GBInfo.GlobalUnitList(UUID), UUID)
    End Function

    ''' <summary>
    ''' GetNameFromUUID的反查：名字对应的单位ID，找不到时原样返回
    ''' </summary>
    Public Function GetUUIDFromName(Name As String) As String
        ' Scans in dictionary order, so when names repeat the first unit found wins; text that
        ' matches no name passes through, so a raw ID typed in stays usable.
        For Each unit As KeyValuePair(Of String, String) In _GBInfo.GlobalUnitList
            If unit.Value = Name Then Return unit.Key
        Next
        Return Name
    End Function

    Public Function GetPlayerUUID() As String
        Return _GBInfo._Player_Identity
    End Function

    ''' <summary>
    ''' 按关系树根节点的序号：0父母 1子女 2亲属（副本，只读） 3兄弟姐妹 4义父母 5义子女 6结拜 7配偶(Married)
    ''' 8道侣 9师父 10徒弟 11与主角亲密度 12关系簿("d") 13仇人("e")；列表与对象是记录本身，改动即改记录
    ''' </summary>
    Public Function Infos(index As Integer) As Object
        Select Case index
            Case 0 : Return Parent
            Case 1 : Return Children
            ' A copy, so changes to the returned list never reach the record.
            Case 2 : Return OtherRelationships("a").ToObject(Of List(Of String))()
            Case 3 : Return Brother
            Case 4 : Return ParentBack
            Case 5 : Return ChildrenBack
            Case 6 : Return BrotherBack
            ' Married and IntimToPlayerUnit come back as values, so unlike the lists, changing
            ' what is returned does not change the record.
            Case 7 : Return Married
            Case 8 : Return Lover
            Case 9 : Return Master
            Case 10 : Return Student
            Case 11 : Return IntimToPlayerUnit
            Case 12 : Return OtherRelationships("d")
            Case 13 : Return OtherRelationships("e")
        End Select
        ' Any index outside 0 to 13 throws.
        Throw New ArgumentOutOfRangeException(NameOf(index))
    End Function

    ''' <summary>
    ''' 关系树：14个根节点按Infos的序号，子节点与列表一一同序（空位为空文字）；
    ''' 配偶与亲密度各一个子节点，关系簿与仇人的子节点为"名字:值"
    ''' </summary>
    Public Function ToTreeNode() As TreeNode()
        Dim roots As New List(Of TreeNode)
        ' Root i must match Infos(i); root 2 falls to Case Else and lists the copied relatives.
        For i As Integer = 0 To RootTexts.Length - 1
            Dim root As New TreeNode(RootTexts(i))
            Select Case i
                Case 7
                    root.Nodes.Add(GetNameFromUUID(Married))
                Case 11
                    ' CStr formats the double with the current culture.
                    root.Nodes.Add(CStr(IntimToPlayerUnit))
                Case 12, 13
                    For Each p As JProperty In CType(Infos(i), JObject).Properties()
                        ' A relation-book entry shows as name:value, e.g. 张三:50.
                        root.Nodes.Add($"{GetNameFromUUID(p.Name)}:{p.Value}")
                    Next
                Case Else
                    ' An empty slot, such as a vacant Parent position, becomes a node with empty
                    ' text, so child positions stay in step with the list.
                    For Each UUID As String In CType(Infos(i), List(Of String))
                        root.Nodes.Add(GetNameFromUUID(UUID))
                    Next
            End Select
            roots.Add(root)
        Next
        Return roots.ToArray()
    End Function
End Class
