Namespace Common

    ''' <summary>
    ''' Fixed facts of the game's save: the order of its files, item categories, grades, body types
    ''' and the taoist-heart tables.
    ''' </summary>
    Public Module GameSaveOperator

        ''' <summary>
        ''' 存档文件按此顺序传入；索引7为DataBuildTown（宗门从中读取allBuild），其间的存档文件本库不读
        ''' </summary>
        Private ReadOnly DataOrgFilenames As String() = {"DataUnit", "DataWorld", "CacheData", Nothing, Nothing, Nothing, Nothing, "DataBuildTown"}

        ''' <summary>
        ''' 大境界即功法的境界
        ''' </summary>
        Private ReadOnly RealmNames As String() = DataOperator.GetSkillGradeList()
        Private ReadOnly StageNames As String() = {"初期", "中期", "后期"}
        ''' <summary>
        ''' Shared field initializers run in declaration order, so RealmNames must stay above this
        ''' line. The result is realm-major with three stages per realm: 练气初期, 练气中期, 练气后期, 筑基初期 and
        ''' so on, thirty names for the ten realms.
        ''' </summary>
        Private ReadOnly LevelNames As String() = (From realm In RealmNames From stage In StageNames Select realm & stage).ToArray()

        ''' <summary>
        ''' 储物戒指ID与其增加的背包格数
        ''' </summary>
        Private ReadOnly RingInvenSizes As New Dictionary(Of Integer, Integer) From {{40001, 10}, {40002, 20}, {40003, 30}}

        ''' <summary>
        ''' 体质，按b.index排列
        ''' </summary>
        Public SHLists As New List(Of String) From {"上古体质", "灵蕴体质"}

        ''' <summary>
        ''' 道心境界表，按cbTaoistHeartGrade的位置排列：境界值、境界恩泽状态、各位置的道心状态（0为无）
        ''' </summary>
        Public TaoistHeartGradeIndex As New List(Of Integer) From {-1, 0, 1, 2, 3, 4, 5}
        ''' <summary>
        ''' Both lists line up by position with TaoistHeartGradeIndex, so all three must keep one
        ''' length and order; position 4, for example, pairs grade 3 with status 9001 and effect
        ''' 9101.
        ''' </summary>
        Public TaoistHeartGradeStatusID As New List(Of Integer) From {0, 0, 0, 0, 9001, 9002, 9003}
        Public TaoistHeartLevelEffectID As New List(Of Integer) From {0, 9101, 9102, 0, 9101, 9102, 9103}

        ''' <summary>
        ''' 重伤/一丝元魂
        ''' </summary>
        Public ReviveStatusList As New List(Of Integer) From {2001, 2002}

        ''' <summary>
        ''' Unknown names give -1; Nothing matches the first empty slot and gives 3.
        ''' </summary>
        Public Function GetDataOrgFilenameIndex(name As String) As Integer
            Return Array.IndexOf(DataOrgFilenames, name)
        End Function

        ''' <summary>
        ''' 物品分类按ID首位：2丹药 3书籍 4装备 5材料 6道具 为0-4，其余（如货币）为5其他
        ''' </summary>
        Public Function GetItemCata(itemId As Integer) As Integer
            ' Takes the first digit of the absolute value: 40001 gives 4 and category 2, -5001
            ' gives 5 and category 3, and 0 gives category 5.
            Dim lead As Integer = AscW(CStr(Math.Abs(itemId))(0)) - AscW("0"c)
            Return If(lead >= 2 AndAlso lead <= 6, lead - 2, 5)
        End Function

        Public Function GetRingInvenSize(itemId As Integer) As Integer
            Dim size As Integer
            ' TryGetValue leaves size at 0 for any ID that is not in the ring table.
            RingInvenSizes.TryGetValue(itemId, size)
            Return size
        End Function

        ''' <summary>
        ''' 大境界，每个大境界含三个小境界：等级1-3为1，28-30为10
        ''' </summary>
        Public Function GetGradeID(grade As Integer) As Integer
            ' Integer division: grade 4 gives 3 \ 3 + 1 = 2, and grade 0 gives 1 because \
            ' truncates toward zero.
            Return (grade - 1) \ StageNames.Length + 1
        End Function

        Public Function GetLevelNameArray() As String()
            ' Returns a copy, so callers cannot change the module's own table.
            Return LevelNames.ToArray()
        End Function

        Public Function GetLevelNameByLevelID(id As Integer) As String
            ' Level IDs start at 1, so 1 is 练气初期; an ID outside 1 to the table length throws.
            Return LevelNames(id - 1)
        End Function

    End Module

End Namespace
