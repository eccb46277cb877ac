Public Class ModMainTests

    <Fact>
    Public Sub WordWrapCountsChineseAsTwoFromTheSecondCharacter()
        Assert.Equal("ab中" & vbLf & "文cd汉" & vbLf & "字ef", modMain.WordWrap("ab中文cd汉字ef", 4))
        Assert.Equal("a中文" & vbLf & "b", modMain.WordWrap("a中文b", 4))
        Assert.Equal("全角，标点", modMain.WordWrap("全角，标点", 7))
    End Sub

End Class
