Imports Newtonsoft.Json

Namespace GSE.Libs
Public Class Naming
    Public Shared Function GetSchoolNameString(iValue As Integer, sinfo As Dictionary(Of Integer, String)) As String
        Dim ret As String = $"(Id:{iValue})"
        ' Known names lose every "E"; unknown IDs return "(Id:5)".
        If sinfo.ContainsKey(iValue) Then Return sinfo(iValue).Replace("E", String.Empty)
        Return ret
    End Function
End Class
End Namespace
