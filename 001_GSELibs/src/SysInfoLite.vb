' Declares item categories with explicit integer values, plus a class of public fields that start
' empty and an initialization flag that starts false.
Imports System.Collections
Imports Newtonsoft.Json.Linq


Namespace GSE.Libs
Public Enum ItemCatagory
    Pills = 0
    Books = 1
    Equipment = 2
    Matrials = 3
    TrailItem = 4
    Other = 5
End Enum
Public Class SysInfoLite

    Public TempDir As String = String.Empty
    Public JObjects As IList(Of JObject) = New List(Of JObject)
    Public _Player_Identity As String
    Public Property isInitialized As Boolean = False


    Public GlobalUnitList As IDictionary(Of String, String) = New Dictionary(Of String, String)

    Public GlobalUnitAdvancedList As IDictionary(Of String, JObject) = New Dictionary(Of String, JObject)

    ''' <summary>
    ''' A list keeps insertion order and allows duplicate strings, unlike the dictionary keys above.
    ''' </summary>
    Public GlobalUnitUUIDIndex As IList(Of String) = New List(Of String)

End Class
End Namespace
