' Holds one unit's relationships and serializes them with Newtonsoft under one-letter property
' names. Each kinship or mentor category is a list of other units' UUIDs, alongside a spouse, an
' affinity toward the player, and per-unit affinities kept in JSON extension data. ToTreeNode
' turns this data into an array of WinForms tree nodes, one root per category in TreeNodeCatagory
' order, showing names from the shared unit table. FromTreeNode reads an edited array in that same
' order back into UUIDs. SetGlobalInfo must be called before any name or UUID lookup, since those
' all go through the shared SysInfo, and the integer indexer lets the list methods loop over
' categories by index.
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace GSE.Libs
Public Class RelationShip
    Public Sub New()
        MyBase.New()
        ' Field initializers have already created the lists by this point, so Clear only empties
        ' them; OtherRelationships is still empty here, so its loop does nothing.
        Clear()
    End Sub
    ''' <summary>
    ''' 此GInfo中的"UUID,Name"字典用于辅助生成树结构
    ''' </summary>
    ''' <param name="g_Info"></param>
    ''' <remarks></remarks>
    <JsonIgnore>
    Private GInfo As SysInfo
    ''' <summary>
    ''' Stores the shared SysInfo whose GlobalUnitList maps UUIDs to names; until this runs GInfo is
    ''' Nothing and every lookup below depends on it.
    ''' </summary>
    Public Sub SetGlobalInfo(ByVal g_Info As SysInfo)
        GInfo = g_Info
    End Sub
    ''' <summary>
    ''' Maps an index to a category in TreeNodeCatagory order: 0 to 10 are the lists and Married, 11
    ''' the player affinity, 12 and 13 the extension entries "d" and "f". It is untyped, so it
    ''' returns Object and calls such as Me(i) below are late bound; an index outside 0 to 13 reads
    ''' as Nothing and a write to it is ignored.
    ''' </summary>
    <JsonIgnore>
    Default Public Property Infos(ByVal v As Integer)
        Get
            Select Case v
                Case 0
                    Return Me.Parent
                Case 1
                    Return Me.Children
                Case 2
                    Return Me.ChildrenPrivate
                Case 3
                    Return Me.Brother
                Case 4
                    Return Me.ParentBack
                Case 5
                    Return Me.ChildrenBack
                Case 6
                    Return Me.BrotherBack
                Case 7
                    Return Me.Married
                Case 8
                    Return Me.Lover
                Case 9
                    Return Me.Master
                Case 10
                    Return Me.Student
                Case 11
                    Return Me.IntimToPlayerUnit
                Case 12
                    ' Reading 12 or 13 needs that key to be present in OtherRelationships, as put
                    ' there by deserialized JSON; a missing key throws.
                    Return Me.OtherRelationships("d")
                Case 13
                    Return Me.OtherRelationships("f")
            End Select
        End Get
        Set(ByVal value)
            Select Case v
                Case 0
                    Me.Parent = value
                Case 1
                    Me.Children = value
                Case 2
                    Me.ChildrenPrivate = value
                Case 3
                    Me.Brother = value
                Case 4
                    Me.ParentBack = value
                Case 5
                    Me.ChildrenBack = value
                Case 6
                    Me.BrotherBack = value
                Case 7
                    Me.Married = value
                Case 8
                    Me.Lover = value
                Case 9
                    Me.Master = value
                Case 10
                    Me.Student = value
                Case 11
                    Me.IntimToPlayerUnit = value
                Case 12
                    Me.OtherRelationships("d") = value
                Case 13
                    Me.OtherRelationships("f") = value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' 从全局单位表获取玩家的UUID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPlayerUUID() As String
        ' Reads the player identity straight from the shared SysInfo; GlobalUnitList is not
        ' consulted.
        Return GInfo._Player_Identity
    End Function
    ''' <summary>
    ''' 从全局单位表获取"名字:UUID"的字典，如果不符合条件则返回UUID自身
    ''' </summary>
    ''' <param name="UUID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNameFromUUID(ByVal UUID As String)
        ' Null passes through as Nothing and a blank string comes back unchanged, so empty slots
        ' such as a cleared Married or a blanked parent show as empty nodes.
        If UUID Is Nothing Then Return Nothing
        If UUID.Trim = "" Then Return UUID
        ' Linear search over a snapshot of the keys; a UUID the table does not hold is returned as
        ' is, so it still shows in the tree.
        If Array.IndexOf(GInfo.GlobalUnitList.Keys.ToArray, UUID) >= 0 Then
            Return GInfo.GlobalUnitList.Item(UUID)
        Else
            Return UUID
        End If
    End Function
    ''' <summary>
    ''' 在关系中将任何名字(或UUID)包含旧名字(或UUID)的 替换为 新名字(或UUID)
    ''' </summary>
    ''' <param name="oldone"></param>
    ''' <param name="newone"></param>
    ''' <remarks></remarks>
    Public Sub ReplaceUUID(ByVal oldone As String, ByVal newone As String)
        ' Each list gets only its first matching entry replaced, because IndexOf stops at the
        ' first hit, and the match is on the whole entry, not a substring.
        If Parent.Contains(oldone) Then Parent.Item(Parent.IndexOf(oldone)) = newone
        If Children.Contains(oldone) Then Children.Item(Children.IndexOf(oldone)) = newone
        If ChildrenPrivate.Contains(oldone) Then ChildrenPrivate.Item(ChildrenPrivate.IndexOf(oldone)) = newone
        If Brother.Contains(oldone) Then Brother.Item(Brother.IndexOf(oldone)) = newone
        If ParentBack.Contains(oldone) Then ParentBack.Item(ParentBack.IndexOf(oldone)) = newone
        If ChildrenBack.Contains(oldone) Then ChildrenBack.Item(ChildrenBack.IndexOf(oldone)) = newone
        If BrotherBack.Contains(oldone) Then BrotherBack.Item(BrotherBack.IndexOf(oldone)) = newone
        ' Married is a single string, so it is compared directly rather than searched.
        If Married = oldone Then Married = newone
        If Lover.Contains(oldone) Then Lover.Item(Lover.IndexOf(oldone)) = newone
        If Master.Contains(oldone) Then Master.Item(Master.IndexOf(oldone)) = newone
        If Student.Contains(oldone) Then Student.Item(Student.IndexOf(oldone)) = newone
        ' Only the NPC affinity object "d" is renamed: its key becomes the new UUID while the
        ' affinity value stays; "f" is left alone.
        If CheckContainsKey(OtherRelationships.Item("d"), oldone) Then
            Rename(DirectCast(OtherRelationships.Item("d"), JObject).Item(String.Format("{0}", oldone)), String.Format("{0}", newone))
        End If
    End Sub
    ''' <summary>
    ''' 生成所有的缠绕性单位UUID列表
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GenerateRelationUUIDList() As List(Of String)
        ' Gathers the UUIDs this unit points at; duplicates across or within categories are kept.
        Dim r As New List(Of String)
        ' Index 7 is skipped because Married is a String, not a list, and is added separately
        ' below; 11 is a number and 12 and 13 are JSON, so none of those enter the result.
        For Each i In {0, 1, 2, 3, 4, 5, 6, 8, 9, 10}
            For Each s1 As String In Me(i)
                ' Blank or whitespace entries, such as parents blanked by
                ' RemoveIfNotContainInList, are left out.
                If String.IsNullOrEmpty(s1.Trim) = False Then
                    r.Add(s1)
                End If
            Next
        Next

        If String.IsNullOrEmpty(Married) = False Then
            r.Add(Married)
        End If

        Return r
    End Function
    ''' <summary>
    ''' 删除不存在于UUIDList中的关系
    ''' </summary>
    ''' <param name="UUIDList"></param>
    ''' <remarks></remarks>
    Public Sub RemoveIfNotContainInList(ByVal UUIDList As List(Of String))
        ' Same ten list categories as GenerateRelationUUIDList; an entry survives only if it
        ' equals some UUIDList item exactly.
        For Each i In {0, 1, 2, 3, 4, 5, 6, 8, 9, 10}
            Dim r As New List(Of Integer)
            For idx As Integer = 0 To Me(i).Count - 1
                If UUIDList.Contains(Me(i)(idx)) = False Then
                    r.Add(idx)
                End If
            Next
            r.Reverse() '倒序 防止RemoveList时因为index变化跳掉数据
            ' Parent entries are blanked rather than removed so the others keep their positions.
            ' Example: Children = [A, B, C] with UUIDList = [B] gives r = [0, 2], reversed to [2,
            ' 0], leaving [B]; Parent = [A, B] with the same list becomes ["", B].
            If i <> 0 Then
                For Each ro As Integer In r
                    Me(i).RemoveAt(ro)
                Next
            Else
                For Each ro As Integer In r
                    Me(i).Item(ro) = String.Empty
                Next
            End If

        Next

        ' A Married value absent from the list is cleared rather than kept.
        If UUIDList.Contains(Married) = False Then
            Married = String.Empty
        End If
        ' Keys to drop are gathered first and removed in a second loop, so the JObject is not
        ' changed while its Properties are being enumerated.
        Dim r2 As New List(Of String)
        ' Requires "d" to exist in OtherRelationships and to hold a JObject.
        For Each d In DirectCast(OtherRelationships.Item("d"), JObject).Properties
            If UUIDList.Contains(d.Name) = False Then
                r2.Add(d.Name)
            End If
        Next
        For Each k As String In r2
            DirectCast(OtherRelationships.Item("d"), JObject).Remove(k)
        Next
    End Sub
    ''' <summary>
    ''' 重命名JSON属性名称
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="newName"></param>
    ''' <remarks></remarks>
    Private Sub Rename(ByVal token As JToken, newName As String)
        ' Accepts either a JProperty itself or a value token sitting inside one; anything else, or
        ' a token with no parent, is ignored.
        If token Is Nothing Then Return
        Dim prop As JProperty

        If token.Type = JTokenType.[Property] Then
            If token.Parent Is Nothing Then Return
            prop = DirectCast(token, JProperty)
        Else
            If token.Parent Is Nothing OrElse token.Parent.Type <> JTokenType.[Property] Then Return
            prop = DirectCast(token.Parent, JProperty)
        End If

        ' The value is detached from the old property first, so v has no parent when it is handed
        ' to the new property.
        Dim v As JToken = prop.Value
        prop.Value = Nothing

        Dim newProp = New JProperty(newName, v)
        ' Replace puts the new property where the old one was, so the key changes while its value
        ' and its place in the object stay.
        prop.Replace(newProp)

    End Sub
    ''' <summary>
    ''' True when J has a member named key; the value TryGetValue hands back is discarded.
    ''' </summary>
    Private Function CheckContainsKey(ByVal J As JObject, ByVal key As String) As Boolean
        Dim out As JToken = Nothing
        Return J.TryGetValue(key, out)
    End Function
    ''' <summary>
    ''' 从全局单位表获取"UUID:名字"的字典，如果不符合条件则返回名字自身
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetUUIDFromName(ByVal Name As String) As String
        ' A blank name comes back unchanged; Visual Basic compares a string with Nothing as if
        ' Nothing were an empty string.
        If Name.Trim = Nothing Then Return Name
        ' Finds the first UUID whose name equals Name, relying on Keys and Values listing entries
        ' in the same order so one index pairs them. When several units share a name the first
        ' wins, which is why FromTreeNode prefers a node's stored UUID.
        If Array.IndexOf(GInfo.GlobalUnitList.Values.ToArray, Name) >= 0 Then
            Return GInfo.GlobalUnitList.Keys.ToArray(Array.IndexOf(GInfo.GlobalUnitList.Values.ToArray, Name))
        Else
            Return Name
        End If
    End Function
    ''' <summary>
    ''' A node made by ToTreeNode carries its UUID as its Name, so units sharing a name stay apart
    ''' while it still shows that unit's name; any other node is looked up by the name it shows.
    ''' </summary>
    Private Function GetUUIDFromNode(ByVal Node As TreeNode, ByVal Name As String) As String
        ' Example: a node with Name u1 and Text X, where the table maps u1 to X, yields u1. If the
        ' text was edited to Y, the check fails and Y is looked up by name, coming back as Y
        ' itself if no unit has that name.
        Return If(Not String.IsNullOrEmpty(Node.Name) AndAlso GetNameFromUUID(Node.Name) = Name, Node.Name, GetUUIDFromName(Name))
    End Function

    ''' <summary>
    ''' 从树结构生成数据
    ''' </summary>
    ''' <param name="_TreeNodes"></param>
    ''' <remarks></remarks>
    Public Function FromTreeNode(ByVal _TreeNodes() As TreeNode)
        ' Each root's position in the array picks its category, so the array must follow
        ' TreeNodeCatagory order as ToTreeNode produces it; each list is cleared and refilled from
        ' the root's children in order.
        For Each t As TreeNode In _TreeNodes
            Select Case Array.IndexOf(_TreeNodes, t)
                Case 0 '"父母"
                    Me.Parent.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.Parent.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 1 '"子女"
                    Me.Children.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.Children.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 2 '"私生子"
                    Me.ChildrenPrivate.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.ChildrenPrivate.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 3 '"兄弟姐妹"
                    Me.Brother.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.Brother.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 4 '"义父母"
                    Me.ParentBack.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.ParentBack.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 5 '"义子女"
                    Me.ChildrenBack.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.ChildrenBack.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 6 '"义兄弟姐妹"
                    Me.BrotherBack.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.BrotherBack.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 7 '"夫妻"
                    ' Only the first child is read, so this root needs at least one child;
                    ' ToTreeNode always writes one, even for an empty Married.
                    Me.Married = GetUUIDFromNode(t.Nodes.Item(0), t.Nodes.Item(0).Text)
                Case 8 '"道侣"
                    Me.Lover.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.Lover.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 9 '"师傅"
                    Me.Master.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.Master.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 10 '"徒弟"
                    Me.Student.Clear()
                    For Each n As TreeNode In t.Nodes
                        Me.Student.Add(GetUUIDFromNode(n, n.Text))
                    Next
                Case 11 '"对主角好感度"
                    ' The first child's text must convert to a Double through CDbl, which follows
                    ' the current culture.
                    Me.IntimToPlayerUnit = CDbl(t.Nodes.Item(0).Text)
                Case 12 '"现存的对NPC好感度"
                    ' The whole "d" object is emptied and rebuilt from the children, so deleting a
                    ' child node deletes that affinity.
                    DirectCast(Me.OtherRelationships.Item("d"), JObject).RemoveAll()
                    For Each n As TreeNode In t.Nodes
                        ' Each child must read "name:value" as ToTreeNode writes it. The text
                        ' before the first colon is the name and the text after it is the
                        ' affinity; a child made by ToTreeNode keeps its UUID as its Name.
                        Dim a() As String = n.Text.Split(":"c)
                        ' A JObject key can appear once, so two children resolving to the same
                        ' UUID make Add throw.
                        DirectCast(Me.OtherRelationships.Item("d"), JObject).Add(GetUUIDFromNode(n, a(0)), CDbl(a(1)))
                    Next
                ' The sect affinity root is accepted, but nothing is read from it.
                Case 13 '"现存的对门派好感度"

            End Select
        Next
    End Function
    ''' <summary>
    ''' 生成树结构 //必须自动生成表序列
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ToTreeNode() As TreeNode()
        ' i is declared outside the Try so the handler can report which category was being built.
        Dim i
        Try
            Dim LL As IList(Of TreeNode) = New List(Of TreeNode)
            ' Roots 0 through 12 are built; the last category name is never used, so FromTreeNode
            ' never receives a root at index 13.
            For i = 0 To 12 Step 1
                Dim r As New TreeNode(TreeNodeCatagory(i))
                Select Case i
                    Case 0 '"父母"
                        For Each j As String In Me.Parent
                            ' Each child takes the UUID as its key (TreeNode.Name) and the unit's
                            ' name as its text; GetUUIDFromNode relies on this pairing to map an
                            ' edited tree back.
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 1 '"子女"
                        For Each j As String In Me.Children
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 2 '"私生子"
                        For Each j As String In Me.ChildrenPrivate
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 3 '"兄弟姐妹"
                        For Each j As String In Me.Brother
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 4 '"义父母"
                        For Each j As String In Me.ParentBack
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 5 '"义子女"
                        For Each j As String In Me.ChildrenBack
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 6 '"义兄弟姐妹"
                        For Each j As String In Me.BrotherBack
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 7 '"夫妻"
                        ' Exactly one child is written even when Married is empty, matching
                        ' FromTreeNode's read of child 0.
                        r.Nodes.Add(Me.Married, GetNameFromUUID(Me.Married))
                    Case 8 '"道侣"
                        For Each j As String In Me.Lover
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 9 '"师傅"
                        For Each j As String In Me.Master
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 10 '"徒弟"
                        For Each j As String In Me.Student
                            r.Nodes.Add(j, GetNameFromUUID(j))
                        Next
                    Case 11 '"对主角好感度"
                        ' The Double becomes the node's text through Visual Basic's implicit
                        ' conversion, and FromTreeNode parses it back with CDbl.
                        r.Nodes.Add(New TreeNode(Me.IntimToPlayerUnit))
                    Case 12 '"现存的对NPC好感度"
                        For Each J As JProperty In DirectCast(Me.OtherRelationships.Item("d"), JObject).Properties
                            ' FromTreeNode splits this "name:value" text on the colon; for
                            ' example, key u1 holding 50, with u1 named X, shows as X:50.
                            r.Nodes.Add(J.Name, $"{GetNameFromUUID(J.Name)}:{J.Value}")
                        Next
                    Case 13 '"现存的对门派好感度"
                End Select
                LL.Add(r)
            Next
            Return LL.ToArray
        Catch ex As Exception
            ' Writes the index of the failing category to the console, then rethrows the original
            ' exception.
            Console.WriteLine(i)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 所有属性名称
    ''' </summary>
    ''' <remarks></remarks>
    <JsonIgnore>
    Public TreeNodeCatagory() As String = {"父母", "子女", "私生子", "兄弟姐妹", "义父母", "义子女", "义兄弟姐妹", "夫妻", "道侣", "师傅", "徒弟", "对主角好感度", "现存的对NPC好感度", "现存的对门派好感度"}

    ''' <summary>
    ''' Each property is stored in JSON under a one-letter name; the declaration order matches the
    ''' indices used by Infos and the tree.
    ''' </summary>
    <JsonProperty("q")>
    Public Property Parent As New List(Of String) '父母
    <JsonProperty("w")>
    Public Property Children As New List(Of String) '子女
    <JsonProperty("e")>
    Public Property ChildrenPrivate As New List(Of String) '私生子
    <JsonProperty("r")>
    Public Property Brother As New List(Of String) '兄弟姐妹
    <JsonProperty("t")>
    Public Property ParentBack As New List(Of String) '义父母
    <JsonProperty("y")>
    Public Property ChildrenBack As New List(Of String) '义子女
    <JsonProperty("u")>
    Public Property BrotherBack As New List(Of String) '义兄弟姐妹
    ''' <summary>
    ''' Married holds one UUID, unlike the list categories; the constructor's call to Clear sets it
    ''' to an empty string.
    ''' </summary>
    <JsonProperty("i")>
    Public Property Married As String '夫妻
    <JsonProperty("o")>
    Public Property Lover As New List(Of String) '道侣
    <JsonProperty("p")>
    Public Property Master As New List(Of String) '师傅
    <JsonProperty("a")>
    Public Property Student As New List(Of String) '徒弟
    ''' <summary>
    ''' Affinity toward the player, shown in the tree as the text of a single child node.
    ''' </summary>
    <JsonProperty("s")>
    Public Property IntimToPlayerUnit As Double '对主角好感度
    ''' <summary>
    ''' Collects JSON members with no mapped property, such as "d" (NPC UUID to affinity) and "f",
    ''' and writes them back on serialization; the methods here expect "d" to be present as a
    ''' JObject.
    ''' </summary>
    <JsonExtensionData>
    Public Property OtherRelationships As New Dictionary(Of String, JToken) '其他关系

    ''' <summary>
    ''' Resets every category; extension entries keep their keys but are emptied.
    ''' </summary>
    Public Sub Clear()
        Parent.Clear()
        Children.Clear()
        ChildrenPrivate.Clear()
        Brother.Clear()
        ParentBack.Clear()
        ChildrenBack.Clear()
        BrotherBack.Clear()
        Married = String.Empty
        Me.Lover.Clear()
        Me.Master.Clear()
        Me.Student.Clear()
        Me.IntimToPlayerUnit = 0.0
        ' Each extension value is cast to JObject, so every entry in OtherRelationships must be an
        ' object for Clear to succeed.
        For Each J In Me.OtherRelationships.Values
            DirectCast(J, JObject).RemoveAll()
        Next
    End Sub
End Class
End Namespace
