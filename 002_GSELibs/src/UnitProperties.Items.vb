' Edits a unit's storage and inventory items and its relationship data. Storage is option 0 and
' inventory is option 1 throughout: the two lists live in _StorageIteminfoClasses and
' _InventoryIteminfoClasses, are shown in lvStorageItems and lvInventoryItems, and each edit sets
' _Changed and reloads the view. Double-clicking a row opens a modal editor for rows whose w(1) is
' 5082066; on other rows it lays a text box over the amount cell, and that box's Leave event
' commits through ModifyEnd and ModiAmount. The relationship tree handlers read and write
' _RelationShip by root-node index, and they track the selected child in
' _Editing_Relationship_Node, which the value text box then updates. Two helpers build modal
' dialogs in code and return Nothing or "-2" when cancelled.
Imports GSE.Libs.Common
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' 检查是否已经有此类物品
    ''' </summary>
    Private Function CheckContain(OptListInfo As Integer, ItemID As Integer) As Integer
        ' Scans the chosen list in order, so when several entries share the ID the earliest index
        ' is returned. The result is -1 for an empty list or when nothing matches.
        Select Case OptListInfo
            Case 0
                For Each ItemInfo In _StorageIteminfoClasses
                    If ItemInfo.w(1) = ItemID Then
                        Return _StorageIteminfoClasses.IndexOf(ItemInfo)
                    End If
                Next
                Return -1
            Case 1
                For Each ItemInfo In _InventoryIteminfoClasses
                    If ItemInfo.w(1) = ItemID Then
                        Return _InventoryIteminfoClasses.IndexOf(ItemInfo)
                    End If
                Next
                Return -1
        End Select
    End Function

    ''' <summary>
    ''' 添加物品
    ''' </summary>
    Private Sub AddItem(OptListInfo As Integer, ItemAryInfo As List(Of Integer), Optional ItemExtendedInfo As String = "")
        ' The new entry keeps the caller's list object as its w, so later changes through either
        ' reference are seen by both.
        Select Case OptListInfo
            Case 0
                '生成新的UUID
                Dim _UUID As String = DataOperator.GenerateUUID()

                ' Draws new UUIDs until one differs from every q already in storage. Uniqueness is
                ' checked only within this one list.
                Dim _UniqueUUID As Boolean
                Do
                    _UniqueUUID = False
                    For Each item In _StorageIteminfoClasses
                        If item.q = _UUID Then
                            _UniqueUUID = True
                            Exit For
                        End If
                    Next
                    If _UniqueUUID Then _UUID = DataOperator.GenerateUUID()
                Loop While _UniqueUUID

                _StorageIteminfoClasses.Add(New ItemInfo With {
                                    .q = _UUID,
                                    .w = ItemAryInfo,
                                    .e = ItemExtendedInfo
                                           })
            Case 1
                '生成新的UUID
                Dim _UUID As String = DataOperator.GenerateUUID()
                ' Same loop as for storage, checked only against the entries already in the
                ' inventory.
                Dim _UniqueUUID As Boolean
                Do
                    _UniqueUUID = False
                    For Each item In _InventoryIteminfoClasses
                        If item.q = _UUID Then
                            _UniqueUUID = True
                            Exit For
                        End If
                    Next
                    If _UniqueUUID Then _UUID = DataOperator.GenerateUUID()
                Loop While _UniqueUUID

                _InventoryIteminfoClasses.Add(New ItemInfo With {
                                    .q = _UUID,
                                    .w = ItemAryInfo,
                                    .e = ItemExtendedInfo
                                           })
                ' Only inventory additions update _CurrencyCount, by one per added entry whose
                ' ItemAryInfo(1) is in _Currencies. The passed list therefore needs at least two
                ' elements.
                If _Currencies.Contains(ItemAryInfo(1)) Then
                    _CurrencyCount += 1
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 当所控件在不同系统获取到/失去焦点显示对不同的颜色的选中效果。
    ''' </summary>
    Private Sub lvItems_DrawItem(sender As ListView, e As DrawListViewItemEventArgs) Handles lvStorageItems.DrawItem, lvInventoryItems.DrawItem
        ' Custom painting happens only for a selected row while its list view is unfocused: the
        ' row is filled with the system highlight, and lvItems_DrawSubItem then draws the text on
        ' top. Every other row uses default drawing.
        If (Not sender.Focused) AndAlso e.Item.Selected Then
            Dim r As Rectangle = e.Bounds
            Dim offset As Integer = e.Item.GetBounds(ItemBoundsPortion.Label).Left  '返回左边的像素值
            ' The fill starts at the label's left edge, so the icon area stays unpainted. For
            ' example, row bounds 300 wide with the label at x=20 give a fill from x=20 that is
            ' 280 wide.
            Dim lvir As New Rectangle(offset, r.Top, r.Width - offset, r.Height)
            e.Graphics.FillRectangle(SystemBrushes.Highlight, lvir) 'SystemBrushes.Highlight 是系统高亮颜色，与所选择的系统主题相关。
        Else
            e.DrawDefault = True
        End If
    End Sub
    ''' <summary>
    ''' Headers always keep the standard look, whatever state the rows are in.
    ''' </summary>
    Private Sub lvItems_DrawColumnHeader(sender As ListView, e As DrawListViewColumnHeaderEventArgs) Handles lvStorageItems.DrawColumnHeader, lvInventoryItems.DrawColumnHeader
        e.DrawDefault = True
    End Sub
    Private Sub lvItems_DrawSubItem(sender As ListView, e As DrawListViewSubItemEventArgs) Handles lvStorageItems.DrawSubItem, lvInventoryItems.DrawSubItem
        ' Draws each cell of an unfocused selected row in the highlight text colour over the fill
        ' from lvItems_DrawItem, keeping the column's own alignment.
        If (Not sender.Focused) AndAlso e.Item.Selected Then
            Dim r As Rectangle = e.SubItem.Bounds
            Dim ir As Rectangle = e.Item.GetBounds(ItemBoundsPortion.Label)
            Dim offset As Integer = ir.Left - 1
            ' Column 0 uses the label width, so its text starts after the icon. Other columns are
            ' shifted right by the label offset and narrowed by it plus one. For example, a label
            ' at x=21 gives offset 20, so a cell at x=150 that is 100 wide draws into x=170 with
            ' width 79.
            Dim rb As New Rectangle(r.Left + offset, r.Top, If(e.ColumnIndex = 0, ir.Width, r.Width - offset - 1), r.Height)

            Dim flg As TextFormatFlags

            ' Left alignment maps to TextFormatFlags.Default, whose value is 0, so it adds nothing
            ' to the flags combined below.
            Select Case sender.Columns(e.ColumnIndex).TextAlign
                Case HorizontalAlignment.Right
                    flg = TextFormatFlags.Right
                Case HorizontalAlignment.Center
                    flg = TextFormatFlags.HorizontalCenter
                Case Else
                    flg = TextFormatFlags.Default
            End Select

            ' SingleLine with WordEllipsis keeps long text on one line and cuts it at a word with
            ' an ellipsis; VerticalCenter centres it in the row.
            TextRenderer.DrawText(e.Graphics, e.SubItem.Text, sender.Font, rb, SystemColors.HighlightText, flg Or TextFormatFlags.SingleLine Or TextFormatFlags.Default Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis)
        Else
            e.DrawDefault = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a modal dialog around a DHProperties control with OK and Cancel below it. It returns
    ''' GenerateCurrentProper on OK and Nothing otherwise, and isModi only changes the title.
    ''' </summary>
    Private Function CreateOrModiDH(Optional item As List(Of Integer) = Nothing, Optional isModi As Boolean = False) As List(Of Integer)
        Dim _TransitionalValue As New List(Of Integer)
        Dim DHProer As New DHProperties
        Dim dh As New Form
        dh.ClientSize = New Size(279, 70)
        dh.FormBorderStyle = FormBorderStyle.FixedDialog
        dh.MaximizeBox = False
        dh.StartPosition = FormStartPosition.CenterParent
        dh.ShowInTaskbar = False
        dh.Text = $"{IIf(isModi, "修改", "添加")}道魂"

        ' Both buttons sit at DHProer.Height + 2, so they stay under the control whatever its
        ' height. The 279-wide client area holds two 133-wide buttons at x=4 and x=140.
        Dim btnOK As New Button With {
            .Name = "btnOK",
            .Location = New Point(4, DHProer.Height + 2),
            .Size = New Size(133, 32),
            .Text = "确定"
        }
        Dim btnCancel As New Button With {
            .Name = "btnCancel",
            .Location = New Point(140, DHProer.Height + 2),
            .Size = New Size(133, 32),
            .Text = "取消"
        }
        dh.Controls.Add(DHProer)
        dh.Controls.Add(btnOK)
        dh.Controls.Add(btnCancel)
        ' Setting DialogResult on the parent form closes the modal dialog, and ShowDialog returns
        ' that value. ParentForm is dh because DHProer was added to its Controls.
        AddHandler btnOK.Click,
            Sub(sender As Object, e As EventArgs)
                DHProer.ParentForm.DialogResult = DialogResult.OK '设置对话框结果为确定
            End Sub
        AddHandler btnCancel.Click,
            Sub(sender As Object, e As EventArgs)
                DHProer.ParentForm.DialogResult = DialogResult.Cancel '设置对话框结果为取消
            End Sub
        ' The editor is prefilled only from a list of exactly seven elements. It receives a copy,
        ' so the caller's list object is never handed to the control.
        If item IsNot Nothing AndAlso item.Count = 7 Then
            Dim _TransitionalValue2 As New List(Of Integer)
            For Each item2 In item
                _TransitionalValue2.Add(item2)
            Next
            DHProer.SetDHProper(_TransitionalValue2)
        End If
        ' Passing Me makes this control's form the owner, which is what CenterParent centres over.
        If dh.ShowDialog(Me) = DialogResult.OK Then
            Return DHProer.GenerateCurrentProper
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Compares the list-view name without regard to case. It tells whether the row's w(1) is
    ''' 5082066, which routes the double-click to the modal editor. Any other name falls through and
    ''' returns False, the Boolean default.
    ''' </summary>
    Private Function CheckIfDH(useName As String, idx As Integer) As Boolean
        Select Case useName.ToLower
            Case "lvstorageitems"
                Return IIf(_StorageIteminfoClasses.Item(idx).w(1) = 5082066, True, False)
            Case "lvinventoryitems"
                Return IIf(_InventoryIteminfoClasses.Item(idx).w(1) = 5082066, True, False)
        End Select
    End Function

    ''' <summary>
    ''' Replaces the row's w only when a seven-element list comes back. A cancelled dialog returns
    ''' Nothing, which leaves the row untouched and returns False, so the caller skips the reload.
    ''' </summary>
    Private Function ModiDH(useName As String, idx As Integer) As Boolean
        Select Case useName.ToLower
            Case "lvstorageitems"
                Dim _TransitionalValue As List(Of Integer) = CreateOrModiDH(_StorageIteminfoClasses.Item(idx).w, True)
                If _TransitionalValue IsNot Nothing AndAlso _TransitionalValue.Count = 7 Then
                    _StorageIteminfoClasses.Item(idx).w = _TransitionalValue
                    Return True
                Else
                    Return False
                End If
            Case "lvinventoryitems"
                Dim _TransitionalValue As List(Of Integer) = CreateOrModiDH(_InventoryIteminfoClasses.Item(idx).w, True)
                If _TransitionalValue IsNot Nothing AndAlso _TransitionalValue.Count = 7 Then
                    _InventoryIteminfoClasses.Item(idx).w = _TransitionalValue
                    Return True
                Else
                    Return False
                End If
        End Select
    End Function

    ''' <summary>
    ''' 修改数量（双击数量，使tb显示在相应位置）
    ''' </summary>
    Private Sub lvItems_MouseDoubleClick(sender As ListView, e As System.Windows.Forms.MouseEventArgs) Handles lvStorageItems.MouseDoubleClick, lvInventoryItems.MouseDoubleClick
        ' Both the hit info and the row index are kept in fields, because ModifyEnd needs them
        ' later, after the text box loses focus.
        _Lv_HitInfo = sender.HitTest(e.X, e.Y)
        _Lv_ModiIndex = _Lv_HitInfo.Item.Index
        If CheckIfDH(sender.Name, _Lv_ModiIndex) Then
            If ModiDH(sender.Name, _Lv_ModiIndex) Then
                ' Any sender whose name lacks "Storage" reloads the inventory view.
                If sender.Name.Contains("Storage") Then
                    LoadStorageItems(False)
                Else
                    LoadInventoryItems(False)
                End If
                _Changed = True
            End If
        Else
            ' Here the name is compared exactly, while CheckIfDH lowercases it before comparing.
            Dim _hitTextBox As TextBox = IIf(sender.Name = "lvStorageItems", tbEditStorageAmount, tbEditInventoryAmount)

            Dim _leftstart As Integer = sender.Columns.Item(0).Width
            Dim _rightend As Integer = _leftstart + sender.Columns.Item(1).Width
            ' Only the second column opens the box: the cell's left edge must lie from the end of
            ' column 0 up to, but not including, the end of column 1. With columns 120 and 80
            ' wide, a cell at 120 is edited and one at 200 is ignored.
            If _Lv_HitInfo.SubItem.Bounds.Left < _leftstart OrElse _Lv_HitInfo.SubItem.Bounds.Left >= _rightend Then Return
            ' The cell bounds are in list-view coordinates, and the fixed offsets of 7 and 17
            ' place the box over the cell. The offsets therefore depend on where the list view
            ' sits in the box's container.
            _hitTextBox.Bounds = New Rectangle(_Lv_HitInfo.SubItem.Bounds.X + 7, _Lv_HitInfo.SubItem.Bounds.Y + 17, _Lv_HitInfo.SubItem.Bounds.Width + 2, _Lv_HitInfo.SubItem.Bounds.Height)

            _hitTextBox.Text = _Lv_HitInfo.SubItem.Text
            ' The handler is attached for each edit and removed again in ModifyEnd, so each edit
            ' commits once.
            AddHandler _hitTextBox.Leave, AddressOf tbEditAmount_ModifyEnd

            ' Focusing the box means that clicking anywhere else raises Leave, and that commits
            ' the value.
            _hitTextBox.Select()
            _hitTextBox.Show()
        End If

    End Sub
    Private Sub tbEditAmount_ModifyEnd(sender As Object, e As EventArgs)
        ' Maps the text box name to the list option, 0 for storage and 1 for inventory. An unknown
        ' name gives -1, which ModiAmount matches to neither list.
        Dim lv As String() = New String() {"tbEditStorageAmount", "tbEditInventoryAmount"}
        Call ModifyEnd(sender, Array.IndexOf(lv, sender.Name))
    End Sub
    Private Sub ModifyEnd(sender As TextBox, Optional lv As Integer = 0)
        ' Text that is not a number, such as an emptied box, keeps the cell's amount.
        Dim _ModiValue As Integer
        If Not Integer.TryParse(sender.Text, _ModiValue) Then _ModiValue = _Lv_HitInfo.SubItem.Text
        ' The parsed number is written back to the cell, so the view shows it in normal form; for
        ' example, " 007" shows as 7.
        _Lv_HitInfo.SubItem.Text = _ModiValue
        sender.Hide()
        ' Uses the index saved at double-click time, so the same row is updated even if the
        ' selection has changed since.
        Call ModiAmount(lv, _Lv_ModiIndex, _ModiValue)
        RemoveHandler sender.Leave, AddressOf tbEditAmount_ModifyEnd
    End Sub
    ''' <summary>
    ''' Writes the new amount into w(2), where btnItemAdd_Click places the amount. _Changed is set
    ''' even when iLis matches neither list.
    ''' </summary>
    Private Sub ModiAmount(iLis As Integer, idx As Integer, val As Integer)
        _Changed = True
        Select Case iLis
            Case 0
                _StorageIteminfoClasses(idx).w(2) = val
            Case 1
                _InventoryIteminfoClasses(idx).w(2) = val
        End Select
    End Sub

    ''' <summary>
    ''' 通过搜索查找物品的位置，并将列表指定到物品位置上
    ''' </summary>
    Private Sub SearchItem(sender As ElriVelComboBox, e As EventArgs)
        ' Searches the six catalog tabs, 0 to 5, first for a name exactly equal to the text and
        ' then, only if that fails, for a name containing it. The first hit switches tcItemCata to
        ' that tab and selects the row in its ListBox. _StillHasNotFound turns True on a match and
        ' ends both loops, and when nothing matches the selection is left as it was.
        Dim _StillHasNotFound As Boolean = False
        '先精确查找，找不到再模糊
        For _SearchID = 0 To 5
            For Each ItemInfo In _GBInfo.IDAllItemInfo.Item(_SearchID)
                If ItemInfo.Value = sender.Text Then
                    ' The row index is the value's position among the dictionary's values, so the
                    ' ListBox must list the values in the same order. With duplicate names, the
                    ' first one is selected.
                    Dim _SelectedIndex As Integer = Array.IndexOf(_GBInfo.IDAllItemInfo.Item(_SearchID).Values.ToArray, ItemInfo.Value)
                    tcItemCata.SelectedIndex = _SearchID
                    DirectCast(tcItemCata.TabPages.Item(_SearchID).Controls.Item(0), ListBox).SelectedIndex = _SelectedIndex

                    _StillHasNotFound = True
                    Exit For
                End If
            Next
            If _StillHasNotFound Then Exit For
        Next
        If Not _StillHasNotFound Then
            For _SearchID = 0 To 5
                For Each ItemInfo In _GBInfo.IDAllItemInfo.Item(_SearchID)
                    ' Contains is case-sensitive. An empty text that had no exact match selects
                    ' the first item of tab 0, since every string contains "".
                    If ItemInfo.Value.Contains(sender.Text) Then
                        Dim _SelectedIndex As Integer = Array.IndexOf(_GBInfo.IDAllItemInfo.Item(_SearchID).Values.ToArray, ItemInfo.Value)
                        tcItemCata.SelectedIndex = _SearchID
                        DirectCast(tcItemCata.TabPages.Item(_SearchID).Controls.Item(0), ListBox).SelectedIndex = _SelectedIndex

                        _StillHasNotFound = True
                        Exit For
                    End If
                Next
                If _StillHasNotFound Then Exit For
            Next
        End If
    End Sub

    Private Sub btnItemRemove_Click(sender As Button, e As EventArgs) Handles btnRemoveFromInventory.Click, btnRemoveFromStorage.Click
        ' btnRemoveFromStorage removes from storage and any other sender removes from inventory,
        ' and the notice is refreshed afterwards.
        Dim Opt = IIf(sender.Name = "btnRemoveFromStorage", 0, 1)
        Call RemoveItem(Opt)
        UpdateInvSizeNotice()
    End Sub
    ''' <summary>
    ''' Adds the item selected in the shown catalog list, tbAddItemAmount of it (1 when empty); an
    ''' item already held gains the amount.
    ''' </summary>
    Private Sub btnItemAdd_Click(sender As Button, e As EventArgs) Handles btnAddToInventory.Click, btnAddToStorage.Click
        Dim Opt = IIf(sender.Name = "btnAddToStorage", 0, 1)
        Dim lb As ListBox = tcItemCata.SelectedTab.Controls(0)
        If lb.SelectedIndex < 0 Then
            MsgBox("请选择一个想要加入的物品", MsgBoxStyle.Exclamation, "创世")
            Return
        End If
        ' The catalog number is taken from the ListBox name, so lbItemCata_3 reads catalog 3. The
        ' item ID is the key at the selected row, which relies on keys and rows sharing one order.
        Dim ItemID As Integer = _GBInfo.IDAllItemInfo(CInt(lb.Name.Replace("lbItemCata_", ""))).Keys.ToArray(lb.SelectedIndex)
        ' IsNumeric also accepts decimals, and CInt rounds them to even: "2.6" adds 3 and "2.5"
        ' adds 2.
        Dim Amount As Integer = If(IsNumeric(tbAddItemAmount.Text), CInt(tbAddItemAmount.Text), 1)
        Dim idx As Integer = CheckContain(Opt, ItemID)
        If idx >= 0 Then
            ' An item already in the list has its amount raised in place through ModiAmount, which
            ' also sets _Changed.
            ModiAmount(Opt, idx, If(Opt = 0, _StorageIteminfoClasses, _InventoryIteminfoClasses)(idx).w(2) + Amount)
        Else
            ' The list {1, ItemID, Amount} puts the ID at w(1) and the amount at w(2), the
            ' positions that CheckContain and ModiAmount read.
            AddItem(Opt, New List(Of Integer) From {1, ItemID, Amount})
            _Changed = True
        End If
        ' Reloads with True, whereas the edit and removal paths pass False.
        If Opt = 0 Then LoadStorageItems(True) Else LoadInventoryItems(True)
        UpdateInvSizeNotice()
    End Sub
    Private Sub btnDumpItems_Click(sender As Button, e As EventArgs) Handles btnDumpInventory.Click, btnDumpStorage.Click
        Dim items = If(sender.Name = "btnDumpStorage", _StorageIteminfoClasses, _InventoryIteminfoClasses)
        ' Serializes the chosen list with Json.NET under the key "allProps" and hands the result
        ' to DumpJToken.
        DumpJToken(New JObject(New JProperty("allProps", JArray.FromObject(items))))
    End Sub
    Private Sub RemoveItem(OptList As Integer)
        Select Case OptList
            Case 0
                ' The selected indices are copied first, so they stay fixed while the view is
                ' reloaded inside the loop. Removing from the highest index down keeps the indices
                ' still to be removed valid, provided the view rows match the list order.
                Dim _RemoveItemlist As List(Of Integer) = lvStorageItems.SelectedIndices.Cast(Of Integer).ToList()
                '反向删除
                _RemoveItemlist.Reverse()

                For Each Index In _RemoveItemlist
                    _StorageIteminfoClasses.RemoveAt(Index)
                    Call LoadStorageItems(False)
                Next
            Case 1
                Dim _RemoveItemlist As List(Of Integer) = lvInventoryItems.SelectedIndices.Cast(Of Integer).ToList()
                '反向删除
                _RemoveItemlist.Reverse()
                For Each Index In _RemoveItemlist
                    _InventoryIteminfoClasses.RemoveAt(Index)
                    Call LoadInventoryItems(False)
                Next
        End Select

        ' Set even when no row was selected.
        _Changed = True
    End Sub
    Private Sub tvRelationship_NodeMouseClick(sender As TreeView, e As TreeNodeMouseClickEventArgs) Handles tvRelationship.NodeMouseClick
        ' The caption is reset first so that a previously clicked node's name does not stay on the
        ' menu.
        tsmiRemoveRelation.Text = "移除"
        ' A right click does not move the TreeView selection by itself, so the node is selected
        ' explicitly.
        sender.SelectedNode = e.Node
        If e.Button = MouseButtons.Right Then
            ' Top-level nodes 0, 2 and 11 get both menu items disabled. Child nodes allow only
            ' removal, and only when their text is non-empty. Any other node, top-level or deeper,
            ' allows only adding.
            If e.Node.Level = 0 AndAlso (e.Node.Index = 11 Or e.Node.Index = 0 Or e.Node.Index = 2) Then
                tsmiRemoveRelation.Enabled = False
                tsmiAddRelation.Enabled = False
            Else
                If e.Node.Level = 1 Then
                    If e.Node.Text <> String.Empty Then
                        tsmiRemoveRelation.Text = $"移除【{GetRelationData(e.Node)}】"
                        tsmiRemoveRelation.Enabled = True
                    Else
                        tsmiRemoveRelation.Enabled = False
                    End If
                    tsmiAddRelation.Enabled = False
                Else
                    tsmiRemoveRelation.Enabled = False
                    tsmiAddRelation.Enabled = True
                End If
            End If
            cmsEditRelationShip.Show(sender, e.Location)
        End If

    End Sub
    ''' <summary>
    ''' Picks the display text from the child node's parent index. Roots 12 and 13 name the property
    ''' at the child's position in that JObject, root 7 resolves Married, and root 11 returns
    ''' IntimToPlayerUnit. Any other root reads the child's position in a string list. The node must
    ''' have a parent.
    ''' </summary>
    Private Function GetRelationData(ByRef node As TreeNode) As String
        Dim RootNodeIndex As Integer
        RootNodeIndex = GetNodeIndex(node.Parent)
        Select Case RootNodeIndex
            Case 12, 13
                Return _RelationShip.GetNameFromUUID(DirectCast(_RelationShip.Infos(RootNodeIndex), JObject).Properties.ElementAtOrDefault(GetNodeIndex(node)).Name)
            Case 7
                Return _RelationShip.GetNameFromUUID(_RelationShip.Married)
            Case 11
                Return _RelationShip.IntimToPlayerUnit
            Case Else
                Return _RelationShip.GetNameFromUUID(DirectCast(_RelationShip.Infos(RootNodeIndex), List(Of String)).Item(GetNodeIndex(node)))
        End Select
    End Function
    Private Function GetNodeIndex(ByRef node As TreeNode) As Integer
        Return node.Index
    End Function
    Private Sub tvRelationship_AfterSelect(sender As TreeView, e As TreeViewEventArgs) Handles tvRelationship.AfterSelect
        ' A child node resolves to its parent, while any other node is used as its own root.
        Dim RootNode As TreeNode = IIf(e.Node.Level = 1, e.Node.Parent, e.Node)

        tbRelationUUID.Text = String.Empty
        tbRelationName.Text = String.Empty
        tbRelationValue.Text = String.Empty
        tbRelationValue.Enabled = False
        btnReplaceUnit.Enabled = False
        ' The node is cleared before the boxes are refilled. The TextChanged events raised while
        ' loading values therefore find no node and write nothing back, though they still set
        ' _Changed unless _IsOnInit is set.
        _Editing_Relationship_Node = Nothing

        _Effect_Relationship_RootNode = GetEffectRootNode(e.Node)

        ' Only a selected child fills the fields. Root 12 allows editing the value and replacing
        ' the unit. Root 7 allows replacement only when the node has text and Married is six
        ' characters long. Root 11 is editable unless IsPlayer is set, in which case it shows 0
        ' read-only. Other roots show the listed UUID and allow replacement.
        Select Case GetNodeIndex(RootNode)
            Case 12
                If e.Node.Level = 1 Then
                    Dim ItemIdx As Integer = e.Node.Index
                    tbRelationUUID.Text = DirectCast(_RelationShip.OtherRelationships("d"), JObject).Properties.ElementAtOrDefault(ItemIdx).Name
                    tbRelationName.Text = GetRelationData(e.Node)
                    tbRelationValue.Text = DirectCast(_RelationShip.OtherRelationships("d"), JObject).Properties.ElementAtOrDefault(ItemIdx).Value
                    tbRelationValue.Enabled = True
                    btnReplaceUnit.Enabled = True
                    _Editing_Relationship_Node = e.Node
                End If
            Case 7
                If e.Node.Level = 1 Then
                    tbRelationUUID.Text = _RelationShip.Married
                    tbRelationName.Text = GetRelationData(e.Node)
                    tbRelationValue.Enabled = False
                    If e.Node.Text.Length > 0 AndAlso _RelationShip.Married.Length = 6 Then
                        btnReplaceUnit.Enabled = True
                    Else
                        btnReplaceUnit.Enabled = False
                    End If
                    _Editing_Relationship_Node = e.Node
                End If
            Case 11
                If e.Node.Level = 1 Then
                    If Not IsPlayer Then
                        tbRelationValue.Text = GetRelationData(e.Node)
                        tbRelationValue.Enabled = True
                    Else
                        tbRelationValue.Text = 0R
                        tbRelationValue.Enabled = False
                    End If
                    _Editing_Relationship_Node = e.Node
                End If
            Case Else
                If e.Node.Level = 1 Then
                    Dim ItemIdx As Integer = e.Node.Index
                    tbRelationUUID.Text = DirectCast(_RelationShip.Infos(RootNode.Index), List(Of String)).Item(ItemIdx)
                    tbRelationName.Text = GetRelationData(e.Node)
                    tbRelationValue.Enabled = False
                    btnReplaceUnit.Enabled = True
                    _Editing_Relationship_Node = e.Node
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Climbs parents recursively until it reaches level 0, so a node at any depth resolves to its
    ''' top-level ancestor.
    ''' </summary>
    Private Function GetEffectRootNode(tnode As TreeNode) As TreeNode
        If tnode.Level = 0 Then
            Return tnode
        Else
            Return GetEffectRootNode(tnode.Parent)
        End If
    End Function
    ''' <summary>
    ''' Runs on every keystroke. Partial input, such as an empty box or a lone "-", is left alone
    ''' until it parses. A value is written back only for children of root 11 or root 12, and the
    ''' node text is refreshed afterwards.
    ''' </summary>
    Private Sub RelationShipEditEnd(sender As TextBox, e As EventArgs) Handles tbRelationValue.TextChanged
        If Not _IsOnInit Then _Changed = True
        If tbRelationValue.TextLength = 0 Then Return
        If tbRelationValue.Text.Length = 1 AndAlso tbRelationValue.Text = "-" Then Return
        ' Text that is not a number, such as "abc", is left unparsed as well.
        If Not Double.TryParse(tbRelationValue.Text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, New System.Globalization.NumberFormatInfo With {.NegativeSign = "-", .NumberDecimalSeparator = "."}, Nothing) Then Return

        If _Editing_Relationship_Node IsNot Nothing AndAlso _Editing_Relationship_Node.Level = 1 Then
            If _Editing_Relationship_Node.Parent.Index = 11 Then
                ' Parsing uses an explicit format, so "." is always the decimal separator whatever
                ' the current culture: "-1.5" gives -1.5.
                Dim _TransitionalValue As Double = Double.Parse(tbRelationValue.Text, New System.Globalization.NumberFormatInfo With {
                    .NegativeSign = "-",
                    .NumberDecimalSeparator = "."
                })
                _RelationShip.IntimToPlayerUnit = _TransitionalValue
                _Editing_Relationship_Node.Text = _TransitionalValue
            ElseIf _Editing_Relationship_Node.Parent.Index = 12 Then
                Dim _TransitionalValue As Double = Double.Parse(tbRelationValue.Text, New System.Globalization.NumberFormatInfo With {
                                                                .NegativeSign = "-",
                                                                .NumberDecimalSeparator = "."
                })
                DirectCast(_RelationShip.OtherRelationships("d"), JObject).Properties.ElementAtOrDefault(_Editing_Relationship_Node.Index).Value = _TransitionalValue
                ' Child nodes of root 12 show "name:value", for example "name:2.5", while root
                ' 11's child shows the bare number.
                _Editing_Relationship_Node.Text = $"{GetRelationData(_Editing_Relationship_Node)}:{_TransitionalValue}"
            End If
        End If
    End Sub
    ''' <summary>
    ''' 创建窗口并选择一个单位，返回选择值(代码问题，若返回值最低为-2时，则是用户关闭窗口/点击取消)。
    ''' </summary>
    Private Function AddOrReplaceUnit(Optional ifParent As Boolean = False) As String
        Dim _ret As String
        Dim RltPicker As New Form With {.Size = New Size(240, 337), .FormBorderStyle = FormBorderStyle.FixedSingle, .MaximizeBox = False, .MinimizeBox = False, .ShowIcon = False, .ShowInTaskbar = False, .Text = $"选择{IIf(ifParent, "义父母", String.Empty)}角色/NPC"}
        Dim UnitPick As New ListBox With {.Size = New Size(RltPicker.ClientRectangle.Width, 234),
            .Location = New Point(0, 0), .Name = "UnitPick", .BorderStyle = BorderStyle.None}
        ' With ifParent set, the extra first entry shifts every unit down one row, which is why
        ' the result below subtracts one.
        If ifParent Then UnitPick.Items.Add("无")
        UnitPick.Items.AddRange(_GBInfo.GlobalUnitList.Values.ToArray)
        ' Selecting row 0 up front means OK always yields a position. This needs the list to be
        ' non-empty.
        UnitPick.SelectedIndex = 0

        UnitPick.DrawMode = DrawMode.OwnerDrawFixed
        UnitPick.ItemHeight = 23
        AddHandler UnitPick.DrawItem, AddressOf LB_DrawItem

        Dim UnitID_To_Insert As New ElriVelComboBox With {.Size = New Size(RltPicker.ClientRectangle.Width, 29), .Location = New Point(0, UnitPick.Height + 2)}
        ' The client width is split into two halves with a two-pixel gap. A client 224 wide gives
        ' two 111-wide buttons at x=0 and x=113.
        Dim btnOK As New Button With {.Text = "确定", .Size = New Size(RltPicker.ClientRectangle.Width / 2 - 1, 29), .Location = New Point(0, UnitID_To_Insert.Top + UnitID_To_Insert.Height + 2)}
        Dim btnCancel As New Button With {.Text = "取消", .Size = New Size(RltPicker.ClientRectangle.Width / 2 - 1, 29), .Location = New Point(RltPicker.ClientRectangle.Width / 2 + 1, btnOK.Location.Y)}
        '点击“确认”按钮时通过DialogResult.OK返回并退出窗口 点击“取消”返回DialogResult.Cancel，实现按钮事件处理
        AddHandler btnOK.Click, Sub(s, e) RltPicker.DialogResult = DialogResult.OK
        '为了产生变化必须手动触发TextChanged事件，折磨了一小时终于发现是这个问题
        AddHandler UnitID_To_Insert.TextChanged, Sub(s, e) UnitPick_IndexChanged(UnitPick, UnitID_To_Insert)
        RltPicker.Controls.Add(UnitPick)
        RltPicker.Controls.Add(UnitID_To_Insert)
        RltPicker.Controls.Add(btnOK)
        RltPicker.Controls.Add(btnCancel)
        RltPicker.StartPosition = FormStartPosition.CenterScreen
        ' Escape clicks btnCancel, and any close without OK leads to "-2" below.
        RltPicker.CancelButton = btnCancel
        If RltPicker.ShowDialog = DialogResult.OK Then
            If ifParent Then
                ' _ret is a String, so with the extra entry the first unit returns "0" and the
                ' extra entry itself returns "-1".
                _ret = UnitPick.SelectedIndex - 1
            Else
                _ret = UnitPick.SelectedIndex
            End If
        Else
            _ret = -2
        End If
        '此处应先进行赋值操作，否则退出RltPicker后UnitPick将被dispose，当dispose完之后将无法通过引用调用（没有该实例）赋值
        DirectCast(RltPicker, IDisposable).Dispose()
        Return _ret

    End Function
End Class
