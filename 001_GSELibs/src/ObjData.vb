' Holds every JSON member of an object in one name-to-JToken dictionary, keeping unknown keys when
' serialized back.
Imports System.Collections.Generic
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace GSE.Libs
Public Class ObjData
    <JsonExtensionData> Public Property AllObject As Dictionary(Of String, JToken)
End Class
End Namespace
