' Edits one unit's data, held in a list of JSON documents, from a WinForms control. InitUnitData
' waits until the control is ready, then ReNewAll fills the UI by running a chain of loaders over
' the shared JInfo list. DoUnitUpdate writes edits back through a matching chain of Change
' methods, then reloads. The text box and combo box handlers set _Changed and turn the apply
' button red, except while _IsOnInit is set during loading. Skills are read into _UnitSkillInfos,
' whose key order drives both the numbered skill list and the equip context menus, which are
' rebuilt on every refresh.
Imports System.Drawing
Imports Newtonsoft.Json.Linq
Imports GSE.Libs.Common

Partial Public Class UnitProperties
    Inherits UserControl

    Public ReadOnly Property UnitIdentity() As String
        Get
            Return _UnitIdentity
        End Get
    End Property
    Public ReadOnly Property TabName() As String
        Get
            Return _TabName
        End Get
    End Property
    Public ReadOnly Property IsPlayer() As Boolean
        Get
            Return _IsPlayer
        End Get
    End Property
    ''' <summary>
    ''' DoUnitUpdate raises OnNameChanges with only the last value in this dictionary, taken in
    ''' insertion order.
    ''' </summary>
    Public Property NameChangeInfo() As New Dictionary(Of String, String)
    Public ReadOnly Property Changed() As Boolean
        Get
            Return _Changed
        End Get
    End Property

    ''' <summary>
    ''' Only stores identity and references; no save data is read until InitUnitData supplies it.
    ''' </summary>
    Public Sub New(ByVal UnitID As String, ByVal UnitName As String, ByRef MainInfo As SysInfo, Optional Player As Boolean = False)

        InitializeComponent()

        Me._UnitIdentity = UnitID
        Me._GBInfo = MainInfo
        Me._IsPlayer = Player
        Me._TabName = UnitName
    End Sub

#Region "常用方法"
    Private _StorageIteminfo As New JArray
    Private _InventoryIteminfo As New JArray

    ''' <summary>
    ''' Set elsewhere once the control is ready; InitUnitData spins on it before loading.
    ''' </summary>
    Private _InitState As Boolean = False
    ''' <summary>
    ''' Names of text boxes exempt from digit-only input and from the numeric clamping in
    ''' SetChanged.
    ''' </summary>
    Private _Numeric_Restrict_Ignore() As String = {"tbFirstName", "tbLastName"}
    Private _Age_Real() As String = {"tbAge", "tbTotalAge"}
    ''' <summary>
    ''' Text boxes whose numeric value SetChanged caps at 200.
    ''' </summary>
    Private _Restrict_200() As String = {"q_4", "q_k", "root_t", "root_y"}
    ''' <summary>
    ''' Month-count boxes; editing either recomputes the displayed years through CalcRealAge.
    ''' </summary>
    Private _Calc_Age() As String = {"q_y", "q_u"}
    Private LuckLimit As Integer = Integer.MaxValue
    ''' <summary>
    ''' True while ReNewAll populates controls, so change handlers leave _Changed alone and reset
    ''' the button colour instead.
    ''' </summary>
    Private _IsOnInit As Boolean = False
    Private _Is_InStorage As Boolean = False
    Private _Is_InInventory As Boolean = False
    Private Sub RestrictDigital(sender As TextBox, e As KeyPressEventArgs)

        ' Name boxes accept any character.
        If _Numeric_Restrict_Ignore.Contains(sender.Name) Then Exit Sub

        ' A rejected keystroke still marks the panel as changed. The two inline amount boxes also
        ' run their end-of-edit handler.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            If Not _IsOnInit Then
                _Changed = True
                btnApplyAllModify.ForeColor = Color.Red
            Else
                btnApplyAllModify.ForeColor = Color.Black
                Exit Sub
            End If

            ' For these two boxes, a non-digit key such as Enter also ends the inline amount edit.
            If {"tbEditStorageAmount", "tbEditInventoryAmount"}.Contains(sender.Name) Then
                tbEditAmount_ModifyEnd(sender, New EventArgs())
            End If

            ' Marking the event handled stops the rejected character from reaching the text box.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Owner-draw handler: the selected row gets a violet fill with bold white text, other rows an
    ''' AliceBlue fill with dark violet text, centred inside a 1-pixel bordered box.
    ''' </summary>
    Private Sub LB_DrawItem(sender As ListBox, e As DrawItemEventArgs)

        e.DrawBackground()
        Dim txtRec As New RectangleF(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 5, e.Bounds.Height - 3)
        Dim rec As New Rectangle(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 3, e.Bounds.Height - 3)

        Dim b As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        Dim index As Integer = e.Index
        ' Owner-draw can be called with index -1 for an empty list, so only the background and
        ' focus rectangle are drawn then.
        If index >= 0 AndAlso index < sender.Items.Count Then
            Dim sb As New SolidBrush(IIf(b, Color.Violet, Color.AliceBlue))
            e.Graphics.FillRectangle(sb, e.Bounds)

            Dim text As String = sender.Items(e.Index).ToString()
            Dim font As New Font("宋体", 9, If(b, FontStyle.Bold, FontStyle.Regular))
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            e.Graphics.DrawRectangle(New Pen(New SolidBrush(IIf(b, Color.White, Color.FromArgb(&HFFCCE5FF))), 1), rec)
            e.Graphics.DrawString(text, font, IIf(b, New SolidBrush(Color.White), New SolidBrush(Color.DarkViolet)),
                                  txtRec, sf)
        End If
        e.DrawFocusRectangle()
    End Sub
    Private Sub LB_SelectIndexChanged(sender As ListBox, e As EventArgs)

        If sender.SelectedIndex < 0 Then Exit Sub

        ' The part of the list box name after "lbItemCata_" keys the category dictionary. The
        ' selected row index is mapped to the Nth key, so the list must show items in the
        ' dictionary's key order.
        Dim tmpArray() As Integer = _GBInfo.IDAllItemInfo(sender.Name.Replace("lbItemCata_", "")).Keys.ToArray
        Dim ItemID As Integer = tmpArray(sender.SelectedIndex)

        SearchAndLocateItem(ItemID)
    End Sub
    ''' <summary>
    ''' Selects the first entry whose w(1) equals the item ID in the storage view (players only) and
    ''' in the inventory view. It records whether the item was found in each through _Is_InStorage
    ''' and _Is_InInventory.
    ''' </summary>
    Private Sub SearchAndLocateItem(itemID As Integer)
        'Storage
        If Me.IsPlayer Then
            If _StorageIteminfoClasses.Count > 0 Then
                _Is_InStorage = False
                For Each lvi As ItemInfo In _StorageIteminfoClasses
                    If lvi.w(1) = itemID Then
                        ' The position in the class list is used as the ListView row index, so
                        ' both collections must stay in the same order and length.
                        Dim itmIDX As Integer = _StorageIteminfoClasses.IndexOf(lvi)
                        Me.lvStorageItems.Items.Item(itmIDX).Selected = True
                        _Is_InStorage = True
                        Exit For
                    End If
                Next
            End If
        End If

        'Inventory
        _Is_InInventory = False
        If _InventoryIteminfoClasses.Count > 0 Then
            For Each itd As ItemInfo In _InventoryIteminfoClasses
                If itd.w(1) = itemID Then
                    Dim itmIDX As Integer = _InventoryIteminfoClasses.IndexOf(itd)
                    Me.lvInventoryItems.Items.Item(itmIDX).Selected = True
                    _Is_InInventory = True
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Marks the panel changed, then normalises the edited value. Amount, school, age-in-years and
    ''' name boxes skip the normalising.
    ''' </summary>
    Private Sub SetChanged(sender As TextBox, e As EventArgs)
        If Not _IsOnInit Then
            _Changed = True
            btnApplyAllModify.ForeColor = Color.Red
        Else
            btnApplyAllModify.ForeColor = Color.Black
            Exit Sub
        End If


        If sender.Name.Contains("Amount") Then Exit Sub
        If sender.Name.Contains("School") Then Exit Sub
        If String.IsNullOrEmpty(sender.Text.Trim) OrElse _Age_Real.Contains(sender.Name) OrElse _
            _Numeric_Restrict_Ignore.Contains(sender.Name) Then Exit Sub
        ' Negative numbers become 0, except in relation boxes, which may hold negatives.
        If IsNumeric(sender.Text.Trim) AndAlso CDbl(sender.Text) < 0 Then
            If Not sender.Name.Contains("Relation") Then
                sender.Text = 0
            End If
        End If
        ' Example: 250 typed into q_4 is replaced by 200.
        If _Restrict_200.Contains(sender.Name) Then
            If IsNumeric(sender.Text.Trim) AndAlso CInt(sender.Text.Trim) > 200 Then sender.Text = 200
        End If
        If _Calc_Age.Contains(sender.Name) Then CalcRealAge()
    End Sub
    ''' <summary>
    ''' Converts month counts to whole years by integer division; e.g. 250 months gives 20.
    ''' Non-numeric or negative input leaves the year box untouched.
    ''' </summary>
    Private Sub CalcRealAge()
        If IsNumeric(tbAgeMonths.Text.Trim) AndAlso CInt(tbAgeMonths.Text) >= 0 Then
            tbAge.Text = String.Format("{0}", CInt(tbAgeMonths.Text) \ 12)
        End If
        If IsNumeric(tbTotalAgeMonths.Text.Trim) AndAlso CInt(tbTotalAgeMonths.Text) >= 0 Then
            tbTotalAge.Text = String.Format("{0}", CInt(tbTotalAgeMonths.Text) \ 12)
        End If
    End Sub
    ''' <summary>
    ''' Besides flagging a change, a grade selection unlocks or locks dependent controls, and an SH
    ''' selection is compared with its loaded index.
    ''' </summary>
    Private Sub SetCBChanged(sender As ComboBox, e As EventArgs)
        If _IsOnInit Then Exit Sub
        _Changed = True
        btnApplyAllModify.ForeColor = Color.Red

        If sender.Name = "cbLevels" Then
            If Not sender.SelectedIndex = _Orginal_Grade_Index - 1 Then _Grade_Changed = True
            ' Index 26 is grade 27, which unlocks cbSH; index 29 is grade 30, which
            ' unlocks gbDH and gbDL. These only unlock when the original grade was at or below the
            ' threshold.
            If _Orginal_Grade_Index <= 26 And sender.SelectedIndex >= 26 Then
                cbSH.Enabled = True
                _Is_SHEnabled = True
            End If
            If _Orginal_Grade_Index <= 29 And sender.SelectedIndex >= 29 Then
                gbDH.Enabled = True
                gbDL.Enabled = True
                _Is_DHEnabled = True
            End If

            ' The locking checks run after the unlocking ones and do not depend on the original
            ' grade. Example: original index 20, new index 27 enables cbSH; 27 + 1 = 28 is below
            ' 30, so gbDH and gbDL stay disabled. Choosing index 25 disables all three.
            If sender.SelectedIndex + 1 < 30 Then
                gbDH.Enabled = False
                gbDL.Enabled = False
                _Is_DHEnabled = False
            End If
            If sender.SelectedIndex + 1 < 27 Then
                cbSH.Enabled = False
                _Is_SHEnabled = False
            End If
        End If

        If sender.Name.Contains("cbSH") Then
            If Not sender.SelectedIndex = _Orginal_SH_Index Then
                _SH_Changed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recursively collects every descendant control whose runtime type is exactly the given type;
    ''' subclasses do not match. Nested results come before the container's direct children.
    ''' </summary>
    Public Function GetAll(control As Control, type As System.Type) As IEnumerable(Of Control)
        Dim controls As IEnumerable(Of Control) = control.Controls.Cast(Of Control)

        Return controls.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(controls).Where(Function(c)
                                                                                                  Return c IsNot Nothing AndAlso c.[GetType]() Is type
                                                                                              End Function)
    End Function
#End Region

    ''' <summary>
    ''' Pumps the message loop until _InitState is True, so loading never starts before the control
    ''' reports itself ready. Any exception during the load returns False instead of propagating.
    ''' </summary>
    Public Function InitUnitData(ByRef J As List(Of JObject)) As Boolean
        Try
            While Not _InitState
                Application.DoEvents()
            End While
            JInfo = J
            ReNewAll()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads every section from JInfo. The player-only sections (added lucks and world data) load
    ''' only when IsPlayer is set.
    ''' </summary>
    Public Sub ReNewAll()
        _IsOnInit = True
        ' With Resume Next, a failing loader does not stop the later ones, and _IsOnInit is still
        ' cleared at the end.
        On Error Resume Next
        Console.WriteLine("Be4 - BaseProper")
        LoadUnitBaseData(JInfo)
        Console.WriteLine("Be4 - Properties")
        LoadUnitProperties(JInfo)
        ' Years are derived from the months just loaded, before the later sections run.
        CalcRealAge()
        Console.WriteLine("Be4 - ExtraData")
        LoadUnitExtraData(JInfo)
        Console.WriteLine("Be4 - Lucks")
        LoadLucks(JInfo)
        Console.WriteLine("Be4 - PlayerInfos")
        If IsPlayer Then
            Console.WriteLine("Be4 - AddLucks")
            LoadAddLucks(JInfo)
            Console.WriteLine("Be4 - WorldData")
            LoadWorldData(JInfo)
        End If
        Console.WriteLine("Be4 - Trails")
        LoadUnitTrails(JInfo)
        Console.WriteLine("Be4 - Gender")
        LoadUnitGender(JInfo)
        Console.WriteLine("Be4 - Hobby")
        LoadUnitHobby(JInfo)
        Console.WriteLine("Be4 - Appearance")
        LoadUnitAppearance(JInfo)
        Console.WriteLine("Be4 - Iteminfo")
        LoadItemInfo(JInfo)
        Console.WriteLine("Be4 - SkillInfo")
        LoadUnitSkillInfo(JInfo)
        Console.WriteLine("Be4 - RelationInfo")
        LoadRelationShipInfo(JInfo)
        _IsOnInit = False
    End Sub

    ''' <summary>
    ''' Saves only when something changed. A tab close skips the confirmation; answering No returns
    ''' the default False.
    ''' </summary>
    Public Function DoUnitUpdate(Optional isTabPageClose As Boolean = False) As Boolean
        If Not _Changed Then
            Return False
        Else
            If Not isTabPageClose Then
                If MsgBox("是否保存修改后的信息？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "创世") = MsgBoxResult.No Then Exit Function
            End If
            ' The non-short-circuit And means every Change method runs even after an earlier one
            ' returns False; success only records whether all of them succeeded.
            Dim success As Boolean = True
            success = success And ChangeUnitBaseInfo(JInfo)
            success = success And ChangeBaseProperties(JInfo)
            success = success And ChangeLucks(JInfo)
            If IsPlayer Then
                success = success And ChangeAddLucks(JInfo)
                success = success And ChangeWorldData(JInfo)
            End If
            success = success And ChangeUnitTrails(JInfo)
            success = success And ChangeUnitGender(JInfo)
            success = success And ChangeUnitHobby(JInfo)
            success = success And ChangeUnitAppearance(JInfo)
            ' The unit's position is written only when teleport is checked.
            If cbTeleport.Checked Then success = success And ChangeUnitPosition(JInfo)
            success = success And ChangeItemInfos(JInfo)
            success = success And ChangeUnitRelationshipInfo(JInfo)
            success = success And ChangeUnitSkillInfo(JInfo)
            If success Then
                MsgBox(String.Format("【{0}】修改成功，如有【改名】将在写入存档时处理。", PlayerInfo.VerifyName), MsgBoxStyle.Information, "创世")
                _Changed = False
                If _NameChangeInfo.Count > 0 Then
                    RaiseEvent OnNameChanges(_UnitIdentity, _NameChangeInfo.Values.ToArray()(_NameChangeInfo.Values.Count - 1))
                End If
                ' Reloading after a successful save refreshes the UI from the written JSON and
                ' resets the init-time guards.
                ReNewAll()
            End If
            ' True here means there were pending changes that the user chose to save, whatever the
            ' outcome of the Change calls.
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads the object at allUnit.&lt;id&gt;.k in the DataUnit document. Each property name
    ''' becomes a dictionary key, and its value is deserialised as a SkillDetail.
    ''' </summary>
    Private Sub LoadUnitSkillInfo(ByRef J As List(Of JObject))
        _UnitSkillInfos.Clear()
        Dim skillData As Object = DataOperator.getProperty(J(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.k", _UnitIdentity))
        For Each prop As JProperty In CType(skillData, JObject).Properties()
            _UnitSkillInfos.Add(prop.Name, prop.Value.ToObject(Of SkillHelper.SkillDetail)())
        Next
        RefreshSkillList()
    End Sub

    ''' <summary>
    ''' Commits the skill editor's current values into _UnitSkillInfos and refreshes the list. It
    ''' reselects the last edited row when triggered by the button, otherwise the first row.
    ''' </summary>
    Private Sub SkillModiend(ifbtn As Boolean) Handles siSkillInfo.AccModiClick
        If Not siSkillInfo.IfChanged Then Exit Sub
        ' Round-tripping through JObject and DeepClone yields a copy that is independent of the
        ' editor's own object.
        Dim detail As SkillHelper.SkillDetail = JObject.FromObject(siSkillInfo.GetEditSkillInfo()).DeepClone().ToObject(Of SkillHelper.SkillDetail)()
        If siSkillInfo.IfFullExp Then detail.Exp = 9999999
        ' The sole ID is the dictionary key, so this replaces the existing entry for that skill or
        ' adds a new one.
        _UnitSkillInfos(detail.SkillData.SoleID) = detail
        _Changed = True
        If ifbtn Then MsgBox(String.Format("技能【{0}】修改已保存至内存，{1}应用修改之后写入存档即可生效。", lbSkills.SelectedItem, Environment.NewLine), MsgBoxStyle.Information, "鬼谷八荒修改器正式版")
        RefreshSkillList()
        If ifbtn AndAlso _LastEditSkillIdx < lbSkills.Items.Count Then
            lbSkills.SelectedIndex = _LastEditSkillIdx
        Else
            lbSkills.SelectedIndex = 0
        End If
        siSkillInfo.SetSaved()
        siSkillInfo.ClearContents()
    End Sub

    ''' <summary>
    ''' Numbers skills from 1 in dictionary order; SetMenuItem derives the same number with IndexOf
    ''' + 1, so menu labels match the list.
    ''' </summary>
    Private Sub RefreshSkillList()
        lbSkills.Items.Clear()
        Dim skillNo As Integer = 1
        For Each key As String In _UnitSkillInfos.Keys.ToArray()
            Dim display As String = GetSkillDisplay(_UnitSkillInfos(key), skillNo, True)
            lbSkills.Items.Add(display)
            skillNo += 1
        Next
        LoadEquipedSkills()
    End Sub

    ''' <summary>
    ''' Reads the equipped main, sub, ultimate and movement skills (fields a, s, d, g) and the eight
    ''' inner-function slots (array f). It then rebuilds the menus.
    ''' </summary>
    Private Sub LoadEquipedSkills()
        With _EquipedSkills
            .MainSkill = CStr(DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.a", _UnitIdentity)))
            .SubSkill = CStr(DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.s", _UnitIdentity)))
            .Ultimate = CStr(DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.d", _UnitIdentity)))
            .BodyStep = CStr(DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.g", _UnitIdentity)))
            Dim functionData As Object = DataOperator.getProperty(JInfo(GameSaveOperator.GetDataOrgFilenameIndex("DataUnit")), String.Format("allUnit.{0}.f", _UnitIdentity))
            Dim functionList As List(Of String) = CType(functionData, JArray).ToObject(Of List(Of String))()
            On Error Resume Next
            For i As Integer = 0 To 7
                If Not String.IsNullOrEmpty(functionList(i)) Then
                    .InnerFunctions(i) = functionList(i)
                Else
                    .InnerFunctions(i) = ""
                End If
            Next
        End With
        ' InitSkillContextMenu must run first, because SetMenuItem looks up the menus it creates
        ' by button name.
        InitSkillContextMenu()
        ChangeEquipedSkillDisplay()
        ChangeEquipMenuItem()
    End Sub

    ''' <summary>
    ''' Creates a fresh menu for each split button in gbEquipSkill, containing an unequip entry and
    ''' a separator. Clearing first keeps repeated refreshes from accumulating stale menus.
    ''' </summary>
    Private Sub InitSkillContextMenu()
        _SkillMenus.Clear()
        For Each btn As ElriVelSplitButton In GetAll(gbEquipSkill, GetType(ElriVelSplitButton))
            Dim [removeHandler] As New RemoveSkillHandler()
            [removeHandler].Owner = Me
            [removeHandler].SkillButton = btn
            Dim cms As New ContextMenuStrip()
            Dim tsmi As New ToolStripMenuItem("解除装配")
            Dim tss As New ToolStripSeparator()
            AddHandler tsmi.Click, AddressOf [removeHandler].HandleClick
            cms.Items.Add(tsmi)
            cms.Items.Add(tss)
            _SkillMenus.Add(btn.Name, cms)
        Next
    End Sub

    Private Sub ChangeEquipMenuItem()
        SetMainSkillMenuItem()
    End Sub

    ''' <summary>
    ''' Skill category is looked up from SkillData.Values(4). Categories 1, 2, 5 and 3 map to the
    ''' left, right, ultimate and space buttons. Category 4 is offered in all eight function slots.
    ''' Skills whose category is not in the table get no menu entry.
    ''' </summary>
    Private Sub SetMainSkillMenuItem()
        For Each key As String In _UnitSkillInfos.Keys.ToArray()
            Dim detail As SkillHelper.SkillDetail = _UnitSkillInfos(key)
            Dim cataID As Integer = detail.SkillData.Values(4)
            If _GBInfo.IDSkillCataInfo.ContainsKey(cataID) Then
                Select Case _GBInfo.IDSkillCataInfo(detail.SkillData.Values(4))
                    Case 1
                        SetMenuItem("flbLeft", detail)
                    Case 2
                        SetMenuItem("flbRight", detail)
                    Case 5
                        SetMenuItem("flbUltimate", detail)
                    Case 4
                        For i As Integer = 0 To 7
                            SetMenuItem(String.Format("flbFunctions_{0}", i), detail, i)
                        Next
                    Case 3
                        SetMenuItem("flbSpace", detail)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends an "equip" entry for one skill to the named button's menu and assigns that menu to
    ''' the button. Function slots pass their slot index; main buttons keep -1.
    ''' </summary>
    Private Sub SetMenuItem(Name As String, sif As SkillHelper.SkillDetail, Optional idx As Integer = -1)
        Dim context As New SkillMenuItemContext()
        context.Owner = Me
        context._mainKey = Name
        context.Detail = sif
        context._slot = idx
        Dim cms As ContextMenuStrip = _SkillMenus(context._mainKey)
        Dim itemText As String = String.Format("装配：{0}", GetSkillDisplay(context.Detail, Array.IndexOf(_UnitSkillInfos.Keys.ToArray(), context.Detail.SkillData.SoleID) + 1, False))
        Dim tsmi As New ToolStripMenuItem(itemText)
        ' Function-slot entries use HandleReplace, which needs the slot index; the other buttons
        ' use HandleReplaceMain.
        If context._mainKey.Contains("Functions") Then
            AddHandler tsmi.Click, AddressOf context.HandleReplace
        Else
            AddHandler tsmi.Click, AddressOf context.HandleReplaceMain
        End If
        cms.Items.Add(tsmi)
        ' Controls(name) searches only direct children of gbEquipSkill, so the split buttons must
        ' sit directly in that group.
        CType(gbEquipSkill.Controls(context._mainKey), ElriVelSplitButton).ContextMenuStrip = _SkillMenus(context._mainKey)
    End Sub

    ''' <summary>
    ''' Maps the first two digits of the category value to a label. For example, 8312 gives "83" and
    ''' the 【式】 label; prefixes outside 81–88 return Nothing.
    ''' </summary>
    Private Function GetInnerFunctionCata(sif As SkillHelper.SkillDetail) As String
        Dim result As String = Nothing
        Dim prefix As String = Strings.Left(CStr(sif.SkillData.Values(4)), 2)
        Select Case CInt(prefix)
            Case 81
                result = "【劲】"
            Case 82
                result = "【经】"
            Case 83
                result = "【式】"
            Case 84
                result = "【诀】"
            Case 85
                result = "【录】"
            Case 86
                result = "【秘卷】"
            Case 87
                result = "【神功】"
            Case 88
                result = "【大法】"
        End Select
        Return result
    End Function

    Private _Is_DHEnabled As Boolean = False
    Private _Is_SHEnabled As Boolean = False
    ''' <summary>
    ''' Format with three placeholders: a first line, then two bracketed values on a second line.
    ''' </summary>
    Private _SkillNotice As String = "{0}" & System.Environment.NewLine &
        "【{1}】【{2}】"
    ''' <summary>
    ''' Placeholders are the used and total inventory slot counts.
    ''' </summary>
    Private _InvNotice As String = "背包({0}/{1}): 双击数量即可修改"

    ''' <summary>
    ''' Item IDs treated as currencies; _CurrencyCount holds how many of them are counted.
    ''' </summary>
    Private _Currencies As New List(Of Integer) From {10001, 10011, 10041}
    Private _CurrencyCount As Integer = 0

    ''' <summary>
    ''' Starts at the base size; the inventory notice uses it as the total capacity.
    ''' </summary>
    Private _TotalInvSize As Integer = _BaseInvSize
    Private _Orginal_Grade_Index As Integer = 0
    Private _Grade_Changed As Boolean = False
    Private _Orginal_SH_Index As Integer = 0
    Private _SH_Changed As Boolean = False
    Private _EquipedSkills As New SkillHelper.SkillEquipedInfo()
    Private _LastEditSkillIdx As Integer = 0
    ''' <summary>
    ''' Keyed by skill sole ID; the insertion order sets the display order and numbering of skills.
    ''' </summary>
    Private _UnitSkillInfos As New Dictionary(Of String, SkillHelper.SkillDetail)
    Private _SkillMenus As New Dictionary(Of String, ContextMenuStrip)
End Class
