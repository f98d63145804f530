Imports Newtonsoft.Json.Linq

Namespace GSE.Libs.Common
    ''' <summary>
    ''' What a unit held when it was loaded, kept to verify and report the edits made to it.
    ''' </summary>
    Public Class ModifiedData
        ''' <summary>
        ''' The unit's name as loaded; the key of the rename notices.
        ''' </summary>
        Public ReadOnly Property VerifyName As String
        ''' <summary>
        ''' The two parts of the name (q.q) as loaded.
        ''' </summary>
        Public ReadOnly Property OriginalName As New List(Of String)
        ''' <summary>
        ''' How many playerLog.upGrade entries the player has.
        ''' </summary>
        Public Property AddLuck As Integer
        ''' <summary>
        ''' upGrade key -> luck id as loaded.
        ''' </summary>
        Public ReadOnly Property ExistAddLucks As New Dictionary(Of Integer, Integer)
        ''' <summary>
        ''' Luck ids replaced on apply: old id -> new id.
        ''' </summary>
        Public ReadOnly Property ReplaceAddLucks As New Dictionary(Of Integer, Integer)

        Public Sub New(UnitID As String, NameParts As JArray, Name As String, Modified As Boolean)
            For Each part In NameParts
                OriginalName.Add(part.ToString)
            Next
            VerifyName = Name
        End Sub
    End Class
End Namespace
