' Static lookup tables and text-file loaders for game data: fixed arrays map save-file kinds,
' level names and ring capacities, and parsers turn comma-separated text files into dictionaries.
' Every loader opens its path with FileMode.Open, reads UTF-8 lines, and skips empty lines and
' lines starting with "//" before splitting on commas. Loaders that take dictionaries ByRef clear
' them first and fill the caller's instance, while the others build and return new ones.
' InitAllItems relies on GetItemCata to choose each item's bucket. The FileNames enum values index
' the two filename arrays, which share one order.
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json.Linq

Namespace GSE.Libs.Common
Public NotInheritable Class GameSaveOperator

    Public Enum FileNames
        DataGrid
        DataObject
        DataWorld
        DataTerr
        DataUnit
        DataUnitDie
        DataUnitLog
        DataBuildSchool
        DataBuildTown
        DataBuildHonorVillage
        DataBuildHonorHill
        DataBuildCommon
        DataMap
        CacheData
    End Enum

    ''' <summary>
    ''' Stored file names, one per FileNames member in enum order; the last entry is the same text
    ''' as its counterpart in aryOrginalFilenames.
    ''' </summary>
    Private Shared aryObfuscatedFilenames As String() = New String() {
        "1V5i793M2Ol7H@CBpcLu+A==",
        "ay+Buyfz1LSFydRUQcbLfg==",
        "eMZk7avfjaaSiFBwLwtZHg==",
        "LC9TKXHyJ2XWT6Fdkgxs+A==",
        "O33a@9fkh++YwffVNeV1RA==",
        "O33a@9fkh+8yY0g1c2@89Q==",
        "O33a@9fkh+9d5nka84Pi7w==",
        "soegnXJ65qU3ZS4O9xLDgg==",
        "soegnXJ65qUCT4iKXaSMyA==",
        "soegnXJ65qUWQ4n8nKNSZPdGJBGYyoQB",
        "soegnXJ65qVvJ6@ttzq7KFMeZbNxECzf",
        "soegnXJ65qXeZOR5PIl6Kg==",
        "W5hmZoonQsc=",
        "CacheData"
    }

    ''' <summary>
    ''' Readable names in enum order; each entry equals the name of the FileNames member at the same
    ''' position, so an index from GetDataOrgFilenameIndex converts straight back to a FileNames
    ''' value.
    ''' </summary>
    Private Shared aryOrginalFilenames As String() = New String() {
        "DataGrid",
        "DataObject",
        "DataWorld",
        "DataTerr",
        "DataUnit",
        "DataUnitDie",
        "DataUnitLog",
        "DataBuildSchool",
        "DataBuildTown",
        "DataBuildHonorVillage",
        "DataBuildHonorHill",
        "DataBuildCommon",
        "DataMap",
        "CacheData"
    }

    ''' <summary>
    ''' Forty-four level names indexed by LevelID - 1, matching the 1 to 44 range of GetLevelFullExp
    ''' and GetLevelAddLuckKeyID. Positions 29 to 32 (LevelIDs 30 to 33) hold the same name, those
    ''' IDs also share one value in GetLevelFullExp, and a name lookup for that name returns
    ''' position 29.
    ''' </summary>
    Private Shared aryLevelNames As IList(Of String) = New List(Of String) From {
        "练气初期",
        "练气中期",
        "练气后期",
        "人道筑基初期",
        "地道筑基初期",
        "天道筑基初期",
        "筑基中期",
        "筑基后期",
        "结晶初期",
        "结晶中期",
        "结晶后期",
        "五品金丹初期",
        "四品金丹初期",
        "三品金丹初期",
        "二品金丹初期",
        "一品金丹初期",
        "金丹中期",
        "金丹后期",
        "具灵初期",
        "具灵中期",
        "具灵后期",
        "人道元婴初期",
        "地道元婴初期",
        "天道元婴初期",
        "元婴中期",
        "元婴后期",
        "化神初期",
        "化神中期",
        "化神后期",
        "悟道初期",
        "悟道初期",
        "悟道初期",
        "悟道初期",
        "悟道中期",
        "悟道后期",
        "羽化初期",
        "羽化中期",
        "羽化后期",
        "黄道登仙初期",
        "玄道登仙初期",
        "地道登仙初期",
        "天道登仙初期",
        "登仙中期",
        "登仙后期"
    }

    ''' <summary>
    ''' JSON array of {id, exp} objects, each with exp 100; the line breaks and indentation inside
    ''' the literal are JSON whitespace, so JArray.Parse ignores them.
    ''' </summary>
    Private Shared strAllPill As String = "[{""id"":6051281,""exp"":100},{""id"":6051351,""exp"":100},{""id"":6051601,""exp"":100},
                                                {""id"":6051271,""exp"":100},{""id"":6051371,""exp"":100},{""id"":6051391,""exp"":100},
                                                {""id"":6051411,""exp"":100},{""id"":6051571,""exp"":100},{""id"":6051711,""exp"":100},
                                                {""id"":6051261,""exp"":100},{""id"":6051321,""exp"":100},{""id"":6051341,""exp"":100},
                                                {""id"":6051461,""exp"":100},{""id"":6051471,""exp"":100},{""id"":6051521,""exp"":100},
                                                {""id"":6051531,""exp"":100},{""id"":6051691,""exp"":100},{""id"":6051701,""exp"":100},
                                                {""id"":6051251,""exp"":100},{""id"":6051301,""exp"":100},{""id"":6051331,""exp"":100},
                                                {""id"":6051361,""exp"":100},{""id"":6051381,""exp"":100},{""id"":6051401,""exp"":100},
                                                {""id"":6051441,""exp"":100},{""id"":6051481,""exp"":100},{""id"":6051661,""exp"":100},
                                                {""id"":6051671,""exp"":100},{""id"":6051231,""exp"":100},{""id"":6051241,""exp"":100},
                                                {""id"":6051291,""exp"":100},{""id"":6051311,""exp"":100},{""id"":6051451,""exp"":100},
                                                {""id"":6051051,""exp"":100},{""id"":6051111,""exp"":100},{""id"":6051161,""exp"":100},
                                                {""id"":6051221,""exp"":100},{""id"":6051591,""exp"":100},{""id"":6051651,""exp"":100},
                                                {""id"":6051684,""exp"":100},{""id"":6051581,""exp"":100},{""id"":6051041,""exp"":100},
                                                {""id"":6051101,""exp"":100},{""id"":6051151,""exp"":100},{""id"":6051211,""exp"":100},
                                                {""id"":6051561,""exp"":100},{""id"":6051641,""exp"":100},{""id"":6051683,""exp"":100},
                                                {""id"":6051551,""exp"":100},{""id"":6051031,""exp"":100},{""id"":6051091,""exp"":100},
                                                {""id"":6051141,""exp"":100},{""id"":6051681,""exp"":100},{""id"":6051201,""exp"":100},
                                                {""id"":6051541,""exp"":100},{""id"":6051631,""exp"":100},{""id"":6051682,""exp"":100},
                                                {""id"":6051511,""exp"":100},{""id"":6051021,""exp"":100},{""id"":6051081,""exp"":100},
                                                {""id"":6051131,""exp"":100},{""id"":6051191,""exp"":100},{""id"":6051491,""exp"":100},
                                                {""id"":6051501,""exp"":100},{""id"":6051621,""exp"":100},{""id"":6051431,""exp"":100},
                                                {""id"":6051011,""exp"":100},{""id"":6051061,""exp"":100},{""id"":6051071,""exp"":100},
                                                {""id"":6051121,""exp"":100},{""id"":6051171,""exp"":100},{""id"":6051181,""exp"":100},
                                                {""id"":6051421,""exp"":100},{""id"":6051611,""exp"":100}]"

    ''' <summary>
    ''' JSON array of bare integer IDs spread over several lines the same way; any edit must keep
    ''' the text valid JSON, since GetAllArtistrySkill parses it on every call.
    ''' </summary>
    Private Shared strArtistrySkill As String = "[2021586,2011016,2011026,2011036,2011066,2011076,2011046,2011056,2021606,2021616,
                                                      2021626,2021636,2021676,2021445,2021465,2021506,2021516,2021526,2021536,2021546,
                                                      2021556,2021566,2021576,2021596,2021646,2021656,2021666,2021686,2021696,2021425,
                                                      2021405,2021505,2021415,2021123,2021133,2021355,2021365,2021375,2021385,2021395,
                                                      2021435,2021455,2021475,2021485,2021495,2021224,2021254,2021264,2021274,2021284,
                                                      2021103,2021113,2021173,2021183,2021234,2021244,2021294,2021304,2021314,2021324,
                                                      2021334,2021344,2021354,2021042,2021052,2021092,2021102,2021143,2021153,2021163,
                                                      2021193,2021203,2021212,2021012,2021022,2021032,2021062,2021072,2021082]"

    ''' <summary>
    ''' Returns the member name for a value of enum type T, e.g. GetEnumName(FileNames.DataMap)
    ''' gives "DataMap"; Enum.GetName gives Nothing for a value with no named member and throws when
    ''' T is not an enum.
    ''' </summary>
    Public Shared Function GetEnumName(Of T)(value As T) As String
        Return [Enum].GetName(GetType(T), value)
    End Function

    ''' <summary>
    ''' Parses the stored text anew on each call, so every caller gets its own JArray and changes to
    ''' it do not affect later results.
    ''' </summary>
    Public Shared Function GetAllArtistrySkill() As JArray
        Return JArray.Parse(strArtistrySkill)
    End Function

    Public Shared Function GetAllPillFormula() As JArray
        Return JArray.Parse(strAllPill)
    End Function

    ''' <summary>
    ''' Maps a 1-based LevelID to its exp figure, with ranges sharing one value, e.g. LevelID 14
    ''' falls in 12 To 16 and returns 29201. IDs outside 1 to 44, including 0 and negatives, return
    ''' 0.
    ''' </summary>
    Public Shared Function GetLevelFullExp(LevelID As Integer) As Integer
        Select Case LevelID
            Case 1
                Return 2599
            Case 2
                Return 1599
            Case 3
                Return 2345
            Case 4 To 6
                Return 4085
            Case 7
                Return 6521
            Case 8
                Return 8321
            Case 9
                Return 11921
            Case 10
                Return 16721
            Case 11
                Return 19841
            Case 12 To 16
                Return 29201
            Case 17
                Return 41681
            Case 18
                Return 49793
            Case 19
                Return 68045
            Case 20
                Return 92381
            Case 21
                Return 108200
            Case 22 To 24
                Return 143791
            Case 25
                Return 191246
            Case 26
                Return 229804
            Case 27
                Return 326197
            Case 28
                Return 454721
            Case 29
                Return 538262
            Case 30 To 33
                Return 705344
            Case 34
                Return 928120
            Case 35
                Return 1090301
            Case 36
                Return 1455208
            Case 37
                Return 1941750
            Case 38
                Return 2258002
            Case 39 To 42
                Return 3048634
            Case 43
                Return 4102809
            Case 44
                Return 5947616
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Copies every file of sourceDirName into destDirName, overwriting files of the same name, and
    ''' recurses into subdirectories only when copySubDirs is True; a missing source throws
    ''' DirectoryNotFoundException before anything is created.
    ''' </summary>
    Shared Sub DirectoryCopy(sourceDirName As String, destDirName As String, copySubDirs As Boolean)
        Dim dir As DirectoryInfo = New DirectoryInfo(sourceDirName)

        If Not dir.Exists Then
            Throw New DirectoryNotFoundException("Source directory does not exist or could not be found: " & sourceDirName)
        End If

        ' The subdirectory list is captured before the destination is created, so a destination
        ' created directly inside the source is not in this list and is not copied into itself at
        ' this level.
        Dim dirs As DirectoryInfo() = dir.GetDirectories()

        ' CreateDirectory also builds any missing parent folders of the destination.
        If Not Directory.Exists(destDirName) Then Directory.CreateDirectory(destDirName)

        Dim files As FileInfo() = dir.GetFiles()

        For Each file As FileInfo In files
            Dim tempPath As String = Path.Combine(destDirName, file.Name)
            file.CopyTo(tempPath, True)
        Next

        If copySubDirs Then

            For Each subdir As DirectoryInfo In dirs
                Dim tempPath As String = Path.Combine(destDirName, subdir.Name)
                DirectoryCopy(subdir.FullName, tempPath, copySubDirs)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only LevelIDs 1 to 10 are handled: even values give 5, odd values give 0, and any other
    ''' value returns -1, e.g. 4 returns 5 and 11 returns -1.
    ''' </summary>
    Public Shared Function GetLevelAddLuckQuality(LevelID As Integer) As Integer

        Dim points As Integer = 0

        Select Case LevelID
            Case 2, 4, 6, 8, 10
                points = 5
            Case 1, 3, 5, 7, 9
                points = 0
            Case Else
                points = -1
        End Select

        Return points
    End Function

    ''' <summary>
    ''' Groups levels 1 to 44 into ten bands numbered 1 to 10, e.g. Level 20 falls in 19 To 21 and
    ''' yields 5; levels outside 1 to 44 yield -1. The band numbers span the same 1 to 10 range
    ''' GetLevelAddLuckQuality accepts.
    ''' </summary>
    Public Shared Function GetLevelAddLuckKeyID(Level As Integer) As Integer
        Dim returnKeyID As Integer = 0

        Select Case Level
            Case 1 To 3
                returnKeyID = 1
            Case 4 To 8
                returnKeyID = 2
            Case 9 To 11
                returnKeyID = 3
            Case 12 To 18
                returnKeyID = 4
            Case 19 To 21
                returnKeyID = 5
            Case 22 To 26
                returnKeyID = 6
            Case 27 To 29
                returnKeyID = 7
            Case 30 To 35
                returnKeyID = 8
            Case 36 To 38
                returnKeyID = 9
            Case 39 To 44
                returnKeyID = 10
            Case Else
                returnKeyID = -1
        End Select

        Return returnKeyID
    End Function

    ''' <summary>
    ''' The first ten IDs (3011011 to 3011101) give 12 to 120 in steps of 12, and the next ten
    ''' (3011111 to 3011201) give 18 to 126 in steps of 12, e.g. 3011151 returns 66. Any other ID
    ''' returns 0.
    ''' </summary>
    Public Shared Function GetRingInvenSize(RingID As Integer) As Integer
        Select Case RingID
            Case 3011011
                'I
                Return 12
            Case 3011021
                ' II
                Return 24
            Case 3011031
                ' III
                Return 36
            Case 3011041
                ' IV
                Return 48
            Case 3011051
                ' V
                Return 60
            Case 3011061
                ' VI
                Return 72
            Case 3011071
                ' VII
                Return 84
            Case 3011081
                ' VIII
                Return 96
            Case 3011091
                ' IX
                Return 108
            Case 3011101
                ' X
                Return 120
            Case 3011111
                ' Y I 
                Return 18
            Case 3011121
                ' Y II
                Return 30
            Case 3011131
                ' Y III
                Return 42
            Case 3011141
                ' Y IV
                Return 54
            Case 3011151
                ' Y V
                Return 66
            Case 3011161
                ' Y VI
                Return 78
            Case 3011171
                ' Y VII
                Return 90
            Case 3011181
                ' Y VIII
                Return 102
            Case 3011191
                ' Y IX
                Return 114
            Case 3011201
                ' Y X
                Return 126
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' LevelID is 1-based; 0 or anything above 44 throws ArgumentOutOfRangeException from the list
    ''' indexer.
    ''' </summary>
    Public Shared Function GetLevelNameByLevelID(LevelID As Integer) As String
        Return aryLevelNames(LevelID - 1)
    End Function

    ''' <summary>
    ''' Returns the zero-based list position, not the 1-based LevelID that GetLevelNameByLevelID
    ''' takes, so the first name gives 0. An unknown name gives -1, and the name repeated at
    ''' positions 29 to 32 always gives 29 because IndexOf stops at the first match.
    ''' </summary>
    Public Shared Function GetLevelIDByLevelName(LevelName As String) As Integer
        Return aryLevelNames.IndexOf(LevelName)
    End Function

    ''' <summary>
    ''' ToArray copies the list, so changing the returned array leaves the stored names unchanged.
    ''' </summary>
    Public Shared Function GetLevelNameArray() As String()
        Return aryLevelNames.ToArray
    End Function

    ''' <summary>
    ''' Adds one entry per data line of the form id,text: the first field becomes the Integer key
    ''' and the second the value, and any further fields are ignored. Example: a line "101,abc" adds
    ''' 101 -&gt; "abc".
    ''' </summary>
    Public Shared Sub InitNamingIDs(NamingIDs As String, ByRef NamingInfo As Dictionary(Of Integer, String))

        ' Clearing first makes a reload replace the contents rather than merge into them;
        ' NamingInfo must already be an instance.
        NamingInfo.Clear()

        Using NIDs As New FileStream(NamingIDs, FileMode.Open)
            Using NISr As New StreamReader(NIDs, Encoding.UTF8)

                While Not NISr.EndOfStream
                    Dim NI As String = NISr.ReadLine
                    If Not String.IsNullOrEmpty(NI) And Not NI.StartsWith("//") Then
                        Dim strs As String() = NI.Split(",")
                        ' A repeated id throws ArgumentException from Add, a non-numeric id throws
                        ' InvalidCastException, and a line without a comma throws
                        ' IndexOutOfRangeException; entries added before the failing line stay in
                        ' the dictionary.
                        NamingInfo.Add(CType(strs(0), Integer), strs(1))
                    End If
                End While

            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Each data line is a skillId followed by comma-separated key|value fields; fields that are
    ''' empty or lack a pipe are skipped, and text after a second pipe is dropped. Example:
    ''' "2011016,1|10,2|20" maps 2011016 to {1 -&gt; "10", 2 -&gt; "20"}.
    ''' </summary>
    Public Shared Sub InitAllSkillPropers(SkillPropers As String, ByRef SkillPropersInfo As Dictionary(Of Integer, Dictionary(Of Integer, String)))
        SkillPropersInfo.Clear()

        Using NIDs As New FileStream(SkillPropers, FileMode.Open)
            Using NISr As New StreamReader(NIDs, Encoding.UTF8)

                While Not NISr.EndOfStream
                    Dim NI As String = NISr.ReadLine
                    Dim SkillId As String = ""
                    ' A fresh inner dictionary per line keeps each skill's properties separate;
                    ' for skipped lines it is simply discarded.
                    Dim SkillProperInfo As New Dictionary(Of Integer, String)
                    If Not String.IsNullOrEmpty(NI) And Not NI.StartsWith("//") Then
                        Dim strs As String() = NI.Split(",")
                        SkillId = strs(0)
                        For i As Integer = 1 To strs.Length - 1
                            If Not String.IsNullOrEmpty(strs(i)) Then
                                If strs(i).Contains("|") Then
                                    Dim ProperInfo() As String = strs(i).Split("|")
                                    SkillProperInfo.Add(CType(ProperInfo(0), Integer), ProperInfo(1))
                                End If
                            End If
                        Next

                        ' A skill line with no usable key|value fields still gets an entry with an
                        ' empty inner dictionary; a repeated skillId throws ArgumentException.
                        SkillPropersInfo.Add(CType(SkillId, Integer), SkillProperInfo)
                    End If
                End While

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Each data line is category,id,name with category 1 to 5: SkillIdCataInfo maps id to
    ''' category, SkillNameInfo maps id to name, and SkillIdCataInfoOBS maps each category to its
    ''' ids in file order. Example: "3,2021123,abc" stores 2021123 -&gt; 3 and 2021123 -&gt; "abc",
    ''' and appends 2021123 to category 3's list.
    ''' </summary>
    Public Shared Sub InitAllSkillIds(SkillList As String, ByRef SkillIdCataInfo As Dictionary(Of Integer, Integer), ByRef SkillIdCataInfoOBS As Dictionary(Of Integer, List(Of Integer)), ByRef SkillNameInfo As Dictionary(Of Integer, String))
        SkillIdCataInfo.Clear()
        SkillNameInfo.Clear()
        SkillIdCataInfoOBS.Clear()

        ' Five buffers, one per category, filled while reading and attached to SkillIdCataInfoOBS
        ' only after the whole file has been read.
        Dim TmpLists(4) As List(Of Integer)
        For i = 0 To 4
            TmpLists(i) = New List(Of Integer)
        Next

        Using IdList As New FileStream(SkillList, FileMode.Open)
            Using cSr As New StreamReader(IdList, Encoding.UTF8)

                Dim tmpStr As String
                Dim strs As String()

                While Not cSr.EndOfStream
                    tmpStr = cSr.ReadLine
                    If Not String.IsNullOrEmpty(tmpStr) AndAlso Not tmpStr.StartsWith("//") Then
                        strs = tmpStr.Split(",")
                        SkillIdCataInfo.Add(CType(strs(1), Integer), CType(strs(0), Integer))
                        SkillNameInfo.Add(CType(strs(1), Integer), strs(2))
                        ' The category text is converted implicitly for the subtraction; a
                        ' category outside 1 to 5 indexes past TmpLists and throws
                        ' IndexOutOfRangeException. The two Adds above run first, so on that
                        ' failure the id is already in SkillIdCataInfo and SkillNameInfo.
                        TmpLists(strs(0) - 1).Add(CType(strs(1), Integer))
                    End If
                End While

                ' All five keys are added even when a category has no skills, so callers can index
                ' 1 to 5 directly; if reading threw earlier, SkillIdCataInfoOBS stays empty.
                For i = 1 To 5
                    SkillIdCataInfoOBS.Add(i, TmpLists(i - 1))
                Next

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds a new id -&gt; Integer map from lines of the form id,value; a repeated id or a
    ''' malformed line throws from Add or the conversions.
    ''' </summary>
    Public Shared Function InitAllSpecialItems(ASIList As String) As Dictionary(Of Integer, Integer)
        Dim ItemColors As IDictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)

        Using IdList As New FileStream(ASIList, FileMode.Open)
            Using cSr As New StreamReader(IdList, Encoding.UTF8)

                Dim tmpStr As String
                Dim strs As String()

                While Not cSr.EndOfStream
                    tmpStr = cSr.ReadLine
                    If Not String.IsNullOrEmpty(tmpStr) AndAlso Not tmpStr.StartsWith("//") Then
                        strs = tmpStr.Split(",")
                        ItemColors.Add(CType(strs(0), Integer), CType(strs(1), Integer))
                    End If
                End While

            End Using
        End Using

        Return ItemColors
    End Function

    ''' <summary>
    ''' Creates six buckets keyed 0 to 5 up front, so every key exists even when empty; each id,name
    ''' line lands in the bucket GetItemCata picks from its id, e.g. 3011011 goes to bucket 2 and
    ''' 6051281 to bucket 5.
    ''' </summary>
    Public Shared Function InitAllItems(ItemList As String) As Dictionary(Of Integer, Dictionary(Of Integer, String))
        Dim IdList As IDictionary(Of Integer, Dictionary(Of Integer, String)) = New Dictionary(Of Integer, Dictionary(Of Integer, String))
        For idx As Integer = 0 To 5
            IdList.Add(idx, New Dictionary(Of Integer, String))
        Next

        Using IIdList As New FileStream(ItemList, FileMode.Open)
            Using iISr As New StreamReader(IIdList, Encoding.UTF8)

                While Not iISr.EndOfStream
                    Dim cI As String = iISr.ReadLine
                    If Not String.IsNullOrEmpty(cI) AndAlso Not cI.StartsWith("//") Then
                        Dim strs As String() = cI.Split(",")
                        IdList(GameSaveOperator.GetItemCata(CType(strs(0), Integer))).Add(CType(strs(0), Integer), strs(1))
                    End If
                End While

            End Using
        End Using

        Return IdList
    End Function

    ''' <summary>
    ''' Plain indexer lookup: an itemId that is not in SIL throws KeyNotFoundException.
    ''' </summary>
    Public Shared Function GetSpecialItem(SIL As Dictionary(Of Integer, Integer), itemId As Integer) As Integer
        Return SIL(itemId)
    End Function

    ''' <summary>
    ''' Picks the bucket by the id's millions range: 1000000 to 1999999 gives 0, 2000000s give 1,
    ''' 3000000s give 2, 5000000s give 3, and 7000000s give 4; ids in the 4000000s, the 6000000s or
    ''' any other range fall to 5.
    ''' </summary>
    Public Shared Function GetItemCata(itemId As Integer) As Integer
        Select Case itemId
            Case 1000000 To 1999999
                Return 0
            Case 2000000 To 2999999
                Return 1
            Case 3000000 To 3999999
                Return 2
            Case 5000000 To 5999999
                Return 3
            Case 7000000 To 7999999
                Return 4
            Case Else
                Return 5
        End Select
    End Function

    ''' <summary>
    ''' Splits the id,name lines of one file into two maps: the first seven data lines go to index 0
    ''' and all later ones to index 1. Only data lines advance count, so blank and "//" lines do not
    ''' shift the split.
    ''' </summary>
    Public Shared Function InitTrails(LuckList As String) As IDictionary(Of Integer, String)()
        Dim LuckTrails As IDictionary(Of Integer, String)()
        ' ReDim Preserve on the unassigned array just allocates two slots, indexes 0 and 1.
        ReDim Preserve LuckTrails(1)
        LuckTrails(0) = New Dictionary(Of Integer, String)
        LuckTrails(1) = New Dictionary(Of Integer, String)

        Dim count As Integer = 1

        Using fls As FileStream = New FileStream(LuckList, FileMode.Open)
            Using fr As StreamReader = New StreamReader(fls, Encoding.UTF8)

                While Not fr.EndOfStream
                    Dim tmpStr As String = fr.ReadLine
                    If Not String.IsNullOrEmpty(tmpStr) And Not tmpStr.StartsWith("//") Then
                        Dim strs As String() = tmpStr.Split(",")
                        If count <= 7 Then
                            LuckTrails(0).Add(New KeyValuePair(Of Integer, String)(CType(strs(0), Integer), strs(1)))
                        Else
                            LuckTrails(1).Add(New KeyValuePair(Of Integer, String)(CType(strs(0), Integer), strs(1)))
                        End If
                        count += 1
                    End If
                End While

            End Using
        End Using

        Return LuckTrails
    End Function

    ''' <summary>
    ''' Reads id,name lines into a new map; the overload below also records upgrade chains.
    ''' </summary>
    Public Shared Function InitLucks(LuckList As String) As Dictionary(Of Integer, String)
        Dim LucksInfo As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        Using flS As FileStream = New FileStream(LuckList, FileMode.Open)
            Using sr As StreamReader = New StreamReader(flS, Encoding.UTF8)

                While Not sr.EndOfStream
                    Dim tmpLS As String = sr.ReadLine
                    If Not String.IsNullOrEmpty(tmpLS) And Not tmpLS.StartsWith("//") Then
                        Dim strs As String() = tmpLS.Split(",")
                        LucksInfo.Add(New KeyValuePair(Of Integer, String)(CType(strs(0), Integer), strs(1)))
                    End If
                End While

            End Using
        End Using

        Return LucksInfo
    End Function

    ''' <summary>
    ''' Lines containing '|' hold a chain of id,name pairs separated by '|': every pair is added to
    ''' the returned map, and the chain's ids go to Upgrades in order. Lines without '|' are a
    ''' single id,name pair and add nothing to Upgrades.
    ''' </summary>
    Public Shared Function InitLucks(LuckList As String, ByRef Upgrades As Dictionary(Of Integer, List(Of Integer))) As Dictionary(Of Integer, String)
        Dim LucksInfo As IDictionary(Of Integer, String) = New Dictionary(Of Integer, String)

        Using flS As FileStream = New FileStream(LuckList, FileMode.Open)
            Using sr As StreamReader = New StreamReader(flS, Encoding.UTF8)
                ' tmpLucks is the 1-based physical line number, because it is incremented for
                ' every line read, blank and "//" lines included.
                Dim tmpLucks As Integer = 1
                ' Upgrades is cleared only after the file has opened, so a missing file leaves the
                ' caller's previous contents in place.
                Upgrades.Clear()
                While Not sr.EndOfStream
                    Dim tmpLS As String = sr.ReadLine
                    If Not String.IsNullOrEmpty(tmpLS) And Not tmpLS.StartsWith("//") Then
                        If tmpLS.Contains("|") Then
                            Dim ups As String() = tmpLS.Split("|")
                            Dim tmpLstU As List(Of Integer) = New List(Of Integer)
                            For Each u In ups
                                Dim strs As String() = u.Split(",")
                                LucksInfo.Add(New KeyValuePair(Of Integer, String)(CType(strs(0), Integer), strs(1)))
                                tmpLstU.Add(CType(strs(0), Integer))
                            Next
                            ' Example: if the third line of the file is "10,a|11,b", Upgrades(3)
                            ' becomes {10, 11} and both ids join the returned map.
                            Upgrades.Add(tmpLucks, tmpLstU)
                        Else
                            Dim strs As String() = tmpLS.Split(",")
                            LucksInfo.Add(New KeyValuePair(Of Integer, String)(CType(strs(0), Integer), strs(1)))
                        End If
                    End If
                    tmpLucks += 1
                End While

            End Using
        End Using

        Return LucksInfo
    End Function

    ''' <summary>
    ''' The enum value is the array index, e.g. FileNames.DataMap (12) returns the thirteenth stored
    ''' name.
    ''' </summary>
    Public Shared Function GetDataObfFilename(DataType As FileNames) As String
        Return aryObfuscatedFilenames(DataType)
    End Function

    Public Shared Function GetDataOrgFilename(DataType As FileNames) As String
        Return aryOrginalFilenames(DataType)
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match against the readable names; the result equals the matching
    ''' FileNames value, e.g. "DataUnit" gives 4, and an unknown name gives -1.
    ''' </summary>
    Public Shared Function GetDataOrgFilenameIndex(fn As String) As Integer
        Return Array.IndexOf(aryOrginalFilenames, fn)
    End Function
End Class
End Namespace
