' Keeps the edited unit's relations mirrored on the other units it points to, inside a UserControl
' that edits one unit of a save. Each Change routine takes _UnitIdentity out of the matching list
' on the old counterpart, adds it once to the new counterpart, commits each side with
' ReplaceRelation, and then updates the per-unit "now relation" data. A player counterpart is
' handled through IntimToPlayerUnit instead, set to 0 on removal and 100 on addition. The Remove
' routines do only the removal half. The rest of the file opens related units from the
' relationship tree, writes one-click unlocks and storage clearing straight into the JInfo save
' data, creates inventory items, and disposes the control.
Imports GSE.Libs.Common
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的

#Region "修改目标角色和其他Unit的关系"

    ''' <summary>
    ''' Moves this unit from one parent to another. ifBack selects ChildrenBack instead of Children
    ''' on both parents. For example, OldOne "A" and NewOne "B" take this unit's id out of A's
    ''' Children, add it to B's Children, and finally pass both ids to ChangeNowRelation. If B is
    ''' the player, intimacy is set to 100 instead.
    ''' </summary>
    Private Sub ChangeParent(OldOne As String, NewOne As String, Optional ifBack As Boolean = False)
        ' Only this routine checks OldOne for an empty string before the alive test. An old parent
        ' that is empty, or missing from allUnit, leaves the removal half skipped entirely.
        If OldOne <> "" Then
            If CheckIfAlive(OldOne) Then
                Dim OldOneRelation = GetUnitRelation(OldOne)
                If ifBack = True Then
                    OldOneRelation.ChildrenBack.Remove($"{ _UnitIdentity}")
                Else
                    OldOneRelation.Children.Remove($"{ _UnitIdentity}")
                End If
                ' Commits the shortened list for the old parent. The removal would otherwise stay
                ' only on the local relation object.
                ReplaceRelation(OldOne, OldOneRelation)
                ' The player keeps no now-relation entry here. Losing the link resets the player's
                ' intimacy to 0 instead.
                If OldOne <> _RelationShip.GetPlayerUUID() Then
                    RemoveDestUnitNowRelation(OldOne)
                Else
                    _RelationShip.IntimToPlayerUnit = 0
                End If
            End If
        End If

        If NewOne <> "" Then
            Dim NewOneRelation = GetUnitRelation(NewOne)
            If ifBack = True Then
                ' The IndexOf guard keeps each id at most once. If the list already holds this
                ' unit's id, repeating the call leaves it unchanged.
                If NewOneRelation.ChildrenBack.IndexOf($"{ _UnitIdentity}") = -1 Then NewOneRelation.ChildrenBack.Add($"{ _UnitIdentity}")
            Else
                If NewOneRelation.Children.IndexOf($"{ _UnitIdentity}") = -1 Then NewOneRelation.Children.Add($"{ _UnitIdentity}")
            End If
            ReplaceRelation(NewOne, NewOneRelation)
            ' The new link is committed before the now-relation entries are updated, so both sides
            ' agree when ChangeNowRelation runs.
            AddDestUnitNowRelation(NewOne)

            If NewOne <> _RelationShip.GetPlayerUUID() Then
                ChangeNowRelation(OldOne, NewOne)
            Else
                _RelationShip.IntimToPlayerUnit = 100
            End If
        End If
    End Sub

    ''' <summary>
    ''' Brother counterpart of ChangeParent, using Brother or BrotherBack. AddDestUnitNowRelation
    ''' and the player check sit outside the NewOne guard, so they also run when NewOne is empty.
    ''' </summary>
    Private Sub ChangeBrother(OldOne As String, NewOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifBack = True Then
                OldOneRelation.BrotherBack.Remove($"{_UnitIdentity}")
            Else
                OldOneRelation.Brother.Remove($"{_UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If

        If NewOne <> "" Then
            Dim NewOneRelation = GetUnitRelation(NewOne)
            If ifBack = True Then
                If NewOneRelation.BrotherBack.IndexOf($"{_UnitIdentity}") = -1 Then NewOneRelation.BrotherBack.Add($"{ _UnitIdentity}")
            Else
                If NewOneRelation.Brother.IndexOf($"{_UnitIdentity}") = -1 Then NewOneRelation.Brother.Add($"{ _UnitIdentity}")
            End If
            ReplaceRelation(NewOne, NewOneRelation)
        End If
        AddDestUnitNowRelation(NewOne)

        If NewOne <> _RelationShip.GetPlayerUUID() Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' Sets this unit as a child of NewOne. The unit's id goes into the counterpart's Parent or
    ''' ParentBack list, and the old counterpart loses it from the same list.
    ''' </summary>
    Private Sub ChangeChildren(OldOne As String, NewOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifBack = True Then
                OldOneRelation.ParentBack.Remove($"{_UnitIdentity}")
            Else
                OldOneRelation.Parent.Remove($"{_UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If

        If NewOne <> "" Then
            Dim NewOneRelation = GetUnitRelation(NewOne)
            If ifBack Then
                If NewOneRelation.ParentBack.IndexOf($"{_UnitIdentity}") = -1 Then NewOneRelation.ParentBack.Add($"{ _UnitIdentity}")
            Else
                ' When the id is absent from Parent, the relation object is handed to
                ' ChangeUnitParent rather than appended here. ReplaceRelation then commits
                ' whatever that call left on it.
                If NewOneRelation.Parent.IndexOf($"{_UnitIdentity}") = -1 Then ChangeUnitParent(NewOneRelation)
            End If
            ReplaceRelation(NewOne, NewOneRelation)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' When ifMaster is True, this unit is moved between counterparts' Student lists; otherwise it
    ''' is moved between their Master lists. The now-relation and intimacy handling is the same as
    ''' in the other Change routines.
    ''' </summary>
    Private Sub ChangeMasterAndStudent(OldOne As String, NewOne As String, Optional ifMaster As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifMaster Then
                OldOneRelation.Student.Remove($"{_UnitIdentity}")
            Else
                OldOneRelation.Master.Remove($"{_UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If

        If NewOne <> "" Then
            Dim NewOneRelation = GetUnitRelation(NewOne)
            If ifMaster Then
                If NewOneRelation.Student.IndexOf($"{_UnitIdentity}") = -1 Then NewOneRelation.Student.Add($"{ _UnitIdentity}")
            Else
                If NewOneRelation.Master.IndexOf($"{ _UnitIdentity}") = -1 Then NewOneRelation.Master.Add($"{ _UnitIdentity}")
            End If
            ReplaceRelation(NewOne, NewOneRelation)
        End If
        AddDestUnitNowRelation(NewOne)
        If NewOne <> _RelationShip.GetPlayerUUID Then
            ChangeNowRelation(OldOne, NewOne)
        Else
            _RelationShip.IntimToPlayerUnit = 100
        End If
    End Sub

    ''' <summary>
    ''' Deletes OldOne's key from the JObject stored under "d" in OtherRelationships. The key test
    ''' makes a missing key a no-op.
    ''' </summary>
    Private Sub RemoveNowRelation(OldOne As String)
        If CheckContainsKey(DirectCast(_RelationShip.OtherRelationships("d"), JObject), OldOne) Then
            DirectCast(_RelationShip.OtherRelationships("d"), JObject).Remove(OldOne)
        End If
    End Sub

    ''' <summary>
    ''' Clears the spouse field on OldOne. A non-player spouse is cleared unconditionally. The
    ''' player is cleared only if their Married value is this unit, so the player's marriage to
    ''' someone else survives.
    ''' </summary>
    Private Sub RemoveMarriage(OldOne As String)
        If CheckIfAlive(OldOne) Then
            If OldOne <> _RelationShip.GetPlayerUUID Then
                Dim OldOneRelation = GetUnitRelation(OldOne)
                OldOneRelation.Married = String.Empty
                ReplaceRelation(OldOne, OldOneRelation)
            Else
                Dim OldOneRelation = GetUnitRelation(OldOne)
                If OldOneRelation.Married = $"{_UnitIdentity}" Then
                    OldOneRelation.Married = String.Empty
                    ReplaceRelation(OldOne, OldOneRelation)
                End If
            End If
            If OldOne <> _RelationShip.GetPlayerUUID Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops this unit from OldOne's Lover list, then clears OldOne's now-relation entry, or the
    ''' player's intimacy if OldOne is the player.
    ''' </summary>
    Private Sub RemoveLover(OldOne As String)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            OldOneRelation.Lover.Remove($"{ _UnitIdentity}")
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' RemoveParent, RemoveBrother, RemoveChildren and RemoveMasterAndStudent repeat the removal
    ''' half of the matching Change routine, with the same list choice and the same player reset. A
    ''' counterpart absent from allUnit is left untouched.
    ''' </summary>
    Private Sub RemoveParent(OldOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifBack Then
                OldOneRelation.ChildrenBack.Remove($"{ _UnitIdentity}")
            Else
                OldOneRelation.Children.Remove($"{ _UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    Private Sub RemoveBrother(OldOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifBack Then
                OldOneRelation.BrotherBack.Remove($"{ _UnitIdentity}")
            Else
                OldOneRelation.Brother.Remove($"{ _UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    Private Sub RemoveChildren(OldOne As String, Optional ifBack As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifBack Then
                OldOneRelation.ParentBack.Remove($"{ _UnitIdentity}")
            Else
                OldOneRelation.Parent.Remove($"{ _UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    Private Sub RemoveMasterAndStudent(OldOne As String, Optional ifMaster As Boolean = False)
        If CheckIfAlive(OldOne) Then
            Dim OldOneRelation = GetUnitRelation(OldOne)
            If ifMaster Then
                OldOneRelation.Student.Remove($"{ _UnitIdentity}")
            Else
                OldOneRelation.Master.Remove($"{ _UnitIdentity}")
            End If
            ReplaceRelation(OldOne, OldOneRelation)
            If OldOne <> _RelationShip.GetPlayerUUID() Then
                RemoveDestUnitNowRelation(OldOne)
            Else
                _RelationShip.IntimToPlayerUnit = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' A unit counts as alive when its UUID is a key of "allUnit" in the DataUnit save file.
    ''' </summary>
    Private Function CheckIfAlive(UUID As String) As Boolean
        Return CheckContainsKey(JInfo(GetDataOrgFilenameIndex("DataUnit"))("allUnit"), UUID)
    End Function

    ''' <summary>
    ''' Scans relation slots 0 to 10 of _RelationShip.Infos. Every slot is a list of ids except slot
    ''' 7, which holds the single Married id. The scan returns True on the first match, so slots 11
    ''' and 12 are never searched.
    ''' </summary>
    Private Function CheckExistRelationship(UUID As String) As Boolean
        For i As Integer = 0 To 10
            If i = 7 Then
                If _RelationShip.Married = UUID Then Return True
            Else
                If DirectCast(_RelationShip.Infos(i), List(Of String)).Contains(UUID) Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Renames a JSON property in place. The token may be the property itself or a value whose
    ''' parent is a property. Tokens without a usable parent are ignored.
    ''' </summary>
    Private Sub Rename(token As JToken, newName As String)
        If token Is Nothing Then
            Exit Sub
        End If
        Dim p As JProperty
        If token.Type = JTokenType.Property Then
            If token.Parent Is Nothing Then
                ' can't rename a property without a parent object, because it would lose its value
                Exit Sub
            End If
            p = DirectCast(token, JProperty)
        Else
            If token.Parent Is Nothing OrElse token.Parent.Type <> JTokenType.Property Then
                ' can't rename a property without a parent object, because it would lose its value
                Exit Sub
            End If
            p = DirectCast(token.Parent, JProperty)
        End If

        Dim v As JToken = p.Value
        ' The value is detached from the old property before it is given to the new one. Replace
        ' then puts the renamed property where the old one stood, so its position in the object is
        ' kept.
        p.Value = Nothing
        Dim newProperty = New JProperty(newName, v)
        p.Replace(newProperty)

    End Sub

#End Region

    ''' <summary>
    ''' Opens the unit behind a double-clicked relationship entry by raising
    ''' OnUnitEditCallFromRelationShip. Only level-1 nodes with text react; category nodes and blank
    ''' entries do nothing.
    ''' </summary>
    Private Sub tvRelationship_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tvRelationship.MouseDoubleClick
        If _Editing_Relationship_Node IsNot Nothing Then
            If _Editing_Relationship_Node.Level = 1 Then
                If _Editing_Relationship_Node.Text = "" Or _Editing_Relationship_Node.Text Is Nothing Then Exit Sub
                Dim tUUID As String
                ' The category node's index picks the data source. Index 12 is the "d" JObject,
                ' index 7 is the Married string, index 11 does nothing, and every other index
                ' reads the list in Infos at that index.
                Select Case _Editing_Relationship_Node.Parent.Index
                    Case 12
                        ' For "d", the child node's position is used as the position of the
                        ' property in the JObject. That is why the property name, not its value,
                        ' is the UUID.
                        tUUID = DirectCast(_RelationShip.OtherRelationships("d"), JObject).Properties(_Editing_Relationship_Node.Index).Name
                        RaiseEvent OnUnitEditCallFromRelationShip(tUUID)
                    Case 7
                        RaiseEvent OnUnitEditCallFromRelationShip(_RelationShip.Married)
                    Case 11
                    Case Else
                        ' The child node's index is used as the position in the Infos list, so the
                        ' tree order must match the list order.
                        RaiseEvent OnUnitEditCallFromRelationShip(CStr(_RelationShip.Infos(_Editing_Relationship_Node.Parent.Index)(_Editing_Relationship_Node.Index)))
                End Select

            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes every artistry skill ID and every pill formula directly into the DataWorld JSON. It
    ''' does not set _Changed, which matches the message saying no "apply all changes" step is
    ''' needed.
    ''' </summary>
    Private Sub btnAllExSkill_Click(sender As Object, e As EventArgs) Handles btnAllExSkill.Click
        Dim bRet As Boolean = True
        ' VB's And does not short-circuit, so the second replaceArray still runs when the first
        ' fails. The success message appears only when both return True.
        bRet = bRet And replaceArray(JInfo(GetDataOrgFilenameIndex("DataWorld")), "", "allArtistrySkillID", GetAllArtistrySkill())
        bRet = bRet And replaceArray(JInfo(GetDataOrgFilenameIndex("DataWorld")), "", "pillFormulas", GetAllPillFormula())
        If bRet Then
            MsgBox($"一键激活全技艺满经验成功。{Environment.NewLine}无需点应用所有修改，直接写入存档即可生效。", MsgBoxStyle.Information, "创世")
        Else
            MsgBox("一键激活全技艺满经验失败。", MsgBoxStyle.Information, "创世")
        End If
    End Sub

    ''' <summary>
    ''' Returns the widest preferred text width among the combo's items, measured with a throwaway
    ''' Label. An empty combo gives 0.
    ''' </summary>
    Private Function DropDownWidth(myCombo As ComboBox) As Integer
        Dim maxWidth As Integer = 0, temp As Integer = 0
        Dim label As Label = New Label()

        For Each obj As Object In myCombo.Items
            label.Text = obj.ToString()
            temp = label.PreferredWidth
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next
        label.Dispose()
        Return maxWidth
    End Function

    ''' <summary>
    ''' Builds the item-search combo in code, places it on the items tab, and makes every text
    ''' change call SearchItem.
    ''' </summary>
    Private Sub initSearchCB()
        Dim NewCB As New ElriVelComboBox With {
            .Name = "fcbSearchItem"
        }
        tpItems.Controls.Add(NewCB)
        NewCB.Size = New Point(168, 29)
        NewCB.Location = New System.Drawing.Point(355, 330)
        AddHandler NewCB.TextChanged, AddressOf SearchItem
    End Sub

    ''' <summary>
    ''' Creates a new inventory item from the values returned by CreateOrModiDH. A Nothing result,
    ''' or one whose count is not 7, adds nothing.
    ''' </summary>
    Private Sub btnAddDH_Click(sender As Object, e As EventArgs) Handles btnAddDH.Click
        Dim rets = CreateOrModiDH(Nothing, False)
        If rets IsNot Nothing Then
            If rets.Count = 7 Then
                Dim NewDH As New ItemInfo
                Dim tmpUUID As String = GenerateUUID()
                Dim bUUIDAlreadyExist As Boolean
                ' Draws new UUIDs until none of the inventory items already uses one as its q
                ' value. The loop stops on the first unused UUID.
                Do
                    bUUIDAlreadyExist = False
                    For Each i In _InventoryIteminfoClasses
                        If i.q = tmpUUID Then
                            bUUIDAlreadyExist = True
                            Exit For
                        End If
                    Next
                    If bUUIDAlreadyExist Then tmpUUID = GenerateUUID()
                Loop Until Not bUUIDAlreadyExist
                NewDH.q = tmpUUID
                NewDH.w = rets
                _InventoryIteminfoClasses.Add(NewDH)
                ' The list is reloaded and _Changed is set so the new item shows at once and is
                ' included when changes are applied.
                LoadInventoryItems(False)
                _Changed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two separate Yes answers are required before clearStorageItems empties storage in the
    ''' DataBuildTown data.
    ''' </summary>
    Private Sub btnOneKeyClearStorage_Click(sender As Object, e As EventArgs) Handles btnOneKeyClearStorage.Click
        If MsgBox($"确定清除所有建木物品？{Environment.NewLine}警告：此操作不可逆！", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "创世") = MsgBoxResult.Yes Then
            If MsgBox($"再次确定，清除所有建木物品？{Environment.NewLine}警告：此操作不可逆！", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "创世") = MsgBoxResult.Yes Then
                Dim bRet = clearStorageItems(JInfo(GetDataOrgFilenameIndex("DataBuildTown")))
                If bRet Then
                    ' The local storage list is cleared and reloaded only when clearStorageItems
                    ' succeeds, so a failure leaves the display as it was.
                    _StorageIteminfoClasses.Clear()
                    LoadStorageItems(False)
                    _Changed = True
                End If
            End If
        End If
    End Sub

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base class is disposed even if disposing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
