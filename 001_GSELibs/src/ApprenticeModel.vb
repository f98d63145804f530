' Holds a flat set of integers that Newtonsoft.Json reads and writes. Each property is bound to a
' one-letter JSON key equal to its own name in lower case.
Option Explicit On
Imports Newtonsoft.Json

Namespace GSE.Libs
''' <summary>
''' A key absent from the JSON leaves its property at 0, so an absent key looks the same as a stored
''' zero. A value that cannot convert to an integer makes Newtonsoft.Json raise an error.
''' </summary>
Public Class ApprenticeModel
    <JsonProperty("q")>
    Public Property Q As Integer

    <JsonProperty("w")>
    Public Property W As Integer

    <JsonProperty("e")>
    Public Property E As Integer

    <JsonProperty("r")>
    Public Property R As Integer

    <JsonProperty("t")>
    Public Property T As Integer

    <JsonProperty("y")>
    Public Property Y As Integer

    <JsonProperty("u")>
    Public Property U As Integer

    <JsonProperty("i")>
    Public Property I As Integer

    <JsonProperty("o")>
    Public Property O As Integer

    <JsonProperty("p")>
    Public Property P As Integer

    <JsonProperty("a")>
    Public Property A As Integer

    <JsonProperty("s")>
    Public Property S As Integer

    <JsonProperty("d")>
    Public Property D As Integer

    <JsonProperty("f")>
    Public Property F As Integer

    <JsonProperty("g")>
    Public Property G As Integer

    <JsonProperty("h")>
    Public Property H As Integer

    <JsonProperty("j")>
    Public Property J As Integer

    <JsonProperty("k")>
    Public Property K As Integer

    <JsonProperty("l")>
    Public Property L As Integer
End Class
End Namespace
