' Edits a unit's learnt skills, equipped skill slots, relationships, appearance and items, writing
' changes into the "DataUnit" JSON document held in JInfo. Learnt skills live in _UnitSkillInfos,
' and their key order also gives the 1-based indexes shown in lbSkills and in the slot buttons.
' Equipped slots are read and written through the paths allUnit.<_UnitIdentity>.a, .s, .d and .g
' plus the eight-item array .f. After a slot changes, RefreshSkillList is called to redraw. Adding
' or removing a skill, or rebuilding the relationship tree outside init, sets _Changed.
Imports Newtonsoft.Json.Linq
Imports GSE.Libs.Common

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set to True after a skill is added or removed, and when the relationship tree is rebuilt
    ''' once _IsOnInit is False.
    ''' </summary>
    Private _Changed As Boolean

    ''' <summary>
    ''' Returns True when any equipped inner-function slot holds a skill whose Values(4) starts with
    ''' the same first two characters as the candidate's. Empty slots are skipped.
    ''' </summary>
    Private Function CheckExistInnerFunctions(siff As SkillHelper.SkillDetail) As Boolean
        Dim siffkind As String = Strings.Left(siff.SkillData.Values(4), 2)
        For Each uuid As String In _EquipedSkills.InnerFunctions
            If String.IsNullOrEmpty(uuid) Then Continue For
            Dim skill As SkillHelper.SkillDetail = _UnitSkillInfos(uuid)
            If skill.SkillData.Values(4).ToString.StartsWith(siffkind) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Each slot is rendered as {label, 1-based index, UUID} through _SkillNotice. An empty slot
    ''' shows "无" for both the index and the UUID.
    ''' </summary>
    Private Sub ChangeEquipedSkillDisplay()
        With _EquipedSkills
            Dim str As String
            Dim skillUUID As String
            If Not String.IsNullOrEmpty(.MainSkill) Then
                str = GetSkillIndex(.MainSkill)
                skillUUID = .MainSkill
            Else
                str = "无"
                skillUUID = "无"
            End If
            ShowText(Me.flbLeft, {"武技/灵技", str, skillUUID})
            If Not String.IsNullOrEmpty(.SubSkill) Then
                str = GetSkillIndex(.SubSkill)
                skillUUID = .SubSkill
            Else
                str = "无"
                skillUUID = "无"
            End If
            ShowText(Me.flbRight, {"绝技", str, skillUUID})

            If Not String.IsNullOrEmpty(.Ultimate) Then
                str = GetSkillIndex(.Ultimate)
                skillUUID = .Ultimate
            Else
                str = "无"
                skillUUID = "无"
            End If
            ShowText(Me.flbUltimate, {"神通", str, skillUUID})

            If Not String.IsNullOrEmpty(.BodyStep) Then
                str = GetSkillIndex(.BodyStep)
                skillUUID = .BodyStep
            Else
                str = "无"
                skillUUID = "无"
            End If
            ShowText(Me.flbSpace, {"身法", str, skillUUID})

            ' Inner-function slots 0 to 7 map to controls flbFunctions_0 to flbFunctions_7 and
            ' labels 心法1 to 心法8.
            For i As Integer = 0 To 7
                Dim skillid As String = .InnerFunctions(i).ToString.Trim
                ' From here on, an error in an iteration, such as a missing flbFunctions_i
                ' control, skips the failing statement instead of raising.
                On Error Resume Next
                str = "无"
                skillUUID = "无"
                If Not String.IsNullOrEmpty(skillid) Then
                    str = GetSkillIndex(skillid)
                    skillUUID = skillid
                End If
                ShowText(gbEquipSkill.Controls($"flbFunctions_{i}"), {$"心法{i + 1}", str, skillUUID})
            Next


        End With
    End Sub

    ''' <summary>
    ''' str holds {label, index, UUID}. The index decides the colour, and the index plus UUID decide
    ''' the first item of that button's context menu in _SkillMenus.
    ''' </summary>
    Private Sub ShowText(flb As ElriVelSplitButton, str() As String)
        flb.Text = String.Format(_SkillNotice, str)
        ' An index of 0 or less means the UUID was not found among learnt skills. For example,
        ' GetSkillIndex gives -1 + 1 = 0, so the slot is drawn red.
        If Not String.IsNullOrEmpty(str(1)) AndAlso IsNumeric(str(1)) AndAlso CType(str(1), Integer) <= 0 Then
            flb.ForeColor = Color.Red
        Else
            flb.ForeColor = Color.RoyalBlue
        End If
        ' An empty slot leaves the unequip item visible but disabled.
        If Not String.IsNullOrEmpty(str(1)) AndAlso str(1) = "无" Then
            _SkillMenus.Item(flb.Name).Items(0).Text = "解除装配"
            _SkillMenus.Item(flb.Name).Items(0).Enabled = False
        ElseIf Not String.IsNullOrEmpty(str(2)) AndAlso Not _UnitSkillInfos.ContainsKey(str(2)) Then
            ' A UUID that is not a learnt skill (the red case) can still be unequipped.
            _SkillMenus.Item(flb.Name).Items(0).Text = $"解除装配【{str(2)}】"
            _SkillMenus.Item(flb.Name).Items(0).Enabled = True
        ElseIf Not String.IsNullOrEmpty(str(1)) AndAlso Not String.IsNullOrEmpty(str(2)) Then
            ' A learnt skill is named in the menu as "<position>.<display>" with its SoleID,
            ' because displayEqup is False.
            Dim sk As SkillHelper.SkillDetail = _UnitSkillInfos(str(2))
            _SkillMenus.Item(flb.Name).Items(0).Text = $"解除装配{GetSkillDisplay(sk, Array.IndexOf(_UnitSkillInfos.Keys.ToArray, sk.SkillData.SoleID) + 1, False)}"
            _SkillMenus.Item(flb.Name).Items(0).Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The result is 1-based, and 0 when the UUID is not a key. For example, the third key gives 2
    ''' + 1 = 3.
    ''' </summary>
    Private Function GetSkillIndex(UUID As String) As Integer
        Return Array.IndexOf(_UnitSkillInfos.Keys.ToArray, UUID) + 1
    End Function
    ''' <summary>
    ''' Writes UUID into position idx of the unit's .f array. The Boolean result comes from
    ''' changeArrayItem.
    ''' </summary>
    Private Function ReplaceFunction(idx As Integer, UUID As String) As Boolean
        Return changeArrayItem((JInfo(GetDataOrgFilenameIndex("DataUnit"))), $"allUnit.{_UnitIdentity}.f", {idx}, {UUID})
    End Function
    ''' <summary>
    ''' Maps a slot button name to its JSON key: flbLeft→a, flbRight→s, flbUltimate→d, flbSpace→g.
    ''' </summary>
    Private Function ReplaceMain(info As String, UUID As String) As Boolean
        Select Case info
            Case NameOf(flbLeft)
                Return changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "a", UUID)
            Case NameOf(flbRight)
                Return changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "s", UUID)
            Case NameOf(flbUltimate)
                Return changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "d", UUID)
            Case NameOf(flbSpace)
                Return changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "g", UUID)
            Case Else
                ' For any other name, Nothing converts to False, so callers do not refresh.
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' info is a slot control name. "flbFunctions_3" becomes index 3 after its prefix is removed.
    ''' Any name without "Functions" is treated as a main slot. On a successful empty write, the
    ''' list is redrawn.
    ''' </summary>
    Private Sub RemoveEquipedSkill(info As String)
        If info.Contains("Functions") Then
            Dim idx As Integer = CType(info.Replace("flbFunctions_", String.Empty), Integer)
            If ReplaceFunction(idx, String.Empty) Then RefreshSkillList()
        Else
            If ReplaceMain(info, String.Empty) Then RefreshSkillList()
        End If
    End Sub


    ''' <summary>
    ''' 获取功法信息显示字段
    ''' </summary>
    ''' <param name="skill"></param>
    ''' <param name="idx">序号，0时省略</param>
    ''' <param name="displayEqup">是否显示已装配，默认是，false时显示uuid</param>
    Private Function GetSkillDisplay(skill As SkillHelper.SkillDetail, Optional idx As Integer = 0, Optional displayEqup As Boolean = True) As String
        ' str starts as Nothing, which VB string concatenation treats as empty.
        Dim str As String
        str &= CType($"{DataOperator.GetSkillGrade(skill.SkillData.Values(5))}境 ", String)
        If _GBInfo.IDSkillNameInfo.ContainsKey(skill.SkillData.Values(4)) Then
            str &= CType($"{DataOperator.GetSkillTypeName(_GBInfo.IDSkillCataInfo(skill.SkillData.Values(4)))} {_GBInfo.IDSkillNameInfo(skill.SkillData.Values(4))}", String)
        Else
            str &= CType("未分类功法", String)
        End If
        ' The result looks like "<idx>.<grade>境 <type> <name>". With no category entry it ends
        ' with "未分类功法", which checkSkillExist relies on.
        str = IIf(idx = 0, String.Empty, $"{idx}.") & str
        If displayEqup Then
            ' This reads the JSON slots, not _EquipedSkills, so it reflects the last written
            ' state.
            If CheckOrRemoveSkillEquiped(skill.SkillData.SoleID) Then
                str = "【装配中】" & str
            End If
        Else
            str = $"【{skill.SkillData.SoleID}】" & str
        End If
        Return str
    End Function

    ''' <summary>
    ''' Button1 and Button2 open a read-only JSON view of the skill dictionary and the relationship
    ''' object.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim j As JToken = JToken.FromObject(_UnitSkillInfos)
        DumpJToken(j)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim j As JToken = JToken.FromObject(_RelationShip)
        DumpJToken(j)
    End Sub

    Private Sub DumpJToken(Jtk As JObject)
        ' The text box starts at the window's client size and is anchored on all four sides, so it
        ' resizes with the window. The window is shown modeless.
        Dim wnd As New Form() With {.Size = New Size(600, 1200)}
        Dim jsont As New TextBox() With {
        .Multiline = True,
        .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom,
        .Size = wnd.ClientSize,
        .ScrollBars = ScrollBars.Vertical,
        .WordWrap = True}
        jsont.Text = Jtk.ToString(Newtonsoft.Json.Formatting.Indented)
        wnd.Controls.Add(jsont)
        wnd.Show()
    End Sub

    Private Sub btnAddSkill_Click(sender As Object, e As EventArgs) Handles btnAddSkill.Click
        Dim newUUID As String
        ' New UUIDs are generated until one is not already a key in _UnitSkillInfos.
        Do
            newUUID = DataOperator.GenerateUUID()
        Loop While CheckSkillUUIDExist(newUUID)
        Dim newSkill = AddLearntSkill(newUUID)
        ' AddLearntSkill returns either a SkillDetail or the dialog's DialogResult, so the runtime
        ' type decides between success and cancel.
        If newSkill.GetType Is GetType(SkillHelper.SkillDetail) Then
            ' The new entry is keyed by the returned skill's SoleID.
            _UnitSkillInfos.Add(DirectCast(newSkill, SkillHelper.SkillDetail).SkillData.SoleID, DirectCast(newSkill, SkillHelper.SkillDetail))
            RefreshSkillList()
            _Changed = True
        Else
            ' The extra "no skill info chosen" wording appears only when the result is Abort.
            MsgBox($"{IIf(newSkill = DialogResult.Abort, "因未选择技能信息，", String.Empty)}技能生成已取消", MsgBoxStyle.Exclamation, "创世")
        End If
    End Sub

    Private Sub btnRemoveSelSkill_Click(sender As Object, e As EventArgs) Handles btnRemoveSelSkill.Click
        ' The list position is mapped to a skill through the key and value order of
        ' _UnitSkillInfos, which must match the order shown in lbSkills.
        If lbSkills.SelectedIndex >= 0 Then
            If MsgBox($"确定移除功法【{GetSkillDisplay(_UnitSkillInfos.Values.ToArray(lbSkills.SelectedIndex))}】？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "创世") = MsgBoxResult.Yes Then
                ' An equipped skill is first unequipped in the JSON. It is dropped from the
                ' dictionary only if that write reports success; otherwise the method exits
                ' without removing it.
                If CheckOrRemoveSkillEquiped(_UnitSkillInfos.Keys.ToArray(lbSkills.SelectedIndex)) Then
                    If CheckOrRemoveSkillEquiped(_UnitSkillInfos.Keys.ToArray(lbSkills.SelectedIndex), True) Then
                        _UnitSkillInfos.Remove(_UnitSkillInfos.Keys.ToArray(lbSkills.SelectedIndex))
                    Else
                        MsgBox($"移除已装备功法【{GetSkillDisplay(_UnitSkillInfos.Values.ToArray(lbSkills.SelectedIndex))}】时出现错误", MsgBoxStyle.Exclamation, "创世")
                        Exit Sub
                    End If
                Else
                    _UnitSkillInfos.Remove(_UnitSkillInfos.Keys.ToArray(lbSkills.SelectedIndex))
                End If
                RefreshSkillList()
                _Changed = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Slots are checked in the order a, s, d, g, then the .f array, and the method returns at the
    ''' first match. With ifRemove set, only that matching slot is cleared. Without it, the method
    ''' only reports whether the UUID is equipped.
    ''' </summary>
    Private Function CheckOrRemoveSkillEquiped(UUID As String, Optional ifRemove As Boolean = False) As Boolean
        Dim mainUUID = getProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.a")
        Dim subuuid = getProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.s")
        Dim uuuid = getProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.d")
        Dim spuid = getProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.g")
        Dim func = getProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.f")
        Dim IfDelete As Boolean = False
        Dim deteteindex As Integer
        If Not mainUUID = String.Empty AndAlso mainUUID = UUID Then
            If ifRemove Then changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "a", String.Empty)
            Return True
        End If
        If Not subuuid = String.Empty AndAlso subuuid = UUID Then
            If ifRemove Then changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "s", String.Empty)
            Return True
        End If
        If Not uuuid = String.Empty AndAlso uuuid = UUID Then
            If ifRemove Then changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "d", String.Empty)
            Return True
        End If
        If Not spuid = String.Empty AndAlso spuid = UUID Then
            If ifRemove Then changeKeyValueString(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "g", String.Empty)
            Return True
        End If
        ' The index taken is the first occurrence of the UUID in .f.
        For Each funcUUID As String In CType(func, JArray)
            If Not funcUUID = String.Empty AndAlso funcUUID = UUID Then
                deteteindex = CType(func, JArray).ToObject(Of List(Of String))().IndexOf(funcUUID)
                IfDelete = True
                Exit For
            End If
        Next
        If IfDelete Then
            Dim ifok As Boolean = True
            If ifRemove Then ifok = changeArrayItem((JInfo(GetDataOrgFilenameIndex("DataUnit"))), $"allUnit.{_UnitIdentity}.f", {deteteindex}, {String.Empty})
            ' In check-only mode this is True. In remove mode it is whatever changeArrayItem
            ' reports.
            Return ifok
        End If
        Return False
    End Function
    Private Function CheckSkillUUIDExist(UUID As String) As Boolean
        For Each s As String In _UnitSkillInfos.Keys.ToArray
            If s = UUID Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Shows a modal SkillInfo editor for a fresh skill with the given UUID.
    ''' </summary>
    Private Function AddLearntSkill(NewSkillUUID As String)
        Dim skinfo As New SkillInfo(_GBInfo, True, Nothing, NewSkillUUID)
        ' The client area is 32 pixels taller than the editor to fit the button row below it.
        Dim F As New Form() With {.ClientSize = New Size(skinfo.Size.Width, skinfo.Size.Height + 32), .Text = "学习新技能",
        .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False, .ShowInTaskbar = False,
        .ShowIcon = False, .StartPosition = FormStartPosition.CenterScreen}
        ' Cancel sits flush right. OK sits 134 pixels further left, which is one button width plus
        ' a gap.
        Dim btn_cancel As New Button() With {.Text = "取消", .Size = New Size(130, 28), .Location = New Point(skinfo.Width - 132, skinfo.Height)}
        Dim btn_ok As New Button() With {.Text = "确定", .Size = New Size(130, 28), .Location = New Point(skinfo.Width - 266, skinfo.Height)}
        Dim newsk As SkillHelper.SkillDetail = New SkillHelper.SkillDetail() With {.CrazyID = 0}
        ' Setting DialogResult closes the modal dialog with OK. Cancel is wired through
        ' CancelButton instead.
        AddHandler btn_ok.Click, Sub()
                                     F.DialogResult = DialogResult.OK
                                 End Sub
        F.Controls.AddRange({skinfo, btn_cancel, btn_ok})
        F.CancelButton = btn_cancel
        If F.ShowDialog = DialogResult.OK Then
            ' The edited skill is round-tripped through JObject, so a new SkillDetail instance is
            ' returned rather than the editor's object.
            newsk = JObject.FromObject(skinfo.GetEditSkillInfo).DeepClone.ToObject(Of SkillHelper.SkillDetail)
            If skinfo.IfFullExp Then newsk.Exp = 9999999
            Return newsk
        Else
            Return F.DialogResult
        End If
    End Function
    Private Sub lbSkills_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbSkills.SelectedIndexChanged
        ' Reselecting the skill already being edited keeps the editor's contents.
        If lbSkills.SelectedIndex = _LastEditSkillIdx Then Exit Sub
        siSkillInfo.ClearContents()
    End Sub
    Private Sub lbSkills_Doubleclick(sender As Object, e As MouseEventArgs) Handles lbSkills.MouseDoubleClick
        If lbSkills.SelectedIndex < 0 OrElse siSkillInfo.IsLoading Then Exit Sub
        ' Entries whose text contains "未分类" are not loaded and clear the editor instead.
        If checkSkillExist(lbSkills.SelectedItem.ToString) Then siSkillInfo.ClearContents() : Exit Sub
        _LastEditSkillIdx = lbSkills.SelectedIndex
        Dim NewSkillInfo As New SkillHelper.SkillDetail
        ' The editor receives a JSON round-tripped instance of the dictionary entry, not the entry
        ' object itself.
        NewSkillInfo = JObject.FromObject(getSkillInfo).DeepClone.ToObject(Of SkillHelper.SkillDetail)
        siSkillInfo.SetSkill(_GBInfo, False, NewSkillInfo, NewSkillInfo.SkillData.SoleID)
    End Sub

    Private Function getSkillInfo() As SkillHelper.SkillDetail
        ' _LastEditSkillIdx is used as a position in the dictionary's key order.
        Return _UnitSkillInfos(_UnitSkillInfos.Keys.ToArray(_LastEditSkillIdx))
    End Function

    Private Function checkSkillExist(name As String) As Boolean
        Return name.Contains("未分类") '如果是"未分类"打头，则不存在这项功法
    End Function
    Private Sub LoadRelationShipInfo(ByRef J As List(Of JObject))
        ' The unit's .x property is converted into a RelationShip object, given the global info
        ' and then drawn.
        Dim rsinfo As Object = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.x")
        _RelationShip = DirectCast(rsinfo, JObject).ToObject(Of RelationShip)
        _RelationShip.SetGlobalInfo(_GBInfo)
        InitRelationShipInfoTreeview()
    End Sub
    Private Sub InitRelationShipInfoTreeview()
        ' Rebuilds the tree from scratch on every call.
        tvRelationship.Nodes.Clear()
        tvRelationship.Nodes.AddRange(_RelationShip.ToTreeNode())
        ' For the player, top-level node 11 and its first child are marked red with an added note.
        If IsPlayer Then
            tvRelationship.Nodes(11).Text &= "(别自恋了)"
            tvRelationship.Nodes(11).ForeColor = Color.Red
            tvRelationship.Nodes(11).Nodes(0).ForeColor = Color.Red
        End If
        tvRelationship.ExpandAll()
        ' Rebuilding during initial load does not count as a user change.
        If Not _IsOnInit Then _Changed = True
    End Sub
    Private Sub LoadUnitAppearance(ByRef J As List(Of JObject))
        ' Text boxes on the sixth tab named "<group>_<field>" are filled from
        ' allUnit.<id>.q.<group>.<field>.
        For Each itc As TextBox In GetAll(tcMain.TabPages(5), GetType(TextBox))
            If itc.Name.Contains("_") Then
                Dim appParent() = itc.Name.Split("_")
                itc.Text = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.{appParent(0)}", $"{appParent(1)}")
            End If
        Next
        Dim basegender As Integer = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.e", "q")
        Dim battlegender As Integer = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.w", "q")
        ' Stored gender values are 1-based, while combo indexes are 0-based. For example, a value
        ' of 1 selects index 0.
        cbBaseAppearanceGender.SelectedIndex = basegender - 1
        cbBattleAppearanceGender.SelectedIndex = battlegender - 1
    End Sub
    Private Sub LoadItemInfo(ByRef J As List(Of JObject))
        ' Storage items come from "DataBuildTown", but only for the player unit.
        If Me.IsPlayer Then '只有主角才有储物袋
            _StorageIteminfo = DataOperator.getStorageItems(J(GetDataOrgFilenameIndex("DataBuildTown")))
            _StorageIteminfoClasses = _StorageIteminfo.ToObject(Of List(Of Common.ItemInfo))
            LoadStorageItems(False)
        End If

        ' Both the raw JSON token and its List(Of ItemInfo) form are kept for the inventory.
        ' UpdateInvSizeNotice runs after the list is loaded.
        _InventoryIteminfo = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.z.allProps")
        _InventoryIteminfoClasses = _InventoryIteminfo.ToObject(Of List(Of Common.ItemInfo))
        LoadInventoryItems(False)
        UpdateInvSizeNotice()
    End Sub
End Class
