' Holds an index, an exp value and an integer list under JSON keys q, w and e, and SetDefault
' resets all three.
Imports Newtonsoft.Json

Namespace GSE.Libs
#Disable Warning IDE1006 ' 命名样式
Public Class SHInfo
    <JsonProperty("q")>
    Public index As Integer = Nothing
    <JsonProperty("w")>
    Public exp As Integer = Nothing
    <JsonProperty("e")>
    Public SHList As New List(Of Integer)
    Public Sub SetDefault(Optional ifFillSH As Boolean = False)
        index = 0
        exp = 0
        ' IIf builds both lists before keeping one.
        SHList = IIf(ifFillSH = True,
            New List(Of Integer)({582016, 582026, 582036, 582046, 582056}),
            New List(Of Integer)
        )
    End Sub
End Class
#Enable Warning IDE1006 ' 命名样式
End Namespace
