''' <summary>
''' 道魂(物品ID 5082066)的三个兵器属性，w(3)到w(5)为兵器ID，名称与ID见DataOperator.WeaponList与WeaponIdxList
''' </summary>
Public Class DHProperties
    ' The item's seven w values: 1, 5082066, amount, three weapon IDs, w(6). A new 道魂 has
    ' amount 1, the first weapon three times and a w(6) of 0.
    Private _DHProper As New List(Of Integer)({1, 5082066, 1, DataOperator.WeaponIdxList(0), DataOperator.WeaponIdxList(0), DataOperator.WeaponIdxList(0), 0})

    ''' <summary>
    ''' 载入一件道魂的七个w值，或只载入三个兵器ID；控件显示时(或ForceSetData时)才显示
    ''' </summary>
    Public Sub SetDHProper(proper As List(Of Integer))
        If proper.Count = 3 Then
            ' Three IDs alone keep the amount and w(6) of a new 道魂.
            _DHProper = New List(Of Integer)({1, 5082066, 1, proper(0), proper(1), proper(2), 0})
        Else
            _DHProper = proper
        End If
    End Sub

    ''' <summary>
    ''' 立即显示载入的兵器，不必等控件显示
    ''' </summary>
    Public Sub ForceSetData()
        ShowDHProper()
    End Sub

    ''' <summary>
    ''' 道魂的七个w值：1, 5082066, 数量, 三个下拉框所选的兵器ID, 载入的w(6)
    ''' </summary>
    Public Function GenerateCurrentProper() As List(Of Integer)
        Dim res As New List(Of Integer)({1, 5082066, _DHProper(2), _DHProper(3), _DHProper(4), _DHProper(5), _DHProper(6)})
        For i As Integer = 1 To 3
            ' A box with nothing selected (a loaded ID missing from WeaponIdxList) gives back the
            ' loaded ID.
            With CType(Controls($"cbDHProper_{i}"), ComboBox)
                If .SelectedIndex >= 0 Then res(2 + i) = DataOperator.WeaponIdxList(.SelectedIndex)
            End With
        Next
        Return res
    End Function

    Private Sub ShowDHProper()
        For i As Integer = 1 To 3
            With CType(Controls($"cbDHProper_{i}"), ComboBox)
                .Items.Clear()
                .Items.AddRange(DataOperator.WeaponList.ToArray())
                .SelectedIndex = DataOperator.WeaponIdxList.IndexOf(_DHProper(2 + i))
            End With
        Next
    End Sub

    Private Sub DHProperties_Load(sender As Object, e As EventArgs) Handles Me.Load
        ShowDHProper()
    End Sub
End Class
