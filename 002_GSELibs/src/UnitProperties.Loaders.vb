' Fills a WinForms user control from parsed save-game JSON, held as a list of JObjects picked by
' logical file name ("DataUnit", "DataWorld", "CacheData") through GetDataOrgFilenameIndex and
' read by dotted paths under allUnit.{_UnitIdentity}. The storage and inventory loaders turn item
' records (a w array plus a q key) into ListView rows, and the inventory pass also counts
' currencies and sets the total slot count from a matching ring item. The base loaders set text
' boxes and combo boxes and enable or disable groups. LoadAddLucks writes into the PlayerInfo
' object that LoadUnitBaseData replaces, so calling LoadUnitBaseData afterwards drops those lucks.
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

#Region "Properties"
    ''' <summary>
    ''' Key of the unit under allUnit; every JSON path in these loaders is built from it, so it must
    ''' be set before any of them runs.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)> Private _UnitIdentity As String
    Private _TabName As String
    Private _IsPlayer As Boolean
    ''' <summary>
    ''' Slot count before any ring bonus; _TotalInvSize becomes this plus the ring's extra size.
    ''' </summary>
    Private Const _BaseInvSize As Int32 = 34
#End Region

#Region "Storage Items Operator"
    ''' <summary>
    ''' Rebuilds the list from _StorageIteminfoClasses: w(0)=1 is an item showing w(2) as its count,
    ''' w(0)=2 shows "功法" with count 1, and any other kind keeps the raw id w(1) as text with no
    ''' count column. ifAdd scrolls so the last row is on top.
    ''' </summary>
    Private Sub LoadStorageItems(Optional ifAdd As Boolean = False)
        lvStorageItems.Items.Clear()
        Dim idx As Int32 = 0
        For Each cdata In _StorageIteminfoClasses
            Dim itemRow = New ListViewItem($"{cdata.w(1).ToString}")
            If cdata.w(0) = 1 Then
                ' For id 5082066 the fields w(3), w(4) and w(5) are indices turned into names by
                ' GetDHProper.
                If cdata.w(1) = 5082066 Then
                    itemRow.Text = $"道魂【{GetDHProper(cdata.w(3))}】【{GetDHProper(cdata.w(4))},{GetDHProper(cdata.w(5))}】"
                Else
                    ' Unknown ids are shown as "未分类【id】" rather than looked up, so the nested
                    ' dictionary lookup below never sees a missing key.
                    If Not CheckItemExist(cdata.w(1)) Then
                        itemRow.Text = $"未分类【{cdata.w(1)}】"
                    Else
                        itemRow.Text = _GBInfo.IDAllItemInfo(Common.GameSaveOperator.GetItemCata(cdata.w(1)))(cdata.w(1))
                    End If
                End If
                itemRow.SubItems.Add(cdata.w(2))
            ElseIf cdata.w(0) = 2 Then
                itemRow.Text = "功法"
                itemRow.SubItems.Add("1")
            End If
            idx += 1
            ' idx is counted after the increment, so the 2nd, 4th, 6th… rows are gray.
            If idx Mod 2 = 0 Then itemRow.BackColor = Color.LightGray
            lvStorageItems.Items.Add(itemRow)
        Next
        If ifAdd Then lvStorageItems.TopItem = lvStorageItems.Items.Cast(Of ListViewItem)().LastOrDefault()
    End Sub
    ''' <summary>
    ''' Finds the position of the stored value in WeaponIdxList and returns the name at that same
    ''' position in WeaponList, so the value must be present there.
    ''' </summary>
    Private Function GetDHProper(idx As Integer) As String
        Return DataOperator.WeaponList(DataOperator.WeaponIdxList.IndexOf(idx))
    End Function
    ''' <summary>
    ''' Inverse of GetDHProper: position of the name in WeaponList, then the value at that position
    ''' in WeaponIdxList.
    ''' </summary>
    Private Function GetDHProperIdx(name As String) As Integer
        Return DataOperator.WeaponIdxList(DataOperator.WeaponList.IndexOf(name))
    End Function
#End Region

#Region "Inventory Items Operator"
    Private Sub LoadInventoryItems(Optional ifAdd As Boolean = False)
        ' First element of the unit's j array; an inventory item whose q equals it is treated as
        ' the ring that adds slots.
        Dim keyName = CType(DataOperator.getProperty(JInfo(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.j"), JArray)(0).ToString
        Dim extraInvSize = 0
        ' Reset before counting because UpdateInvSizeNotice subtracts this count from the number
        ' of rows.
        _CurrencyCount = 0
        lvInventoryItems.Items.Clear()
        Dim idx = 0
        Try
            For Each cdata In _InventoryIteminfoClasses
                Dim itemRow = New ListViewItem($"{cdata.w(1).ToString}")
                If cdata.w(0) = 1 Then
                    If cdata.w(1) = 5082066 Then
                        itemRow.Text = $"道魂【{GetDHProper(cdata.w(3))}】【{GetDHProper(cdata.w(4))},{GetDHProper(cdata.w(5))}】"
                    Else
                        If Not CheckItemExist(cdata.w(1)) Then
                            itemRow.Text = $"未分类【{cdata.w(1)}】"
                        Else
                            itemRow.Text = _GBInfo.IDAllItemInfo(Common.GameSaveOperator.GetItemCata(cdata.w(1)))(cdata.w(1))
                        End If
                    End If
                    itemRow.SubItems.Add(cdata.w(2))
                ElseIf cdata.w(0) = 2 Then
                    itemRow.Text = "功法"
                    itemRow.SubItems.Add("1")
                End If

                If _Currencies.Contains(cdata.w(1)) Then _CurrencyCount += 1
                ' A blank keyName skips the ring check. _TotalInvSize changes only when the ring
                ' reports a size above 0, otherwise it keeps its previous value; for example, an
                ' extra size of 12 gives 34 + 12 = 46.
                If Not keyName.Trim() = String.Empty AndAlso cdata.q = keyName Then
                    extraInvSize = Common.GameSaveOperator.GetRingInvenSize(cdata.w(1))
                    If extraInvSize > 0 Then
                        _TotalInvSize = _BaseInvSize + extraInvSize
                        extraInvSize = 0
                    End If
                End If

                idx += 1
                If idx Mod 2 = 0 Then itemRow.BackColor = Color.LightGray
                lvInventoryItems.Items.Add(itemRow)
            Next
            If ifAdd Then lvInventoryItems.TopItem = lvInventoryItems.Items.Cast(Of ListViewItem)().LastOrDefault()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Converts the id to Integer, uses GetItemCata to choose the category dictionary, then checks
    ''' that dictionary for the id.
    ''' </summary>
    Private Function CheckItemExist(id As String) As Boolean
        Return _GBInfo.IDAllItemInfo(Common.GameSaveOperator.GetItemCata(CType(id, Integer))).ContainsKey(CType(id, Integer))
    End Function
    Private Sub UpdateInvSizeNotice()
        ' Currencies do not take slots: with 40 rows, 3 currencies and a total of 46, _InvNotice
        ' receives 37 and 46.
        gbInventory.Text = String.Format(_InvNotice, lvInventoryItems.Items.Count - _CurrencyCount, _TotalInvSize)
    End Sub
#End Region

#Region "Base Properties"
    Private Sub LoadUnitBaseData(ByRef J As List(Of JObject))
        ' The q.q array holds the unit's name parts; elements 0 and 1 joined form a non-player
        ' name.
        Dim tObject = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.q")
        ' IIf evaluates both branches, so the q.q array must exist even when IsPlayer is true, or
        ' indexing it fails.
        Dim tUname = IIf(IsPlayer, DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("CacheData")), "name"), TryCast(tObject, JArray)(0).ToString & TryCast(tObject, JArray)(1).ToString)
        Dim tObj1 = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", "d")
        Dim tObj2 = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "u")

        _School_Id = tObj2.ToString
        _Orginal_Grade_Index = tObj1
        ' The stored grade d is 1-based while the combo box is 0-based; d=5 selects index 4.
        cbLevels.SelectedIndex = _Orginal_Grade_Index - 1

        PlayerInfo = New Common.ModifiedData(_UnitIdentity, tObject, tUname, False)

        ' Default label when u is empty or not a key in GlobalSchoolNameList.
        Dim sname = "散修"
        If Not String.IsNullOrEmpty(_School_Id) Then
            If _GBInfo.GlobalSchoolNameList.ContainsKey(_School_Id) Then
                sname = _GBInfo.GlobalSchoolNameList(tObj2)
            End If
        End If
        tbSchool.Text = sname
        tbFirstNameOld.Text = PlayerInfo.OriginalName(0)
        tbLastNameOld.Text = PlayerInfo.OriginalName(1)
        tbFirstName.Text = PlayerInfo.OriginalName(0)
        tbLastName.Text = PlayerInfo.OriginalName(1)

        ' The b block is read only when the grade is above 26 and the key exists; its index is
        ' used directly as the 0-based selection, and _Orginal_SH_Index keeps it for later
        ' comparison.
        If tObj1 > 26 Then
            If DataOperator.checkKeyExist(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "b") Then
                Dim tObj4 As SHInfo = CType(DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "b"), JObject).ToObject(Of SHInfo)
                _Orginal_SH_Index = tObj4.index
                cbSH.SelectedIndex = tObj4.index
                cbSH.Enabled = True
                _Is_SHEnabled = True
            Else
                cbSH.Enabled = False
                _Is_SHEnabled = False
            End If
        Else
            cbSH.Enabled = False
            _Is_SHEnabled = False
        End If

        ' The n block needs a grade above 29 and the key present. It fills the point boxes and
        ' three property sets of three values each, calling ForceSetData after each SetDHProper,
        ' and enables both groups.
        If tObj1 > 29 Then
            If DataOperator.checkKeyExist(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "n") Then
                Dim tObj5 As DHInfo = CType(DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "n"), JObject).ToObject(Of DHInfo)
                _tbDhPoint.Text = tObj5.DHPoint
                _tbDhMax.Text = tObj5.DHMax
                DhProperties1.SetDHProper(New List(Of Int32) From {tObj5.Proper11, tObj5.Proper12, tObj5.Proper13})
                DhProperties1.ForceSetData()
                DhProperties2.SetDHProper(New List(Of Int32) From {tObj5.Proper21, tObj5.Proper22, tObj5.Proper23})
                DhProperties2.ForceSetData()
                DhProperties3.SetDHProper(New List(Of Int32) From {tObj5.Proper31, tObj5.Proper32, tObj5.Proper33})
                DhProperties3.ForceSetData()
                gbDH.Enabled = True
                gbDL.Enabled = True
                _Is_DHEnabled = True
            Else
                gbDH.Enabled = False
                gbDL.Enabled = False
                _Is_DHEnabled = False
            End If
        Else
            gbDH.Enabled = False
            gbDL.Enabled = False
            _Is_DHEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Every TextBox in gbBase whose name contains "_" takes the value at allUnit.{id}.q under the
    ''' text after the first underscore; a box named x_a reads key a, and any text after a second
    ''' underscore is ignored.
    ''' </summary>
    Private Sub LoadUnitProperties(ByRef J As List(Of JObject))
        For Each ctrl As Control In gbBase.Controls
            If TypeOf ctrl Is TextBox Then
                If ctrl.Name.Contains("_") Then
                    Dim spt = ctrl.Name.Split("_"c)
                    ctrl.Text = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", $"{spt(1)}")
                End If
            End If
        Next
    End Sub
    Private Sub LoadUnitExtraData(ByRef J As List(Of JObject))
        ' Alignments come from keys o and p under q, and the position boxes from t and y on the
        ' unit itself.
        tbRighteousAlignment.Text = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", "o")
        tbDemonAlignment.Text = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", "p")
        tbCurrX.Text = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "t")
        tbCurrY.Text = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "y")
    End Sub
    Private Sub LoadLucks(ByRef J As List(Of JObject))
        ' Each qb entry's q id is listed by its name from IDLuckList when known, otherwise as the
        ' bare number.
        Dim tObject = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.qb")
        lbLucks.Items.Clear()
        For Each item In CType(tObject, JArray)
            If _GBInfo.IDLuckList.ContainsKey(CType(item("q"), Integer)) Then
                lbLucks.Items.Add(_GBInfo.IDLuckList(CType(item("q"), Integer)))
            Else
                lbLucks.Items.Add(CType(item("q"), Integer))
            End If
        Next
    End Sub
    Private Sub LoadAddLucks(ByRef J As List(Of JObject))
        ' The upGrade log entries are keyed by strings starting at "2"; with 3 children the loop
        ' reads keys "2", "3" and "4", and ExistAddLucks maps each key to its luck id.
        Dim lcPlayer = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade")
        Dim lvPlayer = CType(lcPlayer, JToken).Children.Count()
        Dim add_lucks As New List(Of String)
        Dim base_lucks As New List(Of Integer)
        Dim ex_add_lucks As New List(Of String)
        PlayerInfo.ExistAddLucks.Clear()
        For i As Integer = 2 To CType(lcPlayer, JToken).Children.Count() + 1
            Dim add_luck = CType(lcPlayer, JToken)($"{i}")
            add_lucks.Add($"{CType(add_luck("luck"), Integer)} - {If(_GBInfo.IDAddLuckList.ContainsKey(CType(add_luck("luck"), Integer)), _GBInfo.IDAddLuckList(CType(add_luck("luck"), Integer)), CType(add_luck("luck"), Integer))}")
            base_lucks.Add(CType(add_luck("luck"), Integer))
            PlayerInfo.ExistAddLucks.Add(i, CType(add_luck("luck"), Integer))
        Next

        ' Luck ids in qn with exactly six digits starting with 7 that are not already in the
        ' upgrade log go to the extended list; 712345 qualifies unless the log holds it. The
        ' checkbox and list are changed only when at least one such id exists.
        Dim tObj3 = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.qn")
        For Each item In CType(tObj3, JArray)
            Dim i_id As Integer = CType(item("q"), Integer)
            If CStr(i_id).Length = 6 And CStr(i_id).StartsWith("7") Then
                If Not base_lucks.Contains(i_id) Then
                    ex_add_lucks.Add($"{i_id} - {If(_GBInfo.IDAddLuckList.ContainsKey(i_id), _GBInfo.IDAddLuckList(i_id), i_id)}")
                End If
            End If
        Next
        If ex_add_lucks.Count > 0 Then
            cbEnableExtendedAddLucks.Checked = True
            lbExtendedAddLucks.Items.Clear()
            lbExtendedAddLucks.Items.AddRange(ex_add_lucks.ToArray)
        End If

        ' The number of log entries sets how many cbAddLuck_ combo boxes ActiveAddLuckModify
        ' fills.
        PlayerInfo.AddLuck = lvPlayer
        PlayerInfo.ReplaceAddLucks.Clear()
        ActiveAddLuckModify(add_lucks)
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Expects combo boxes cbAddLuck_0 to cbAddLuck_{AddLuck-1} in gbAddLuck and at least AddLuck
    ''' strings in ex; each box is enabled, set to the item matching its string, and then has its
    ''' Text set to that string.
    ''' </summary>
    Private Sub ActiveAddLuckModify(ex As List(Of String))
        For addluck_cb As Integer = 0 To PlayerInfo.AddLuck - 1
            Dim tb_pre As ComboBox = gbAddLuck.Controls($"cbAddLuck_{addluck_cb}")
            tb_pre.Enabled = True
            If Not ex(addluck_cb).Trim() = String.Empty Then tb_pre.SelectedIndex = tb_pre.Items.IndexOf(ex(addluck_cb)) Else tb_pre.Text = String.Empty
            tb_pre.Text = ex(addluck_cb)
            tb_pre = Nothing
        Next
    End Sub
    Private Sub LoadUnitTrails(ByRef J As List(Of JObject))
        Dim tObject = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q")
        ' f, g and h are ids; each selection is the position of the id among the dictionary's
        ' keys, and an id that is not found gives -1, which clears the selection.
        Dim qf As Integer = CType(TryCast(tObject, JToken)("f"), Integer)
        Dim qg As Integer = CType(TryCast(tObject, JToken)("g"), Integer)
        Dim qh As Integer = CType(TryCast(tObject, JToken)("h"), Integer)

        cbInTrail.SelectedIndex = Array.IndexOf(_GBInfo.IDinTrailList.Keys.ToArray, qf)
        cbOutTrail1.SelectedIndex = Array.IndexOf(_GBInfo.IDoutTrailList.Keys.ToArray, qg)
        cbOutTrail2.SelectedIndex = Array.IndexOf(_GBInfo.IDoutTrailList.Keys.ToArray, qh)
    End Sub
    Private Sub LoadUnitGender(ByRef J As List(Of JObject))
        Dim tObjectFact = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.r")
        ' r values 1 and 2 map to indices 0 and 1, and any other value maps to index 2.
        cbGender.SelectedIndex = IIf(CType(tObjectFact, Integer) >= 1 AndAlso CType(tObjectFact, Integer) <= 2, CType(tObjectFact, Integer) - 1, 2)
    End Sub
    Private Sub LoadWorldData(ByRef J As List(Of JObject))
        Dim tObjectView = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataWorld")), $"playerView")
        Dim tObjectDiff = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataWorld")), $"gameLevel")
        Dim tObjectreCount = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataWorld")), $"resurgeCount")

        tbPlayerView.Text = CType(tObjectView, Integer)
        ' gameLevel is 1-based, so level 1 selects the first entry.
        cbDifficulty.SelectedIndex = CType(tObjectDiff, Integer) - 1
        tbresurgeCount.Text = CType(tObjectreCount, Integer)
    End Sub
    Private Sub LoadUnitHobby(ByRef J As List(Of JObject))
        Dim tObject = DataOperator.getProperty(J(Common.GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.qv")
        Dim arrayH = TryCast(tObject, JArray)

        ' Hobby ids start at 201, so 203 selects index 2; the qv array needs at least three
        ' entries.
        cbHobby1.SelectedIndex = CInt(arrayH(0).ToString) - 201
        cbHobby2.SelectedIndex = CInt(arrayH(1).ToString) - 201
        cbHobby3.SelectedIndex = CInt(arrayH(2).ToString) - 201
    End Sub
#End Region
End Class
