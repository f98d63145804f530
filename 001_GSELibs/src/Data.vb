' Newtonsoft.Json data contracts mapping camelCase JSON keys onto properties: a list of untyped
' props, a task record carrying nested ObjData, and a log entry with month, id and string values.
Imports Newtonsoft.Json
Imports System.Collections.Generic

Namespace GSE.Libs
Public Class PropData
    <JsonProperty("allProps")> Public Property AllProps As List(Of Object)
End Class

Public Class aTask
    <JsonProperty("id")> Public Property Id As Integer
    <JsonProperty("count")> Public Property Count As Integer
    <JsonProperty("playerCount")> Public Property PlayerCount As Integer
    <JsonProperty("objData")> Public Property ObjData As ObjData
End Class

Public Class Log
    <JsonProperty("month")> Public Property Month As Integer
    <JsonProperty("id")> Public Property Id As Integer
    <JsonProperty("values")> Public Property Values As List(Of String)
End Class
End Namespace
