' Describes the JSON layout of a school record, using Newtonsoft.Json attribute mappings, and
' builds a display name from it. Nested parts come from ApprenticeModel, FightData, Structures,
' PropData, ObjData, aTask and Log. GetSchoolName walks the Values list in order. It passes each
' entry, as an integer, with a caller-supplied lookup to Naming.GetSchoolNameString and joins the
' pieces with no separator.
Option Explicit On
Imports System.Collections.Generic
Imports Newtonsoft.Json

Namespace GSE.Libs
''' <summary>
''' SchoolInfo.json Format Layout
''' </summary>
Public Class SchoolInfo
    <JsonProperty("money")>
    Public Property Money As Integer

    <JsonProperty("reputation")>
    Public Property Reputation As Integer

    <JsonProperty("npcSchoolMain")>
    Public Property NpcSchoolMain As String

    <JsonProperty("npcBigElders")>
    Public Property NpcBigElders As List(Of String)

    <JsonProperty("npcElders")>
    Public Property NpcElders As List(Of String)

    <JsonProperty("npcInherit")>
    Public Property NpcInherit As List(Of String)

    <JsonProperty("npcIn")>
    Public Property NpcIn As List(Of String)

    <JsonProperty("npcOut")>
    Public Property NpcOut As List(Of String)

    <JsonProperty("totalMember")>
    Public Property TotalMember As Integer

    <JsonProperty("faithMoney")>
    Public Property FaithMoney As Integer

    <JsonProperty("enemySchoolID")>
    Public Property EnemySchoolID As String

    ''' <summary>
    ''' These lists take Object, so nested JSON objects arrive as Newtonsoft.Json JObject instances
    ''' and scalars as plain primitives. Callers must inspect them at runtime.
    ''' </summary>
    <JsonProperty("punishUnit")>
    Public Property PunishUnit As List(Of Object)

    <JsonProperty("renegadeUnit")>
    Public Property RenegadeUnit As List(Of Object)

    <JsonProperty("arrestUnitTask")>
    Public Property ArrestUnitTask As List(Of Object)

    <JsonProperty("exitSchoolUnit")>
    Public Property ExitSchoolUnit As List(Of Object)

    <JsonProperty("honorUnit")>
    Public Property HonorUnit As List(Of Object)

    <JsonProperty("tasks")>
    Public Property Tasks As List(Of aTask)

    <JsonProperty("logs")>
    Public Property Logs As List(Of Log)

    <JsonProperty("intimToUnit")>
    Public Property IntimToUnit As Dictionary(Of String, Integer)

    <JsonProperty("areaPoints")>
    Public Property AreaPoints As List(Of String)

    <JsonProperty("propData")>
    Public Property PropData As PropData

    <JsonProperty("apprenticeModel")>
    Public Property ApprenticeModel As ApprenticeModel

    <JsonProperty("playerPostMoney")>
    Public Property PlayerPostMoney As Integer

    <JsonProperty("fightData")>
    Public Property FightData As FightData

    ''' <summary>
    ''' Keys are the property names of the allBuildSub JSON object, and each value is read as a
    ''' Structures record.
    ''' </summary>
    <JsonProperty("allBuildSub")>
    Public Property AllBuildSub As Dictionary(Of String, Structures)

    ''' <summary>
    ''' These four keys match those of Structures.
    ''' </summary>
    <JsonProperty("objData")>
    Property ObjData As ObjData

    <JsonProperty("points")>
    Property Points As List(Of String)

    <JsonProperty("id")>
    Property Id As String

    <JsonProperty("values")>
    Property Values As List(Of String)

    ''' <summary>
    ''' {School_Info.Name}
    ''' </summary>
    Function GetSchoolName(sinfo As Dictionary(Of Integer, String)) As String
        ' Starting from an empty string makes an empty Values list return "". Values itself must
        ' not be Nothing.
        Dim name As String = String.Empty
        For Each v In Values
            ' CInt throws on text that is not numeric. For example, Values ["3","7"] gives the
            ' piece for 3 followed directly by the piece for 7.
            name += Naming.GetSchoolNameString(CInt(v), sinfo)
        Next
        Return name
    End Function
End Class

End Namespace
