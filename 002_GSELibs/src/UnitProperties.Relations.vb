Imports GSE.Libs.Common
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Replaces the unit in the selected relationship entry. The entry's top-level node index picks
    ''' the list it belongs to: 0 Parent, 4 ParentBack, 1 Children, 5 ChildrenBack, 3 Brother, 6
    ''' BrotherBack, 7 Married, 8 Lover, 9 Master, 10 Student, 12 the "d" entries of
    ''' OtherRelationships. Each case first updates the stored records through a helper, then writes
    ''' this unit's own list, and the tree is then rebuilt.
    ''' </summary>
    Private Sub ModifyUnit(sender As Object, e As EventArgs) Handles btnReplaceUnit.Click
        If tvRelationship.SelectedNode Is Nothing Then
            Return
        End If
        ' Category and position come from _Editing_Relationship_Node. SelectedNode is only tested
        ' for Nothing above. The category is the index of the entry's parent node, and the
        ' position is the entry's index within it.
        Dim modify_type_idx As Integer = _Editing_Relationship_Node.Parent.Index
        Dim relationship_node_index As Integer = _Editing_Relationship_Node.Index
        ' Only categories 0 and 4 pass True to AddOrReplaceUnit. Only those two cases below handle
        ' a result of -1, which they treat as clearing the entry.
        Dim AddUnitUI = IIf(modify_type_idx = 0 OrElse modify_type_idx = 4, True, False)
        Dim _UnitIndex As Integer = AddOrReplaceUnit(AddUnitUI)
        ' A result of -2 ends the edit before anything is changed.
        If _UnitIndex = -2 Then
            Return
        End If
        ' If the chosen unit is the player and the category is not 7, categories below 12 are
        ' refused when CheckExistRelationship reports the player. Marriage never runs this test.
        If modify_type_idx <> 7 And _UnitIndex >= 0 AndAlso _GBInfo.GlobalUnitUUIDIndex(_UnitIndex) = _RelationShip.GetPlayerUUID Then
            If modify_type_idx < 12 AndAlso CheckExistRelationship(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex)) Then
                MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))}】已存在于其他关系中，修改终止", vbOKOnly, "创世")
                Return
            End If
        End If

        ' The name is read at the same position in GlobalUnitList values as the UUID in
        ' GlobalUnitUUIDIndex, so this relies on both collections sharing one order.
        If _UnitIndex >= 0 Then tbRelationName.Text = _GBInfo.GlobalUnitList.Values.ToArray()(_UnitIndex)
        If _UnitIndex >= 0 Then tbRelationUUID.Text = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
        Select Case modify_type_idx
            Case 0, 4
                ' Parent keeps the position and is blanked to an empty string, while ParentBack
                ' loses the entry entirely. CheckParentFull and ChangeUnitParent treat "" in
                ' Parent as a free slot.
                If _UnitIndex = -1 Then
                    If modify_type_idx = 4 Then
                        'Do Remove
                        ChangeParent(_RelationShip.ParentBack(relationship_node_index), "", True)
                        _RelationShip.ParentBack.RemoveAt(relationship_node_index)
                    Else
                        'Do Remove
                        ChangeParent(_RelationShip.Parent(relationship_node_index), "", False)
                        _RelationShip.Parent(relationship_node_index) = ""
                    End If
                Else
                    ' The old UUID is read from the list and handed to ChangeParent before the
                    ' slot is overwritten, so the helper receives both the old and the new unit.
                    If modify_type_idx = 4 Then
                        ChangeParent(_RelationShip.ParentBack(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), True)
                        _RelationShip.ParentBack(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                    Else
                        'Do Change=>Parent Mode
                        ChangeParent(_RelationShip.Parent(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), False)
                        _RelationShip.Parent(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                    End If
                End If
            Case 7 'Marriage
                ' ChangeMarriage reads the current Married value as the old spouse, so Married is
                ' assigned only after it returns.
                ChangeMarriage(_RelationShip.Married, _GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                _RelationShip.Married = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
            Case 8
                ' The lover at this position is passed as the old one. The new UUID is written to
                ' the same position afterwards, so list order is kept.
                ChangeLover(_RelationShip.Lover(relationship_node_index), relationship_node_index, _GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                _RelationShip.Lover(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
            Case 1, 5
                ' Only category 1 is limited. A unit whose Parent already holds two six-character
                ' entries cannot gain this unit as a parent. Category 5, the ChildrenBack list,
                ' has no such limit here.
                If modify_type_idx = 1 And CheckParentFull(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex)) Then
                    MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))}】父母数量达到上限{Environment.NewLine}请先移除该角色父母其中一个", vbOKOnly, "创世")
                    Return
                End If
                'Changing Children
                If modify_type_idx = 5 Then
                    ' The Back flag True tells ChangeChildren that the ChildrenBack list is being
                    ' edited rather than Children.
                    ChangeChildren(_RelationShip.ChildrenBack(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), True)
                    _RelationShip.ChildrenBack(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                Else
                    ChangeChildren(_RelationShip.Children(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), False)
                    _RelationShip.Children(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                End If
            Case 3, 6
                'Changing Brother
                If modify_type_idx = 6 Then
                    ' As with children, the flag is True only for the BrotherBack list in category
                    ' 6.
                    ChangeBrother(_RelationShip.BrotherBack(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), True)
                    _RelationShip.BrotherBack(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                Else
                    ChangeBrother(_RelationShip.Brother(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), False)
                    _RelationShip.Brother(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                End If
            Case 9, 10 'Changing Master/Student
                If modify_type_idx = 9 Then
                    ' ChangeMasterAndStudent gets True when a master (category 9) is replaced and
                    ' False for a student (category 10).
                    ChangeMasterAndStudent(_RelationShip.Master(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), True)
                    _RelationShip.Master(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                Else
                    ChangeMasterAndStudent(_RelationShip.Student(relationship_node_index), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex), False)
                    _RelationShip.Student(relationship_node_index) = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
                End If
            Case 12
                ' The entry's UUID is read by the node's position, as AfterSelect shows it.
                Dim old_one As String = DirectCast(_RelationShip.OtherRelationships("d"), JObject).Properties.ElementAtOrDefault(relationship_node_index).Name
                ' A UUID that is already a key in "d" is refused, so no two entries share a key.
                ' Otherwise ChangeNowRelation moves the old entry over to the new unit.
                If Not CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)) Then
                    ChangeNowRelation(old_one, _GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                Else
                    MsgBox($"已存在相同角色", vbOKOnly, "创世")
                    Return
                End If
        End Select

        ' The rebuild replaces every node object, so the entry is reselected by category and
        ' position rather than by reference.
        InitRelationShipInfoTreeview()
        ' An adoptive parent removed with 无 leaves no entry at its index; its category is selected.
        tvRelationship.SelectedNode = If(relationship_node_index < tvRelationship.Nodes(modify_type_idx).Nodes.Count, tvRelationship.Nodes(modify_type_idx).Nodes(relationship_node_index), tvRelationship.Nodes(modify_type_idx))
        tvRelationship.Focus()
        ' Only when a unit was actually chosen are listeners told its UUID, since the helpers
        ' above may have rewritten its stored record. A removal (-1) raises nothing here.
        If _UnitIndex >= 0 Then RaiseEvent OnTargetUnitEdited(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
    End Sub

    ''' <summary>
    ''' Removes the selected entry after confirmation. Each case keeps the old UUID, lets the
    ''' matching Remove helper update the other unit's record, and then drops the entry from
    ''' _RelationShip.
    ''' </summary>
    Private Sub RemoveUnit(sender As Object, e As EventArgs) Handles tsmiRemoveRelation.Click
        If MsgBox("确定要删除选定关系吗?", vbYesNo + vbQuestion, "创世") = vbNo Then
            Return
        End If
        Dim modify_type_idx As Integer = _Editing_Relationship_Node.Parent.Index
        Dim relationship_node_index As Integer = _Editing_Relationship_Node.Index
        ' old_uuid stays empty for categories without a case, and then no event is raised at the
        ' end.
        Dim old_uuid As String = ""

        Select Case modify_type_idx
            Case 0, 4
                If modify_type_idx = 4 Then
                    old_uuid = _RelationShip.ParentBack(relationship_node_index)
                    RemoveParent(_RelationShip.ParentBack(relationship_node_index), True)
                    _RelationShip.ParentBack.RemoveAt(relationship_node_index)
                Else
                    old_uuid = _RelationShip.Parent(relationship_node_index)
                    RemoveParent(_RelationShip.Parent(relationship_node_index), False)
                    ' As in ModifyUnit, a Parent slot is blanked instead of removed, so its
                    ' position survives for CheckParentFull and ChangeUnitParent.
                    _RelationShip.Parent(relationship_node_index) = ""
                End If
            Case 7 'Marriage
                old_uuid = _RelationShip.Married
                RemoveMarriage(_RelationShip.Married)
                ' Married is a single value, so it is blanked rather than removed from a list.
                _RelationShip.Married = ""
            Case 8
                old_uuid = _RelationShip.Lover(relationship_node_index)
                RemoveLover(_RelationShip.Lover(relationship_node_index))
                _RelationShip.Lover.RemoveAt(relationship_node_index)
            Case 1, 5
                If modify_type_idx = 5 Then
                    old_uuid = _RelationShip.ChildrenBack(relationship_node_index)
                    RemoveChildren(_RelationShip.ChildrenBack(relationship_node_index), True)
                    _RelationShip.ChildrenBack.RemoveAt(relationship_node_index)
                Else
                    old_uuid = _RelationShip.Children(relationship_node_index)
                    RemoveChildren(_RelationShip.Children(relationship_node_index), False)
                    _RelationShip.Children.RemoveAt(relationship_node_index)
                End If
            Case 3, 6 'Brother
                If modify_type_idx = 6 Then
                    old_uuid = _RelationShip.BrotherBack(relationship_node_index)
                    RemoveBrother(_RelationShip.BrotherBack(relationship_node_index), True)
                    _RelationShip.BrotherBack.RemoveAt(relationship_node_index)
                Else
                    old_uuid = _RelationShip.Brother(relationship_node_index)
                    RemoveBrother(_RelationShip.Brother(relationship_node_index), False)
                    _RelationShip.Brother.RemoveAt(relationship_node_index)
                End If
            Case 9, 10 'Master/Student
                If modify_type_idx = 9 Then
                    old_uuid = _RelationShip.Master(relationship_node_index)
                    RemoveMasterAndStudent(_RelationShip.Master(relationship_node_index), True)
                    _RelationShip.Master.RemoveAt(relationship_node_index)
                Else
                    old_uuid = _RelationShip.Student(relationship_node_index)
                    RemoveMasterAndStudent(_RelationShip.Student(relationship_node_index), False)
                    _RelationShip.Student.RemoveAt(relationship_node_index)
                End If
            Case 12
                ' The entry is located by its position among the properties of "d", the same
                ' mapping ModifyUnit uses. Its property is then removed by name.
                old_uuid = DirectCast(_RelationShip.OtherRelationships("d"), JObject).Properties.ElementAtOrDefault(relationship_node_index).Name

                CType(CType(_RelationShip.OtherRelationships.Item("d"), JObject).Property($"{old_uuid}"), JToken).Remove()
            ' Other categories change nothing, but the tree is still rebuilt and reselected below.
            Case Else
                old_uuid = ""
        End Select

        InitRelationShipInfoTreeview()
        ' After the rebuild the previous entry gets the selection. For example, removing position
        ' 3 selects position 2, and removing position 0 selects the new first entry.
        Dim NextIndex = tvRelationship.Nodes(modify_type_idx).Nodes.Count
        If NextIndex > 0 Then
            tvRelationship.SelectedNode = tvRelationship.Nodes(modify_type_idx).Nodes(IIf(relationship_node_index - 1 < 0, 0, relationship_node_index - 1))
            tvRelationship.Focus()
        Else
            ' With no entry left the category is selected, which clears the panel and locks 替换.
            tvRelationship.SelectedNode = tvRelationship.Nodes(modify_type_idx)
        End If
        If old_uuid <> "" Then
            RaiseEvent OnTargetUnitEdited(old_uuid)
        End If
    End Sub

    ''' <summary>
    ''' Adds an entry to the category node stored in _Effect_Relationship_RootNode. Only -2 is
    ''' treated as a cancel here. Categories without a case, including 0, return before the tree is
    ''' rebuilt or an event is raised.
    ''' </summary>
    Private Sub AddRelation(sender As Object, e As EventArgs) Handles tsmiAddRelation.Click
        Dim modify_type_idx As Integer = _Effect_Relationship_RootNode.Index

        Dim _UnitIndex As Integer = AddOrReplaceUnit(IIf(modify_type_idx = 0 OrElse modify_type_idx = 4, True, False))
        If _UnitIndex = -2 Then
            Return
        End If
        ' This is the same player test as in ModifyUnit, skipped for marriage.
        If modify_type_idx <> 7 And _GBInfo.GlobalUnitUUIDIndex(_UnitIndex) = _RelationShip.GetPlayerUUID Then
            If modify_type_idx < 12 And CheckExistRelationship(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex)) Then
                MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))}】已存在于其他关系中，修改终止", vbOKOnly, "创世")
                Return
            End If
        End If
        tbRelationName.Text = _GBInfo.GlobalUnitList.Values.ToArray()(_UnitIndex)
        tbRelationUUID.Text = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
        Select Case modify_type_idx
            Case 4 '义父母
                ' ParentBack holds at most two entries. AddParent updates the other unit's
                ' ChildrenBack before this unit's own list grows.
                If _RelationShip.ParentBack.Count < 2 Then
                    AddParent(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex), True)
                Else
                    MsgBox($"义父母数量达到上限", vbOKOnly, "创世")
                    Return
                End If
                _RelationShip.ParentBack.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
            Case 7 '配偶变更
                ' A Married value of exactly six characters counts as an existing spouse and
                ' blocks the add. A shorter value, such as an empty string, lets the marriage go
                ' ahead.
                If _RelationShip.Married IsNot Nothing Or _RelationShip.Married <> String.Empty Then
                    If _RelationShip.Married.Length = 6 Then
                        MsgBox($"禁止重婚", vbOKOnly, "创世")
                        Return
                    End If
                End If
                ' AddMarriage links the partner's record first, and only then is this unit's
                ' Married set.
                AddMarriage(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                _RelationShip.Married = _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)
            Case 8
                ' Lovers have no count limit. AddLover adds this unit to the other's list only if
                ' it is absent, but this unit's own Lover list is appended without a duplicate
                ' test.
                AddLover(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                _RelationShip.Lover.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
            Case 1, 5
                ' This is the same two-parent test as in ModifyUnit, applied only to category 1.
                If modify_type_idx = 1 And CheckParentFull(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex)) Then
                    MsgBox($"角色【{_RelationShip.GetNameFromUUID(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))}】父母数量达到上限{Environment.NewLine}请先移除该角色父母其中一个", vbOKOnly, "创世")
                    Return
                End If
                '子女变更
                AddChildren(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex), IIf(modify_type_idx = 5, True, False))
                If modify_type_idx = 5 Then
                    _RelationShip.ChildrenBack.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                Else
                    _RelationShip.Children.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                End If
            Case 3, 6
                '兄弟变更
                AddBrother(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex), IIf(modify_type_idx = 6, True, False))
                If modify_type_idx = 6 Then
                    _RelationShip.BrotherBack.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                Else
                    _RelationShip.Brother.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                End If
            Case 9, 10
                'Changing Master/Student
                AddMasterAndStudent(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex), IIf(modify_type_idx = 9, True, False))
                If modify_type_idx = 9 Then
                    _RelationShip.Master.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                Else
                    _RelationShip.Student.Add(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                End If
            Case 12
                ' The duplicate test shows the message. AddNowRelation also skips existing keys on
                ' its own.
                If Not CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), _GBInfo.GlobalUnitUUIDIndex(_UnitIndex)) Then
                    AddNowRelation(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
                Else
                    MsgBox($"已存在相同角色", vbOKOnly, "创世")
                    Return
                End If
            Case Else
                Return
        End Select

        InitRelationShipInfoTreeview()
        Dim NextIndex = tvRelationship.Nodes(modify_type_idx).Nodes.Count
        ' The new entry was appended, so after the rebuild the last node of the category is
        ' selected.
        tvRelationship.SelectedNode = tvRelationship.Nodes(modify_type_idx).Nodes(NextIndex - 1)
        tvRelationship.Focus()
        RaiseEvent OnTargetUnitEdited(_GBInfo.GlobalUnitUUIDIndex(_UnitIndex))
    End Sub


    ''' <summary>
    ''' Deletes this unit's key from DestUnit's "d" entries in the save data. Nothing is written
    ''' when the key is absent.
    ''' </summary>
    Private Sub RemoveDestUnitNowRelation(DestUnit As String)
        ' The unit's relationship is read from allUnit.<uuid>.x in the DataUnit file and
        ' deserialized into a separate RelationShip, so edits stay local until ReplaceRelation
        ' writes them back.
        Dim single_unit As JObject = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{DestUnit}.x")
        Dim tmpRel = single_unit.ToObject(Of RelationShip)()

        If CheckContainsKey(tmpRel.OtherRelationships.Item("d"), $"{_UnitIdentity}") Then
            CType(tmpRel.OtherRelationships.Item("d"), JObject).Remove($"{_UnitIdentity}")
            ReplaceRelation(DestUnit, tmpRel)
        End If
    End Sub

    Private Sub AddDestUnitNowRelation(DestUnit As String)
        Dim single_unit = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{DestUnit}.x")
        Dim tmpRel As RelationShip = single_unit.ToObject(Of RelationShip)()

        ' A new entry starts at 100, and an existing one keeps its value. When _UnitIdentity
        ' equals the player UUID, the key added here is stripped again by ReplaceRelation.
        If Not CheckContainsKey(tmpRel.OtherRelationships.Item("d"), $"{_UnitIdentity}") Then
            CType(tmpRel.OtherRelationships.Item("d"), JObject).Add($"{_UnitIdentity}", 100)
            ReplaceRelation(DestUnit, tmpRel)
        End If
    End Sub

    ''' <summary>
    ''' Clears DestUnit's spouse regardless of whom it currently points to.
    ''' </summary>
    Private Sub RemoveDestUnitMarried(DestUnit As String)
        Dim single_unit = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{DestUnit}.x")
        Dim tmpRel As RelationShip = single_unit.ToObject(Of RelationShip)()
        tmpRel.Married = String.Empty
        ReplaceRelation(DestUnit, tmpRel)
    End Sub

    ''' <summary>
    ''' Every call deserializes a fresh object, so two calls for the same UUID do not share changes.
    ''' </summary>
    Private Function GetUnitRelation(UnitUUID As String) As RelationShip
        Dim single_unit = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{UnitUUID}.x")
        Dim tmpRel As RelationShip = single_unit.ToObject(Of RelationShip)()
        Return tmpRel
    End Function

    ''' <summary>
    ''' Writes relation back as allUnit.&lt;UnitUUID&gt;.x. First any "d" key equal to the player
    ''' UUID is removed, so no record written here keeps a "d" entry for the player. The code
    ''' records ties to the player through IntimToPlayerUnit instead.
    ''' </summary>
    Private Sub ReplaceRelation(UnitUUID As String, relation As RelationShip)
        If CheckContainsKey(relation.OtherRelationships.Item("d"), $"{_RelationShip.GetPlayerUUID()}") Then
            CType(relation.OtherRelationships.Item("d"), JObject).Remove($"{_RelationShip.GetPlayerUUID()}")
        End If
        Dim relToReplace = JToken.FromObject(relation)
        DataOperator.replaceProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{UnitUUID}", "x", relToReplace)
    End Sub

    ''' <summary>
    ''' Replaces the first empty Parent slot with this unit by removing the "" and appending. For
    ''' example, ["", "A1B2C3"] becomes ["A1B2C3", this unit]. A list without "" comes back
    ''' unchanged. Exit For right after the edit stops the loop before the enumerator advances over
    ''' the changed list.
    ''' </summary>
    Private Function ChangeUnitParent(Unit As RelationShip) As RelationShip
        For Each _parent In Unit.Parent
            If _parent = "" Then
                Unit.Parent.RemoveAt(Unit.Parent.IndexOf(_parent))
                Unit.Parent.Add($"{_UnitIdentity}")
                Exit For
            End If
        Next
        Return Unit
    End Function

    ''' <summary>
    ''' Counts Parent entries of exactly six characters and returns True only for a count of exactly
    ''' two. Two UUIDs give True, while one UUID and "" give 1 and so False.
    ''' </summary>
    Private Function CheckParentFull(UnitUUID As String) As Boolean
        Dim relation As RelationShip = GetUnitRelation(UnitUUID)
        Dim idx As Integer = 0
        For Each _parent In relation.Parent
            If _parent.Length = 6 Then
                idx += 1
            End If
        Next
        Return IIf(idx = 2, True, False)
    End Function

    ''' <summary>
    ''' Adds to this unit's own "d" with a starting value of 100. An existing key is left with its
    ''' value.
    ''' </summary>
    Private Sub AddNowRelation(NewOne As String)
        If Not CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), NewOne) Then
            CType(_RelationShip.OtherRelationships.Item("d"), JObject).Add(NewOne, 100)
        End If
    End Sub

    ''' <summary>
    ''' A non-player partner's Married is overwritten with this unit. The player's Married is set
    ''' only when empty, so an existing spouse of the player is kept.
    ''' </summary>
    Private Sub AddMarriage(NewOne As String)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            UnitUnit.Married = $"{_UnitIdentity}"
            ReplaceRelation(NewOne, UnitUnit)
        Else
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If UnitUnit.Married = String.Empty OrElse UnitUnit.Married Is Nothing Then
                UnitUnit.Married = $"{_UnitIdentity}"
                ReplaceRelation(NewOne, UnitUnit)
            End If
        End If
        ' This unit always enters the partner's "d". The partner enters this unit's own "d" unless
        ' it is the player, in which case this unit's IntimToPlayerUnit becomes 300.
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as AddMarriage: the lover link goes one way, then the "d" entries are added, or
    ''' IntimToPlayerUnit is set to 300 for the player.
    ''' </summary>
    Private Sub AddLover(NewOne As String)
        Dim UnitUnit = GetUnitRelation(NewOne)
        If UnitUnit.Lover.IndexOf($"{_UnitIdentity}") < 0 Then
            UnitUnit.Lover.Add($"{_UnitIdentity}")
        End If

        ReplaceRelation(NewOne, UnitUnit)
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    ''' <summary>
    ''' Only the adoptive form links back, by adding this unit to the parent's ChildrenBack. With
    ''' ifBack False the parent's record is written without any list change. A player parent sets
    ''' IntimToPlayerUnit to 100.
    ''' </summary>
    Private Sub AddParent(NewOne As String, Optional ifBack As Boolean = False)
        If NewOne <> "" Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If ifBack Then
                If UnitUnit.ChildrenBack.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.ChildrenBack.Add($"{_UnitIdentity}")
                End If
            End If
            ReplaceRelation(NewOne, UnitUnit)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub
    ''' <summary>
    ''' Brother links mirror each other. BrotherBack pairs with BrotherBack and Brother with
    ''' Brother, and duplicates are skipped.
    ''' </summary>
    Private Sub AddBrother(NewOne As String, Optional ifBack As Boolean = False)
        If NewOne <> "" Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If ifBack Then
                If UnitUnit.BrotherBack.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.BrotherBack.Add($"{_UnitIdentity}")
                End If
            Else
                If UnitUnit.Brother.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.Brother.Add($"{_UnitIdentity}")
                End If
            End If
            ReplaceRelation(NewOne, UnitUnit)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' The child receives this unit in ParentBack or Parent. In Parent the entry is appended at the
    ''' end instead of filling an empty slot.
    ''' </summary>
    Private Sub AddChildren(NewOne As String, Optional ifBack As Boolean = False)
        If NewOne <> "" Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If ifBack Then
                If UnitUnit.ParentBack.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.ParentBack.Add($"{_UnitIdentity}")
                End If
            Else
                If UnitUnit.Parent.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.Parent.Add($"{_UnitIdentity}")
                End If
            End If
            ReplaceRelation(NewOne, UnitUnit)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' With ifMaster True, NewOne becomes this unit's master, so this unit goes into NewOne's
    ''' Student list. With False, this unit goes into NewOne's Master list.
    ''' </summary>
    Private Sub AddMasterAndStudent(NewOne As String, Optional ifMaster As Boolean = False)
        If NewOne <> "" Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If ifMaster Then
                If UnitUnit.Student.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.Student.Add($"{_UnitIdentity}")
                End If
            Else
                If UnitUnit.Master.IndexOf($"{_UnitIdentity}") < 0 Then
                    UnitUnit.Master.Add($"{_UnitIdentity}")
                End If
            End If
            ReplaceRelation(NewOne, UnitUnit)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            AddNowRelation(NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' When OldOne equals NewOne and is a key, the entry is passed to Rename under the same name.
    ''' When neither is a key, a fresh entry is added. If NewOne is the player, ChangeUnitToPlayer
    ''' instead sets the player's stored IntimToPlayerUnit to 200.
    ''' </summary>
    Private Sub ChangeNowRelation(OldOne As String, NewOne As String)
        ' A new unit that already has an entry keeps it, and the old unit's entry goes.
        If OldOne <> NewOne AndAlso CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), NewOne) Then
            RemoveNowRelation(OldOne)
        ElseIf CheckContainsKey(_RelationShip.OtherRelationships.Item("d"), OldOne) Then
            Rename(CType(_RelationShip.OtherRelationships.Item("d"), JObject).Item($"{OldOne}"), $"{NewOne}")
        Else
            If NewOne <> _RelationShip.GetPlayerUUID() Then
                AddNowRelation(NewOne)
            Else
                ChangeUnitToPlayer(NewOne, 200)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rel goes into the stored record of UUID, not into _RelationShip.
    ''' </summary>
    Private Sub ChangeUnitToPlayer(UUID As String, Rel As Double)
        Dim unit_unit = GetUnitRelation(UUID)
        unit_unit.IntimToPlayerUnit = Rel
        ReplaceRelation(UUID, unit_unit)
    End Sub

    ''' <summary>
    ''' The old spouse is detached only when CheckIfAlive accepts it. A non-player's Married is
    ''' cleared unconditionally, and the player's only if it points back to this unit, which also
    ''' resets IntimToPlayerUnit to 0. The new spouse is then linked as in AddMarriage, and
    ''' ChangeNowRelation moves this unit's "d" entry from the old spouse to the new one.
    ''' </summary>
    Private Sub ChangeMarriage(OldOne As String, NewOne As String)
        If CheckIfAlive(OldOne) Then
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitMarried(OldOne)
            Else
                Dim UnitUnit As RelationShip = GetUnitRelation(OldOne)
                If UnitUnit.Married = $"{_UnitIdentity}" Then
                    UnitUnit.Married = String.Empty
                    ReplaceRelation(OldOne, UnitUnit)
                End If
                _RelationShip.IntimToPlayerUnit = 0
            End If
            RemoveDestUnitNowRelation(OldOne)
        End If

        If NewOne <> _RelationShip.GetPlayerUUID() Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            UnitUnit.Married = $"{_UnitIdentity}"
            ReplaceRelation(NewOne, UnitUnit)
        Else
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If UnitUnit.Married = String.Empty OrElse UnitUnit.Married Is Nothing Then
                UnitUnit.Married = $"{_UnitIdentity}"
                ReplaceRelation(NewOne, UnitUnit)
            End If
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

    ''' <summary>
    ''' An empty OldOne skips the detach step. Otherwise this unit is taken out of the old lover's
    ''' Lover list. For a non-player it also leaves their "d", and for the player IntimToPlayerUnit
    ''' drops to 0.
    ''' </summary>
    Private Sub ChangeLover(OldOne As String, idxOldone As Integer, NewOne As String)
        If OldOne <> "" Then
            If CheckIfAlive(OldOne) Then
                Dim UnitUnit As RelationShip = GetUnitRelation(OldOne)
                UnitUnit.Lover.Remove($"{_UnitIdentity}")
                ReplaceRelation(OldOne, UnitUnit)

                If OldOne <> _RelationShip.GetPlayerUUID() Then
                    RemoveDestUnitNowRelation(OldOne)
                Else
                    _RelationShip.IntimToPlayerUnit = 0
                End If
            End If
        End If
        ' The new lover gets this unit only if it is absent, then the "d" entry moves from old to
        ' new, or IntimToPlayerUnit becomes 300 for the player.
        If NewOne <> "" Then
            Dim UnitUnit As RelationShip = GetUnitRelation(NewOne)
            If UnitUnit.Lover.IndexOf($"{_UnitIdentity}") = -1 Then
                UnitUnit.Lover.Add($"{_UnitIdentity}")
            End If
            ReplaceRelation(NewOne, UnitUnit)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 300
        End If
    End Sub

End Class
