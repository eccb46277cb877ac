Namespace Common

    ''' <summary>
    ''' 道心：道心ID、境界值、该境界的道心状态与境界恩泽状态
    ''' </summary>
    Public Class TaoistHeartInfo
        Public Property TaoistID As Integer
        Public Property Grade As Integer
        Public Property CurrentGradeLevelStatusID As Integer()
        Public Property CurrentGradeEffectStatusID As Integer

        Public Sub New(TaoistID As Integer, Grade As Integer, StatusID As Integer(), EffectID As Integer)
            ' The constructor and SetTaoistHeart share one path, so an existing object can be
            ' reset in place with the same four values.
            SetTaoistHeart(TaoistID, Grade, StatusID, EffectID)
        End Sub

        Public Sub SetTaoistHeart(TaoistID As Integer, Grade As Integer, StatusID As Integer(), EffectID As Integer)
            Me.TaoistID = TaoistID
            Me.Grade = Grade
            ' The array is stored as given, so later changes to the caller's array show here too.
            CurrentGradeLevelStatusID = StatusID
            CurrentGradeEffectStatusID = EffectID
        End Sub
    End Class

End Namespace
