Namespace Common

    ''' <summary>
    ''' 一件物品：q为UUID，w为[种类(1物品/2功法), ID, 数量, 附加值...]，e为附加信息
    ''' </summary>
    Public Class ItemInfo
        Public Property q As String
        Public Property w As List(Of Integer)
        Public Property e As String = String.Empty
    End Class

End Namespace
