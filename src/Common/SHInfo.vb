Namespace Common

    ''' <summary>
    ''' 体质记录(allUnit.uuid.b)
    ''' </summary>
    Public Class SHInfo
        ''' <summary>
        ''' Position in SHLists: 0 is 上古体质, 1 is 灵蕴体质.
        ''' </summary>
        Public Property index As Integer
    End Class

End Namespace
