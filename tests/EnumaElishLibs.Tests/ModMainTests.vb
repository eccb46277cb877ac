Public Class ModMainTests

    <Fact>
    Public Sub WordWrapCountsChineseAsTwoFromTheSecondCharacter()
        Assert.Equal("ab中" & vbLf & "文cd汉" & vbLf & "字ef", modMain.WordWrap("ab中文cd汉字ef", 4))
        Assert.Equal("a中文" & vbLf & "b", modMain.WordWrap("a中文b", 4))
        Assert.Equal("全角，标点", modMain.WordWrap("全角，标点", 7))
    End Sub

    <Fact>
    Public Sub ExtendedDrawTakesTheThirdFieldOrTheWholeText()
        Using lb As New ListBox, bmp As New Bitmap(200, 20), g As Graphics = Graphics.FromImage(bmp)
            lb.Items.AddRange({"712345 - 逆天改命·乾", "逆天 改命"})
            For i = 0 To 1
                modMain.LB_DrawItemEx(lb, New DrawItemEventArgs(g, lb.Font, New Rectangle(0, 0, 200, 20), i, DrawItemState.None))
            Next
        End Using
    End Sub

End Class
