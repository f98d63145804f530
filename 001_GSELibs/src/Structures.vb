' One entry of SchoolInfo's allBuildSub map. Points and values are typed Object, so they keep
' whatever JSON shape arrives.
Option Explicit On
Imports Newtonsoft.Json

Namespace GSE.Libs
Public Class Structures
    <JsonProperty("addDay")>
    Property AddDay As Integer

    <JsonProperty("objData")>
    Property ObjData As ObjData

    <JsonProperty("points")>
    Property Points As Object

    <JsonProperty("id")>
    Property Id As String

    <JsonProperty("values")>
    Property Values As Object
End Class
End Namespace
