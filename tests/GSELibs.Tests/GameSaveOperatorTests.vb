Imports System.IO
Imports System.Text

''' <summary>
''' xUnit builds a new instance for every test method, so each test writes its tables into a folder
''' of its own that the constructor creates and Dispose removes.
''' </summary>
Public Class GameSaveOperatorTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" format is 32 hex digits with no hyphens, which keeps the folder name unique
    ''' for each instance under the shared temp path.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "gse_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive flag is needed because the copy test leaves subfolders and files behind,
        ' and Delete throws on a folder that is not empty.
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>
    ''' Writes one table line per argument as UTF-8 without a byte-order mark, so the Chinese names
    ''' round-trip and the first line starts with its own text, then returns the full path that the
    ''' loaders under test take.
    ''' </summary>
    Private Function Table(name As String, ParamArray lines As String()) As String
        Dim f As String = Path.Combine(Dir, name)
        File.WriteAllLines(f, lines, New UTF8Encoding(False))
        Return f
    End Function

    <Fact>
    Public Sub LevelsExpAndAddLuckGroups()
        ' Level IDs run from 1 to 44, matching the 44 names, and the name and ID lookups mirror
        ' each other, so 悟道初期 sits at ID 29.
        Assert.Equal("练气初期", GameSaveOperator.GetLevelNameByLevelID(1))
        Assert.Equal("登仙后期", GameSaveOperator.GetLevelNameByLevelID(44))
        Assert.Equal(44, GameSaveOperator.GetLevelNameArray().Length)
        Assert.Equal(29, GameSaveOperator.GetLevelIDByLevelName("悟道初期"))
        Assert.Equal(-1, GameSaveOperator.GetLevelIDByLevelName("凡人"))
        ' ID 0 raises ArgumentOutOfRangeException, while an unknown name in the reverse lookup
        ' only yields -1.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() GameSaveOperator.GetLevelNameByLevelID(0))
        Assert.Equal(4085, GameSaveOperator.GetLevelFullExp(5))
        Assert.Equal(5947616, GameSaveOperator.GetLevelFullExp(44))
        ' One past the last level gives 0 experience instead of an exception.
        Assert.Equal(0, GameSaveOperator.GetLevelFullExp(45))
        ' Levels fall into add-luck groups: 12 lands in group 4, 39 in group 10, and 0 belongs to
        ' none, which gives -1.
        Assert.Equal(4, GameSaveOperator.GetLevelAddLuckKeyID(12))
        Assert.Equal(10, GameSaveOperator.GetLevelAddLuckKeyID(39))
        Assert.Equal(-1, GameSaveOperator.GetLevelAddLuckKeyID(0))
        ' Quality is looked up per group: group 4 gives 5, group 3 gives a real 0, and group 11,
        ' past the last group, gives -1, so 0 is a valid result distinct from a missing group.
        Assert.Equal(5, GameSaveOperator.GetLevelAddLuckQuality(4))
        Assert.Equal(0, GameSaveOperator.GetLevelAddLuckQuality(3))
        Assert.Equal(-1, GameSaveOperator.GetLevelAddLuckQuality(11))
    End Sub

    <Fact>
    Public Sub RingSizesItemCategoriesAndFileNames()
        ' Only listed ring IDs have a slot count, and 3011042, one past a valid ring, gives 0
        ' rather than throwing.
        Assert.Equal(48, GameSaveOperator.GetRingInvenSize(3011041))
        Assert.Equal(66, GameSaveOperator.GetRingInvenSize(3011151))
        Assert.Equal(0, GameSaveOperator.GetRingInvenSize(3011042))
        ' Catalog indexes do not follow the leading digit in order: a 3-prefixed ID goes to 2, a
        ' 7-prefixed one to 4 and a 4-prefixed one to 5.
        Assert.Equal(2, GameSaveOperator.GetItemCata(3011011))
        Assert.Equal(4, GameSaveOperator.GetItemCata(7000001))
        Assert.Equal(5, GameSaveOperator.GetItemCata(4000000))
        ' FileNames members carry the same text as the file they stand for, in both filename
        ' lookups.
        Assert.Equal("DataBuildTown", GameSaveOperator.GetDataOrgFilename(GameSaveOperator.FileNames.DataBuildTown))
        Assert.Equal(GameSaveOperator.FileNames.CacheData, CType(GameSaveOperator.GetDataOrgFilenameIndex("CacheData"), GameSaveOperator.FileNames))
        ' The reverse lookup is case-sensitive, so lower-case "dataunit" misses DataUnit and
        ' returns -1.
        Assert.Equal(-1, GameSaveOperator.GetDataOrgFilenameIndex("dataunit"))
        Assert.Equal("CacheData", GameSaveOperator.GetDataObfFilename(GameSaveOperator.FileNames.CacheData))
        Assert.Equal("DataWorld", GameSaveOperator.GetEnumName(GameSaveOperator.FileNames.DataWorld))
        ' The built-in tables hold 79 artistry skills, and pill formulas are indexed records with
        ' named fields; the first one's exp is 100.
        Assert.Equal(79, GameSaveOperator.GetAllArtistrySkill().Count)
        Assert.Equal(100, CInt(GameSaveOperator.GetAllPillFormula()(0)("exp")))
    End Sub

    <Fact>
    Public Sub LucksWithUpgradeChainsAreKeyedByLine()
        ' The table has a comment line, a single luck, and a three-step chain joined by "|"; the
        ' pre-filled entry under 99 checks that the upgrade map is emptied first.
        Dim f As String = Table("addlucks.txt", "// add-lucks", "700001,无", "700011,一阶|700012,二阶|700013,三阶")
        Dim ups As New Dictionary(Of Integer, List(Of Integer)) From {{99, New List(Of Integer)}}
        Dim lucks = GameSaveOperator.InitLucks(f, ups)
        ' Four lucks: 700001 plus each of the three chain members, which are stored as separate
        ' entries.
        Assert.Equal(4, lucks.Count)
        Assert.Equal("二阶", lucks(700012))
        ' The chain is keyed by 3, its line in the file counted from 1 with the comment line
        ' included, and it keeps its members in written order.
        Assert.Equal({3}, ups.Keys.ToArray())
        Assert.Equal({700011, 700012, 700013}, ups(3).ToArray())
        ' Without an upgrade map, fields past the name are ignored and the blank line is skipped.
        Assert.Equal("木", GameSaveOperator.InitLucks(Table("lucks.txt", "1,木,extra", "", "2,火"))(1))
    End Sub

    <Fact>
    Public Sub TrailsSplitAfterSevenDataLines()
        ' After the comment and the blank line are dropped, nine data lines remain; the first
        ' seven fill the first table and IDs 8 and 9 the second, so the split counts data lines,
        ' not file lines.
        Dim f As String = Table("trails.txt", "// in", "1,a", "2,b", "3,c", "", "4,d", "5,e", "6,f", "7,g", "8,h", "9,i")
        Dim t = GameSaveOperator.InitTrails(f)
        Assert.Equal(7, t(0).Count)
        Assert.Equal({8, 9}, t(1).Keys.ToArray())
    End Sub

    <Fact>
    Public Sub ItemsSkillsNamingPropersAndSpecialItems()
        ' Six catalog tables come back even though only four items are given, and each item lands
        ' in the table GetItemCata picks for its ID.
        Dim items = GameSaveOperator.InitAllItems(Table("items.txt", "1011011,丹", "3011011,戒", "4000001,杂", "7000001,迹"))
        Assert.Equal(6, items.Count)
        Assert.Equal("戒", items(2)(3011011))
        Assert.Equal("杂", items(5)(4000001))
        Assert.Equal("迹", items(4)(7000001))

        Dim cata As New Dictionary(Of Integer, Integer), obs As New Dictionary(Of Integer, List(Of Integer)), names As New Dictionary(Of Integer, String)
        GameSaveOperator.InitAllSkillIds(Table("skills.txt", "1,101,拳", "4,8311,心", "4,8312,心二"), cata, obs, names)
        Assert.Equal(4, cata(8312))
        Assert.Equal("拳", names(101))
        ' All five categories get a list here, with 5 staying empty, and IDs keep file order
        ' within a category, while the other two maps go by skill ID.
        Assert.Equal({1, 2, 3, 4, 5}, obs.Keys.ToArray())
        Assert.Equal({8311, 8312}, obs(4).ToArray())
        Assert.Empty(obs(5))

        Dim naming As New Dictionary(Of Integer, String)
        ' The comment line is skipped and names are kept exactly as written, Latin letters
        ' included.
        GameSaveOperator.InitNamingIDs(Table("naming.txt", "//x", "10,青E", "11,云"), naming)
        Assert.Equal("青E", naming(10))

        Dim propers As New Dictionary(Of Integer, Dictionary(Of Integer, String))
        ' Pairs without a "|" and the trailing empty field are dropped, leaving two entries, and
        ' an ID with no pairs still gets an empty map.
        GameSaveOperator.InitAllSkillPropers(Table("propers.txt", "8311,1|攻,2|防,junk,", "8312"), propers)
        Assert.Equal("防", propers(8311)(2))
        Assert.Equal(2, propers(8311).Count)
        Assert.Empty(propers(8312))

        Dim special = GameSaveOperator.InitAllSpecialItems(Table("special.txt", "5082066,3"))
        ' A missing special item raises KeyNotFoundException rather than giving a default value.
        Assert.Equal(3, GameSaveOperator.GetSpecialItem(special, 5082066))
        Assert.Throws(Of KeyNotFoundException)(Function() GameSaveOperator.GetSpecialItem(special, 1))
    End Sub

    <Fact>
    Public Sub DirectoryCopyCopiesSubfoldersOnlyWhenAsked()
        Dim src As String = Path.Combine(Dir, "src")
        Directory.CreateDirectory(Path.Combine(src, "sub"))
        File.WriteAllText(Path.Combine(src, "a.json"), "1")
        File.WriteAllText(Path.Combine(src, "sub", "b.json"), "2")
        ' The destination folders do not exist beforehand and are created by the copy; False
        ' copies only top-level files, while True also copies the subfolders.
        GameSaveOperator.DirectoryCopy(src, Path.Combine(Dir, "flat"), False)
        GameSaveOperator.DirectoryCopy(src, Path.Combine(Dir, "deep"), True)
        Assert.True(File.Exists(Path.Combine(Dir, "flat", "a.json")))
        Assert.False(Directory.Exists(Path.Combine(Dir, "flat", "sub")))
        Assert.Equal("2", File.ReadAllText(Path.Combine(Dir, "deep", "sub", "b.json")))
        ' A missing source folder is reported with DirectoryNotFoundException.
        Assert.Throws(Of DirectoryNotFoundException)(Sub() GameSaveOperator.DirectoryCopy(Path.Combine(Dir, "none"), Dir, False))
    End Sub
End Class
