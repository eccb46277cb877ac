Namespace Common

    ''' <summary>
    ''' 一项后天气运（状态）：ID与剩余月数，-1为永久
    ''' </summary>
    Public Class StatusInfo
        Public Property ID As Integer
        Public Property Duration As Integer

        ''' <summary>
        ''' Declaring this constructor removes the parameterless one, so every StatusInfo is built
        ''' with both values given.
        ''' </summary>
        Public Sub New(ID As Integer, Duration As Integer)
            Me.ID = ID
            Me.Duration = Duration
        End Sub
    End Class

End Namespace
