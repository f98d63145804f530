' Carries nineteen integer properties, from Sex and part choices to vertical offsets for the
' mouth, nose, eyes and eyebrows. Newtonsoft.Json maps each property to a one-letter key.
Imports Newtonsoft.Json

Namespace GSE.Libs
#Disable Warning IDE1006 ' 命名样式
Public Class _ModelData
    ''' <summary>
    ''' Keys follow the keyboard rows q through p, then a through l, in declaration order. Unset
    ''' properties serialize as 0.
    ''' </summary>
    <JsonProperty("q")> Public Property Sex As Integer
    <JsonProperty("w")> Public Property Hat As Integer
    <JsonProperty("e")> Public Property Hair As Integer
    <JsonProperty("r")> Public Property HairFront As Integer
    <JsonProperty("t")> Public Property Head As Integer
    <JsonProperty("y")> Public Property Eyebrows As Integer
    <JsonProperty("u")> Public Property Eyes As Integer
    <JsonProperty("i")> Public Property Nose As Integer
    <JsonProperty("o")> Public Property Mouth As Integer
    <JsonProperty("p")> Public Property Body As Integer
    <JsonProperty("a")> Public Property Back As Integer
    <JsonProperty("s")> Public Property Forehead As Integer
    <JsonProperty("d")> Public Property FaceFull As Integer
    <JsonProperty("f")> Public Property FaceLeft As Integer
    <JsonProperty("g")> Public Property FaceRight As Integer
    ''' <summary>
    ''' Offsets are ordinary integers, so negative values are accepted as they are.
    ''' </summary>
    <JsonProperty("h")> Public Property MouthOffsetY As Integer
    <JsonProperty("j")> Public Property NoseOffsetY As Integer
    <JsonProperty("k")> Public Property EyesOffsetY As Integer
    <JsonProperty("l")> Public Property EyebrowsOffsetY As Integer
End Class
#Enable Warning IDE1006 ' 命名样式
End Namespace
