''' <summary>
''' Checks DataOperator.CheckAdvancedSearch against one unit parsed from JSON, mostly through Check,
''' which passes a single key and value as the whole criteria. Every criterion must hold, and an
''' empty dictionary, an empty value or an unknown key matches. Grade takes a minimum or a "min,max"
''' range. Trails and Hobby take "1,id" to require an id and "0,id" to exclude it.
''' </summary>
Public Class AdvancedSearchTests
    Private Shared ReadOnly Unit As UnitInfo = JObject.Parse("{""o"":""abc123"",""q"":{""q"":[""Li"",""Bai""],""r"":2,""d"":12,""f"":3,""g"":9,""h"":11,""i"":60,""qv"":[201,205,210]}}").ToObject(Of UnitInfo)

    Private Shared Function Check(key As String, value As String) As Boolean
        Return DataOperator.CheckAdvancedSearch(Unit, New Dictionary(Of String, String) From {{key, value}})
    End Function

    <Fact>
    Public Sub EmptyCriteriaMatchEveryUnit()
        Assert.True(DataOperator.CheckAdvancedSearch(Unit, New Dictionary(Of String, String)))
        Assert.True(Check("Gender", ""))
        Assert.True(Check("Unknown", "1"))
    End Sub

    <Fact>
    Public Sub GenderAndBeauty()
        Assert.True(Check("Gender", "2"))
        Assert.False(Check("Gender", "1"))
        Assert.True(Check("Beauty", "3"))
        Assert.False(Check("Beauty", "4"))
        Assert.True(Check("Beauty", "0"))
    End Sub

    <Fact>
    Public Sub GradeMinimumAndRange()
        Assert.True(Check("Grade", "12"))
        Assert.False(Check("Grade", "13"))
        Assert.True(Check("Grade", "10,12"))
        Assert.False(Check("Grade", "13,20"))
    End Sub

    <Fact>
    Public Sub TrailsIncludeAndExclude()
        ' Up to 7 is an inner trail (q.f), above 7 one of the two outer trails (q.g, q.h).
        Assert.True(Check("Trails", "1,3"))
        ' Traced with inner trail 3 and outer trails 9 and 11: id 4 is inner but is not 3, so
        ' requiring it fails. Id 10 is outer and matches neither 9 nor 11, so requiring it fails
        ' and excluding it holds.
        Assert.False(Check("Trails", "1,4"))
        Assert.True(Check("Trails", "1,11"))
        Assert.False(Check("Trails", "1,10"))
        Assert.False(Check("Trails", "0,3"))
        Assert.False(Check("Trails", "0,9"))
        Assert.True(Check("Trails", "0,10"))
    End Sub

    <Fact>
    Public Sub HobbyIncludeAndExclude()
        Assert.True(Check("Hobby", "1,205"))
        Assert.False(Check("Hobby", "1,202"))
        Assert.False(Check("Hobby", "0,210"))
        Assert.True(Check("Hobby", "0,202"))
    End Sub

    <Fact>
    Public Sub AllCriteriaMustHold()
        Dim c As New Dictionary(Of String, String) From {{"Gender", "2"}, {"Grade", "20"}}
        Assert.False(DataOperator.CheckAdvancedSearch(Unit, c))
    End Sub
End Class
