' Stores eleven integers that Newtonsoft.Json reads and writes under one-letter keys: nine fields
' named as a three-by-three grid, plus DHPoint and DHMax. Callers either reset them with
' SetDefault or load them by position with SetData.
Imports Newtonsoft.Json

Namespace GSE.Libs
#Disable Warning IDE1006 ' 命名样式
Public Class DHInfo
    <JsonProperty("q")>
    Public Proper11 As Integer = Nothing
    <JsonProperty("y")>
    Public Proper12 As Integer = Nothing
    <JsonProperty("u")>
    Public Proper13 As Integer = Nothing
    <JsonProperty("w")>
    Public Proper21 As Integer = Nothing
    <JsonProperty("i")>
    Public Proper22 As Integer = Nothing
    <JsonProperty("o")>
    Public Proper23 As Integer = Nothing
    <JsonProperty("e")>
    Public Proper31 As Integer = Nothing
    <JsonProperty("p")>
    Public Proper32 As Integer = Nothing
    <JsonProperty("a")>
    Public Proper33 As Integer = Nothing
    <JsonProperty("r")>
    Public DHPoint As Integer = Nothing
    <JsonProperty("t")>
    Public DHMax As Integer = Nothing
    Public Sub SetDefault()
        Proper11 = 0
        Proper12 = 0
        Proper13 = 0
        Proper21 = 0
        Proper22 = 0
        Proper23 = 0
        Proper31 = 0
        Proper32 = 0
        Proper33 = 0
        DHPoint = 150
        DHMax = 0 'Unknown Meaning
    End Sub
    ''' <summary>
    ''' Reads indexes 0 to 10 in field order. A shorter list throws partway through, leaving the
    ''' earlier fields already overwritten.
    ''' </summary>
    Public Sub SetData(IL As List(Of Integer))
        Proper11 = IL(0)
        Proper12 = IL(1)
        Proper13 = IL(2)
        Proper21 = IL(3)
        Proper22 = IL(4)
        Proper23 = IL(5)
        Proper31 = IL(6)
        Proper32 = IL(7)
        Proper33 = IL(8)
        DHPoint = IL(9)
        DHMax = IL(10)
    End Sub
    ''' <summary>
    ''' Any zero among Proper11, Proper21 and Proper31 makes the product zero, so the values 1, 2, 0
    ''' give False.
    ''' </summary>
    Public Function IfIllegal() As Boolean
        Return Proper11 * Proper21 * Proper31 <> 0
    End Function
End Class
#Enable Warning IDE1006 ' 命名样式
End Namespace
