Imports System.Windows.Forms

Public Class ModelTests
    ''' <summary>
    ''' A unit list mapping UUIDs to display names with the player among them; the first test adds a
    ''' second unit sharing a name.
    ''' </summary>
    Private Shared Function Info() As SysInfo
        Dim g As New SysInfo With {._Player_Identity = "player"}
        g.GlobalUnitList.Add("player", "主角")
        g.GlobalUnitList.Add("aaaaaa", "甲")
        g.GlobalUnitList.Add("bbbbbb", "乙")
        Return g
    End Function

    Private Shared Function Relation() As RelationShip
        ' Parent (q) holds aaaaaa and an empty slot, Children (w) holds bbbbbb and Married (i) the
        ' player, while zzzzzz appears in o and in the affinity map d without being in the unit
        ' list, and f must survive untouched.
        Dim r = JObject.Parse("{""q"":[""aaaaaa"",""""],""w"":[""bbbbbb""],""e"":[],""r"":[],""t"":[],""y"":[],""u"":[],""i"":""player"",""o"":[""zzzzzz""],""p"":[],""a"":[],""s"":12.5,""d"":{""aaaaaa"":100,""zzzzzz"":-5},""f"":{""9"":1}}").ToObject(Of RelationShip)
        ' SetGlobalInfo supplies the name table that ToTreeNode, FromTreeNode and the name lookups
        ' read.
        r.SetGlobalInfo(Info())
        Return r
    End Function

    <Fact>
    Public Sub TreeNodesShowNamesAndComeBackAsUUIDs()
        Dim r = Relation()
        ' A second unit named 甲 keeps its own id and affinity.
        Dim g = Info()
        g.GlobalUnitList.Add("cccccc", "甲")
        r.SetGlobalInfo(g)
        CType(r.OtherRelationships("d"), JObject).Add("cccccc", 7)
        Dim nodes As TreeNode() = r.ToTreeNode()
        ' Thirteen category nodes: known units show by name, the unknown zzzzzz by its raw ID, and
        ' affinity entries as name:value.
        Assert.Equal(13, nodes.Length)
        Assert.Equal("父母", nodes(0).Text)
        Assert.Equal("甲", nodes(0).Nodes(0).Text)
        Assert.Equal("主角", nodes(7).Nodes(0).Text)
        Assert.Equal("zzzzzz", nodes(8).Nodes(0).Text)
        Assert.Equal("甲:100", nodes(12).Nodes(0).Text)
        ' The added 甲 resolves to aaaaaa, while the existing affinity node 甲:7 still writes back
        ' to cccccc, so existing entries keep their IDs instead of being looked up again by name.
        nodes(1).Nodes.Add("甲")
        nodes(11).Nodes(0).Text = "30"
        ' Removing the second affinity node drops zzzzzz, and the intimacy text 30 is parsed to
        ' 30.0.
        nodes(12).Nodes.RemoveAt(1)
        r.FromTreeNode(nodes)
        Assert.Equal({"bbbbbb", "aaaaaa"}, r.Children.ToArray())
        Assert.Equal("player", r.Married)
        Assert.Equal(30.0, r.IntimToPlayerUnit)
        ' Affinity values come back as doubles, hence 100.0 and 7.0.
        Assert.Equal("{""aaaaaa"":100.0,""cccccc"":7.0}", r.OtherRelationships("d").ToString(Newtonsoft.Json.Formatting.None))
        ' Fields the tree does not show, such as f, pass through unchanged.
        Assert.Equal("{""9"":1}", JObject.FromObject(r)("f").ToString(Newtonsoft.Json.Formatting.None))
    End Sub

    <Fact>
    Public Sub UUIDsAreReplacedListedAndPruned()
        Dim r = Relation()
        ' ReplaceUUID renames both list entries and affinity keys.
        r.ReplaceUUID("aaaaaa", "cccccc")
        Assert.Equal("cccccc", r.Parent(0))
        Assert.True(CType(r.OtherRelationships("d"), JObject).ContainsKey("cccccc"))
        ' The list holds each distinct ID once, skips the empty parent slot, and includes zzzzzz
        ' and the player even though zzzzzz is unknown.
        Assert.Equal({"cccccc", "bbbbbb", "zzzzzz", "player"}, r.GenerateRelationUUIDList().ToArray())
        ' yyyyyy is put at both ends of Children to show that every copy is removed, not only the
        ' first.
        r.Children.Insert(0, "yyyyyy")
        r.Children.Add("yyyyyy")
        r.RemoveIfNotContainInList(New List(Of String) From {"bbbbbb"})
        ' Parents keep their slot, other lists lose the entry.
        Assert.Equal({"", ""}, r.Parent.ToArray())
        Assert.Equal({"bbbbbb"}, r.Children.ToArray())
        Assert.Empty(r.Lover)
        Assert.Equal("", r.Married)
        ' Affinity keys outside the list are dropped too, which leaves d empty.
        Assert.Empty(CType(r.OtherRelationships("d"), JObject).Properties)
        Assert.Equal("player", r.GetPlayerUUID())
        Assert.Equal("乙", r.GetNameFromUUID("bbbbbb"))
        Assert.Equal("bbbbbb", r.GetUUIDFromName("乙"))
        ' An unknown name is returned as it was rather than as an empty string.
        Assert.Equal("未知", r.GetUUIDFromName("未知"))
    End Sub

    <Fact>
    Public Sub SchoolAndUnitNames()
        ' Values 10 and 11 resolve through the naming table and are joined without a separator,
        ' while 12 has no entry and is shown as (Id:12).
        Dim s = JObject.Parse("{""id"":""s1"",""values"":[""10"",""11"",""12""]}").ToObject(Of SchoolInfo)
        Dim naming As New Dictionary(Of Integer, String) From {{10, "青E"}, {11, "云"}}
        Assert.Equal("青E云(Id:12)", s.GetSchoolName(naming))
        ' The name joins the first two parts of q.q and leaves the third out, and the UUID comes
        ' from o.
        Dim u = JObject.Parse("{""o"":""abc123"",""q"":{""q"":[""Li"",""Bai"",""x""]}}").ToObject(Of UnitInfo)
        Assert.Equal("LiBai", u.GetUnitName())
        Assert.Equal("abc123", u.GetUnitUUID())
    End Sub

    <Fact>
    Public Sub DaoHunAndShenHunDefaults()
        ' Defaults give 150 points and pass the legality check, while the eleven values set
        ' afterwards fail it.
        Dim d As New DHInfo()
        d.SetDefault()
        Assert.Equal(150, d.DHPoint)
        Assert.False(d.IfIllegal())
        d.SetData(New List(Of Integer) From {1, 0, 0, 2, 0, 0, 3, 0, 0, 10, 1})
        Assert.True(d.IfIllegal())
        ' Serialization follows the property order shown, not the order of SetData's list: its
        ' fourth value lands in w and its seventh in e.
        Assert.Equal("{""q"":1,""y"":0,""u"":0,""w"":2,""i"":0,""o"":0,""e"":3,""p"":0,""a"":0,""r"":10,""t"":1}", JObject.FromObject(d).ToString(Newtonsoft.Json.Formatting.None))
        Dim s As New SHInfo()
        ' SetDefault(True) fills five entries, and with no argument it clears the list.
        s.SetDefault(True)
        Assert.Equal(5, s.SHList.Count)
        s.SetDefault()
        Assert.Empty(s.SHList)
    End Sub
End Class
