''' <summary>
''' Checks DataOperator's dotted-path helpers on one small save: readers follow paths like
''' allUnit.ab12cd.q.d, optionally with a separate key, and give Nothing or False where a segment is
''' missing; writers succeed only where the parent exists and leave the save unchanged otherwise.
''' </summary>
Public Class DataOperatorTests

    Private Function Save() As JObject
        Return JObject.Parse("{""allUnit"":{""ab12cd"":{""a"":""S1"",""f"":["""",""S2""],""q"":{""d"":3,""qb"":[{""q"":7}]}}},""marks"":[1]}")
    End Function

    <Fact>
    Public Sub ReadsValuesAndContainersByDottedPathAndNothingWhereMissing()
        Dim o = Save()
        ' d is read back as a Long, so the expected value is 3L.
        Assert.Equal(3L, DataOperator.getProperty(o, "allUnit.ab12cd.q.d"))
        Assert.Equal("S1", DataOperator.getProperty(o, "allUnit.ab12cd", "a"))
        Assert.IsType(Of JArray)(DataOperator.getProperty(o, "allUnit.ab12cd.q.qb"))
        Assert.IsType(Of JObject)(DataOperator.getProperty(o, "allUnit.ab12cd", "q"))
        Assert.Null(DataOperator.getProperty(o, "allUnit.zz99zz.q"))
        ' The path runs into the string "a", so reading stops with Nothing rather than an error.
        Assert.Null(DataOperator.getProperty(o, "allUnit.ab12cd.a.b"))
        Assert.True(DataOperator.checkKeyExist(o, "allUnit.ab12cd", "q"))
        Assert.False(DataOperator.checkKeyExist(o, "allUnit.zz99zz", "q"))
        Assert.True(DataOperator.CheckContainsKey(o, "allUnit.ab12cd"))
        ' The trailing dot leaves an empty last segment, which counts as absent.
        Assert.False(DataOperator.CheckContainsKey(o, "allUnit."))
        Assert.Same(o("allUnit")("ab12cd"), DataOperator.getUnitInfo(o, "ab12cd"))
    End Sub

    <Fact>
    Public Sub WritesByDottedPathAndRefusesAMissingPlace()
        Dim o = Save()
        Assert.True(DataOperator.changeKeyValueString(o, "allUnit.ab12cd", "a", "S9"))
        Assert.True(DataOperator.changeArrayItem(o, "allUnit.ab12cd.f", {0}, {"S3"}))
        ' f has two elements, so index 2 is past the end and the write is refused.
        Assert.False(DataOperator.changeArrayItem(o, "allUnit.ab12cd.f", {2}, {"S4"}))
        Assert.True(DataOperator.replaceProperty(o, "allUnit.ab12cd", "x", New JObject From {{"m", "u"}}))
        Assert.False(DataOperator.replaceProperty(o, "allUnit.zz99zz", "x", New JObject))
        ' With two arguments the path names the array itself; with three, the empty path means the
        ' root, and pills is created there.
        Assert.True(DataOperator.replaceArray(o, "marks", New JArray(2, 3)))
        Assert.True(DataOperator.replaceArray(o, "", "pills", New JArray(4)))
        Assert.Equal("S9", o("allUnit")("ab12cd")("a").ToString())
        Assert.Equal({"S3", "S2"}, o("allUnit")("ab12cd")("f").ToObject(Of String())())
        Assert.Equal("u", o("allUnit")("ab12cd")("x")("m").ToString())
        Assert.Equal({2, 3}, o("marks").ToObject(Of Integer())())
        Assert.Equal({4}, o("pills").ToObject(Of Integer())())
        ' The refused replaceProperty on zz99zz did not create that unit.
        Assert.False(o("allUnit").Value(Of JObject)("zz99zz") IsNot Nothing)
    End Sub

End Class
