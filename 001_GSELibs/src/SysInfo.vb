' Holds shared lookup state as public, mutable fields: integer-keyed tables that map IDs to names
' or other values, string-keyed tables of school and unit records, and plain lists. Every field
' except _Player_Identity is initialised, so the collections start empty rather than Nothing and
' can be filled or read without null checks. The class has no methods, so whatever code holds the
' instance must fill the tables before any lookup. Reading a missing key through a dictionary
' indexer throws KeyNotFoundException, and calling Add with a key that is already present throws
' ArgumentException.
Imports GSE.Libs.SkillHelper
Imports Newtonsoft.Json.Linq

Namespace GSE.Libs
    Public Class SysInfo
        Public TempDir As String = String.Empty


        Public JObjects As IList(Of JObject) = New List(Of JObject)

        Public IDLuckList As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        Public IDAddLuckList As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        ''' <summary>
        ''' Each key maps to its own list, and no lists exist at first, so a new List(Of Integer)
        ''' must be stored for a key before values are appended to it.
        ''' </summary>
        Public IDAddLuckUpgradeMapper As IDictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))

        Public IDinTrailList As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        Public IDoutTrailList As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        Public IDHobbyList As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)
        ''' <summary>
        ''' Two-level table in which the outer key selects an inner dictionary, which must be
        ''' created and stored before entries can go into it.
        ''' </summary>
        Public IDAllItemInfo As IDictionary(Of Integer, Dictionary(Of Integer, String)) = New Dictionary(Of Integer, Dictionary(Of Integer, String))
        Public IDSpecialItemInfo As IDictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)

        Public IDSkillNameInfo As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)
        Public IDSkillCataInfo As IDictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
        ''' <summary>
        ''' Like IDAddLuckUpgradeMapper, each key needs its own list created before it can hold
        ''' values.
        ''' </summary>
        Public IDSkillCataInfoOBS As IDictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))
        Public IDSkillProperInfo As IDictionary(Of Integer, Dictionary(Of Integer, String)) = New Dictionary(Of Integer, Dictionary(Of Integer, String))

        Public IDNamingInfo As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        Public GlobalSchoolInfoList As IDictionary(Of String, SchoolInfo) = New Dictionary(Of String, SchoolInfo)
        Public GlobalSchoolNameList As IDictionary(Of String, String) = New Dictionary(Of String, String)

        Public GlobalUnitList As IDictionary(Of String, String) = New Dictionary(Of String, String)
        ''' <summary>
        ''' Shares its string key type with GlobalUnitList but stores whole UnitInfo records instead
        ''' of strings.
        ''' </summary>
        Public GlobalUnitAdvancedList As IDictionary(Of String, UnitInfo) = New Dictionary(Of String, UnitInfo)
        Public GlobalUnitUUIDIndex As IList(Of String) = New List(Of String)

        Public GlobalInTrailList As IList(Of String) = New List(Of String)
        Public GlobalOutTrailList As IList(Of String) = New List(Of String)

        Public GlobalLuckIdIndex As IList(Of Integer) = New List(Of Integer)
        Public GlobalLuckNameIndex As IList(Of String) = New List(Of String)
        Public GlobalLuckList As IList(Of String) = New List(Of String)
        Public GlobalAddLuckList As IList(Of String) = New List(Of String)

        Public GlobalHobbyList As IList(Of String) = New List(Of String)
        ''' <summary>
        ''' This field has no initializer, so it stays Nothing until it is assigned.
        ''' </summary>
        Public _Player_Identity As String
    End Class
End Namespace
