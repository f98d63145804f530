Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace GSE.Libs.Common
    ''' <summary>
    ''' One entry of an inventory or storage list. w(0) is the kind (1 item, 2 skill book), w(1) the
    ''' item id and w(2) the amount; a 道魂 item (5082066) holds its three cells at w(3) to w(5).
    ''' Keys this class does not name are kept and written back as they were.
    ''' </summary>
    Public Class ItemInfo
        <JsonProperty("q")>
        Public Property q As String
        <JsonProperty("w")>
        Public Property w As List(Of Integer)
        <JsonProperty("e")>
        Public Property e As String = ""
        <JsonExtensionData>
        Public Property Others As New Dictionary(Of String, JToken)
    End Class
End Namespace
