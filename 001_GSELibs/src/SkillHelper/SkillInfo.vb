' Plain data classes that Newtonsoft.Json fills from and writes to JSON with one-letter keys. The
' JsonProperty attributes, not the member names, decide the JSON layout. SkillDetail nests a
' SkillData under "q" and an ObjData under "r", and ObjData keeps its "allObject" content as a
' loose JObject instead of a typed class.
Imports Newtonsoft.Json

Namespace GSE.Libs.SkillHelper
    Public Class SkillEquipedInfo
        Public Property MainSkill As String = String.Empty
        Public Property SubSkill As String = String.Empty
        Public Property Ultimate As String = String.Empty
        Public Property BodyStep As String = String.Empty
        ''' <summary>
        ''' Starts with eight empty slots, so indexes 0 to 7 can be assigned directly without adding
        ''' entries first.
        ''' </summary>
        Public Property InnerFunctions As New List(Of String) From {"", "", "", "", "", "", "", ""}
    End Class

    Public Class SkillData
        <JsonProperty("q")>
        Public SoleID As String = String.Empty

        <JsonProperty("w")>
        Public Values As New List(Of Integer)

        <JsonProperty("e")>
        Public ValuesStr As String = String.Empty
    End Class

    Public Class AllObject
        <JsonProperty("")>
        Public Sao As Dictionary(Of String, String)
    End Class

    Public Class ObjData
        <JsonProperty("allObject")>
        Public AllObject As Newtonsoft.Json.Linq.JObject
    End Class

    Public Class SkillDetail
        <JsonProperty("q")>
        Public SkillData As New SkillData

        <JsonProperty("w")>
        Public Exp As Integer

        <JsonProperty("e")>
        Public CrazyID As Integer

        <JsonProperty("r")>
        Public ObjData As New ObjData
    End Class
End Namespace
