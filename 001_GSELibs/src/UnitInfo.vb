' Maps a unit's JSON record, whose keys are short codes such as "q", "r" and "qv", onto UnitData,
' and wraps that record in UnitInfo together with the value under "o". UnitInfo.GetUnitName
' forwards to UnitData.GetUnitName.
Imports Newtonsoft.Json

Namespace GSE.Libs
    Public Class UnitData
        <JsonProperty("q")>
        Public Property UnitName As New List(Of String)

        <JsonProperty("r")>
        Public Property Gender As Integer

        <JsonProperty("d")>
        Public Property Grade As Integer

        <JsonProperty("f")>
        Public Property InTrail As Integer

        <JsonProperty("g")>
        Public Property OutTrail_1 As Integer

        <JsonProperty("h")>
        Public Property OutTrail_2 As Integer

        <JsonProperty("i")>
        Public Property Beauty As Integer

        <JsonProperty("qv")>
        Public Property Hobby As New List(Of Integer)

        ''' <summary>
        ''' Joins the first two name parts with no separator, so {"A","B"} gives "AB". Fewer than
        ''' two entries throws ArgumentOutOfRangeException, and any parts after the second are
        ''' ignored.
        ''' </summary>
        Public Function GetUnitName() As String
            Return String.Format("{0}{1}", UnitName(0), UnitName(1))
        End Function
    End Class

    Public Class UnitInfo
        <JsonProperty("q")>
        Public Property Unit As UnitData

        <JsonProperty("o")>
        Public Property UnitUUID As String

        ''' <summary>
        ''' Unit has no default value, so this throws NullReferenceException until Unit is set.
        ''' </summary>
        Public Function GetUnitName() As String
            Return Me.Unit.GetUnitName
        End Function

        Public Function GetUnitUUID() As String
            Return New String(Me.UnitUUID)
        End Function
    End Class
End Namespace
