Imports System.IO

''' <summary>
''' Exercises DataOperator's path-based JSON edits on small in-memory saves, plus its storage-list,
''' id, file and name helpers.
''' </summary>
Public Class DataOperatorTests
    ''' <summary>
    ''' A fresh token per call keeps tests from seeing each other's edits. Unit abc123 has a name
    ''' array q.q, a number q.d, an object array q.qb, a two-slot array f and a string a.
    ''' </summary>
    Private Shared Function SaveUnit() As JToken
        Return JObject.Parse("{""allUnit"":{""abc123"":{""q"":{""q"":[""Li"",""Bai""],""d"":3,""qb"":[{""q"":1}]},""f"":["""",""""],""a"":""""}}}")
    End Function

    Private Shared Function TownWith(items As String) As JToken
        ' The storage list is serialised compactly, and JsonConvert.ToString quotes and escapes
        ' it. As a result it sits as a JSON string under data, in the allObject entry whose name
        ' is empty.
        Dim data As String = New JObject(New JProperty("propData", New JObject(New JProperty("allProps", JArray.Parse(items))))).ToString(Newtonsoft.Json.Formatting.None)
        Return JObject.Parse("{""allBuild"":{""b1"":{""allBuildSub"":{""2011"":{""objData"":{""allObject"":{"""":{""data"":" & Newtonsoft.Json.JsonConvert.ToString(data) & "}}}}}}}}")
    End Function

    <Fact>
    Public Sub KeysAndArraysAreChangedInPlace()
        Dim j As JToken = SaveUnit()
        Assert.True(DataOperator.changeKeyValue(j, "allUnit.abc123.q", "d", 9))
        ' Keys pair with values by position. Since e and r are absent, the expected text shows
        ' them appended after the existing properties, while d keeps its place.
        Assert.True(DataOperator.changeKeyValue(j, "allUnit.abc123.q", {"e", "r"}, {4, 2}))
        Assert.True(DataOperator.changeKeyValueString(j, "allUnit.abc123", "a", "sk0001"))
        ' Indices 0 and 1 take the two JArray values, turning Li, Bai into Du, Fu.
        Assert.True(DataOperator.changeArrayItem(j, "allUnit.abc123.q.q", {0, 1}, New JArray("Du", "Fu")))
        Assert.True(DataOperator.changeArrayItem(j, "allUnit.abc123.f", {1}, {"sk0002"}))
        Assert.Equal("{""q"":[""Du"",""Fu""],""d"":9,""qb"":[{""q"":1}],""e"":4,""r"":2}", j.SelectToken("allUnit.abc123.q").ToString(Newtonsoft.Json.Formatting.None))
        Assert.Equal("sk0001", j.SelectToken("allUnit.abc123.a").ToString)
        Assert.Equal("sk0002", j.SelectToken("allUnit.abc123.f[1]").ToString)
        ' A path that is not there reports failure instead of throwing.
        Assert.False(DataOperator.changeKeyValue(j, "allUnit.nobody.q", "d", 1))
    End Sub

    <Fact>
    Public Sub PropertiesAreAddedReplacedAndRemoved()
        Dim j As JToken = SaveUnit()
        Assert.True(DataOperator.addProperty(j, "allUnit.abc123", "b", New JObject()))
        ' Adding an existing key fails, while replacePropertyWithExistCheck both replaces b and
        ' creates the missing n.
        Assert.False(DataOperator.addProperty(j, "allUnit.abc123", "b", New JObject()))
        Assert.True(DataOperator.replacePropertyWithExistCheck(j, "allUnit.abc123", "b", New JValue(5)))
        Assert.True(DataOperator.replacePropertyWithExistCheck(j, "allUnit.abc123", "n", New JValue(6)))
        Assert.True(DataOperator.replaceProperty(j, "allUnit.abc123", "a", New JValue("x")))
        Assert.True(DataOperator.checkKeyExist(j, "allUnit.abc123", "n"))
        Assert.Equal(5, CInt(DataOperator.getProperty(j, "allUnit.abc123", "b")))
        Assert.Equal("x", DataOperator.getProperty(j, "allUnit.abc123.a").ToString)
        Assert.True(DataOperator.removeProperty(j, "allUnit.abc123", {"b", "n"}))
        Assert.False(DataOperator.checkKeyExist(j, "allUnit.abc123", "n"))
        Assert.False(DataOperator.replaceProperty(j, "allUnit.abc123", "nothing", New JValue(1)))
        Assert.NotNull(DataOperator.getUnitInfo(j, "abc123"))
        ' For a root with no allUnit entry, the unit lookup yields False rather than a unit.
        Assert.False(DataOperator.getUnitInfo(New JObject(), "abc123"))
    End Sub

    <Fact>
    Public Sub ArrayItemsAreInsertedAddedReplacedAndRemoved()
        Dim j As JToken = SaveUnit()
        Assert.True(DataOperator.addArrayItem(j, "allUnit.abc123.q.qb", JObject.Parse("{""q"":2}")))
        ' addArrayItem appends and insertArrayItem prepends, so qb holds q values 0, 1, 2 before
        ' index 2 is set to 7 and index 1 gains key e.
        Assert.True(DataOperator.insertArrayItem(j, "allUnit.abc123.q.qb", JObject.Parse("{""q"":0}")))
        ' Plain values are written as well as tokens.
        Assert.True(DataOperator.replaceArrayKey(j, "allUnit.abc123.q.qb", 2, "q", 7))
        Assert.True(DataOperator.replaceArrayKey(j, "allUnit.abc123.q.qb", 1, "e", "note"))
        Assert.Equal("[0,1,7]", New JArray(j.SelectToken("allUnit.abc123.q.qb").Select(Function(t) t("q"))).ToString(Newtonsoft.Json.Formatting.None))
        Assert.Equal("note", j.SelectToken("allUnit.abc123.q.qb[1].e").ToString)
        ' Removing indices 2 and 0 from 0, 1, 7 leaves the single item with q 1 at index 0.
        Assert.True(DataOperator.removeArrayItem(j, "allUnit.abc123.q.qb", {2, 0}))
        Assert.Equal(1, CInt(j.SelectToken("allUnit.abc123.q.qb[0].q")))
        ' Index 5 is past the end of the one-item array, so the call reports False.
        Assert.False(DataOperator.replaceArrayKey(j, "allUnit.abc123.q.qb", 5, "q", New JValue(7)))
        Assert.True(DataOperator.addArrayItem(j, "allUnit.abc123.f", {"u1", "u2"}))
        ' Both values are appended after the two empty slots, giving four.
        Assert.Equal(4, j.SelectToken("allUnit.abc123.f").Count)
        ' Items are removed by value; a value not there is skipped.
        Assert.True(DataOperator.removeArrayItem(j, "allUnit.abc123.f", {"u1", "zz"}))
        Assert.Equal({"", "", "u2"}, j.SelectToken("allUnit.abc123.f").Select(Function(t) t.ToString).ToArray())
        Assert.True(DataOperator.replaceArray(j, "allUnit.abc123", "f", New JArray("z")))
        ' An empty path addresses the root, so top is created beside allUnit.
        Assert.True(DataOperator.replaceArray(j, "", "top", New JArray(1)))
        Assert.Equal("z", j.SelectToken("allUnit.abc123.f[0]").ToString)
        Assert.Equal(1, CInt(j.SelectToken("top[0]")))
    End Sub

    <Fact>
    Public Sub StorageItemsRoundTripThroughTheDataString()
        Dim town As JToken = TownWith("[{""q"":""aaaaaa"",""w"":[1,1011011,3],""e"":""""}]")
        Dim items As JArray = DataOperator.getStorageItems(town)
        Assert.Equal(1011011, CInt(items(0)("w")(1)))
        items.Add(JObject.Parse("{""q"":""bbbbbb"",""w"":[1,5011011,9],""e"":""x""}"))
        ' The edited array is written back as text, and the next read parses it afresh.
        Assert.True(DataOperator.setStorageItems(town, items))
        Dim again As JArray = DataOperator.getStorageItems(town)
        Assert.Equal(2, again.Count)
        Assert.Equal("x", again(1)("e").ToString)
        ' The save keeps the list as text.
        Assert.Equal(JTokenType.String, town.SelectToken("allBuild.b1.allBuildSub.2011.objData.allObject.['']").Item("data").Type)
        Assert.True(DataOperator.clearStorageItems(town))
        Assert.Empty(DataOperator.getStorageItems(town))
        ' A token without the town path makes both the read and the write yield False.
        Assert.False(DataOperator.getStorageItems(New JObject()))
        Assert.False(DataOperator.setStorageItems(New JObject(), New JArray()))
    End Sub

    <Fact>
    Public Sub GeneratedUUIDsAreSixCharsOfTheAlphabet()
        Dim ids As New List(Of String)
        For i = 1 To 20
            ids.Add(DataOperator.GenerateUUID())
            ' Twenty draws in a row check both the six-character alphabet and that no two ids
            ' repeat.
            Assert.Matches("^[a-zA-Z0-9]{6}$", ids.Last())
        Next
        ' Ids drawn within one millisecond differ too.
        Assert.Equal(20, ids.Distinct().Count())
    End Sub

    <Fact>
    Public Sub RootDataIsReadFromAFile()
        ' A temporary file is written and then removed, so the read goes through the real file
        ' system.
        Dim f As String = Path.GetTempFileName()
        File.WriteAllText(f, "{""gameLevel"":3}")
        Assert.Equal(3, CInt(DataOperator.getRootData(f)("gameLevel")))
        File.Delete(f)
    End Sub

    <Fact>
    Public Sub EnumNamesAndBeautyThresholds()
        Assert.Equal("困难", DataOperator.GetDifficultyName(2))
        Assert.Null(DataOperator.GetDifficultyName(6))
        Assert.Equal(5, DataOperator.GetSkillTypeNames().Length)
        Assert.Equal("心法", DataOperator.GetSkillTypeName(4))
        Assert.Equal("练气", DataOperator.GetSkillGradeList()(0))
        Assert.Equal("登仙", DataOperator.GetSkillGrade(10))
        ' Beauty thresholds rise from -120 at index 1 to 650 at index 6, and index 7 gives 0.
        Assert.Equal(-120, DataOperator.GetBeautyValueByIdx(1))
        Assert.Equal(650, DataOperator.GetBeautyValueByIdx(6))
        Assert.Equal(0, DataOperator.GetBeautyValueByIdx(7))
    End Sub
End Class
