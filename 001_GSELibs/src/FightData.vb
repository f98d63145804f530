' Maps a JSON object whose "datas" array holds Data entries. Each entry has an integer id, a
' notice flag with its month, and a list of unit strings.
Option Explicit On
Imports System.Collections.Generic
Imports Newtonsoft.Json

Namespace GSE.Libs
Public Class FightData
    <JsonProperty("datas")>
    Public Property Datas As List(Of Data)

End Class
Public Class Data
    <JsonProperty("id")>
    Public Property Id As Integer

    <JsonProperty("isNotice")>
    Public Property IsNotice As Boolean

    <JsonProperty("noticeMonth")>
    Public Property NoticeMonth As Integer

    <JsonProperty("units")>
    Public Property Units As List(Of String)
End Class
End Namespace
