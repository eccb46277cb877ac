Imports EnumaElish.Libs.Common

''' <summary>
''' 单位的后天气运列表，按存档顺序
''' </summary>
Public Class StatusInfoList
    Public Property Items As New List(Of StatusInfo)

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public ReadOnly Property StatusIDList As List(Of Integer)
        Get
            ' A new list is built on each read, in Items order with duplicates kept, so changing
            ' it leaves Items untouched.
            Return Items.Select(Function(s) s.ID).ToList()
        End Get
    End Property

    Public Function Contains(ID As Integer) As Boolean
        Return Items.Any(Function(s) s.ID = ID)
    End Function

    Public Sub RemoveByID(ID As Integer)
        ' Removes every entry with this ID, not only the first; an absent ID changes nothing.
        Items.RemoveAll(Function(s) s.ID = ID)
    End Sub

    Public Sub RemoveAt(index As Integer)
        Items.RemoveAt(index)
    End Sub
End Class
