Imports Newtonsoft.Json

Namespace GSE.Libs
Public Class Naming
    Public Shared Function GetSchoolNameString(iValue As Integer, sinfo As Dictionary(Of Integer, String)) As String
        Dim ret As String = $"(Id:{iValue})"
        ' Known IDs return their name; unknown IDs return "(Id:5)".
        If sinfo.ContainsKey(iValue) Then Return sinfo(iValue)
        Return ret
    End Function
End Class
End Namespace
