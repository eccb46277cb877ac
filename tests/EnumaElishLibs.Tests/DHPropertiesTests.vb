''' <summary>
''' Checks that DHProperties gives back loaded data: a seven-value list set with SetDHProper comes
''' back from GenerateCurrentProper with only the edited entries changed, a control never loaded
''' returns a default list, and a three-value list set before the control is shown is displayed by
''' ForceSetData and returned at positions 3 to 5.
''' </summary>
Public Class DHPropertiesTests

    Private Function Texts(dh As DHProperties) As String()
        Return {1, 2, 3}.Select(Function(i) Find(Of ComboBox)(dh, $"cbDHProper_{i}").Text).ToArray()
    End Function

    <Fact>
    Public Sub DialogGivesBackTheLoadedItemChangedOrANewOneWithDefaults()
        Dim item As New List(Of Integer) From {1, 5082066, 3, 2, 4, 6, 9}
        Dim dh As New DHProperties
        dh.SetDHProper(New List(Of Integer)(item))
        Using f = Host(dh)
            Assert.Equal({"枪", "拳", "指"}, Texts(dh))
            Find(Of ComboBox)(dh, "cbDHProper_2").SelectedIndex = 0
            ' Box 2 drives entry 4 of the list; index 0 gives value 1, so only the 4 becomes 1.
            Assert.Equal({1, 5082066, 3, 2, 1, 6, 9}, dh.GenerateCurrentProper())
        End Using

        Dim fresh As New DHProperties
        Using f = Host(fresh)
            Assert.Equal({"刀", "刀", "刀"}, Texts(fresh))
            Assert.Equal({1, 5082066, 1, 1, 1, 1, 0}, fresh.GenerateCurrentProper())
        End Using
    End Sub

    <Fact>
    Public Sub ThreeValuesShowAtForceSetDataBeforeTheControlIsShownAndComeBackAt3To5()
        Dim dh As New DHProperties
        dh.SetDHProper(New List(Of Integer)({3, 0, 5}))
        dh.ForceSetData()
        ' 0 is no weapon ID: its box shows nothing and the 0 comes back as it was.
        Assert.Equal({"剑", "", "掌"}, Texts(dh))
        Using f = Host(dh)
            Assert.Equal({"剑", "", "掌"}, Texts(dh))
            Find(Of ComboBox)(dh, "cbDHProper_3").SelectedIndex = 5
            ' Index 5 in box 3 comes back as 6, so a box's value is its index plus one, while the
            ' untouched 0 stays 0.
            Assert.Equal({3, 0, 6}, dh.GenerateCurrentProper().Skip(3).Take(3))
        End Using
    End Sub

End Class
