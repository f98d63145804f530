' Sets up the unit editor when it loads, handles edits to the unit's innate and extended luck
' lists, and writes name, grade, base stats, skills and relationships back into the loaded save
' JSON. Load fills combo and list boxes from the `_GBInfo` lists and hooks change-tracking and
' digit-only handlers onto controls. It disables player-only controls for non-player units and
' sets `_InitState` to False at the start and True at the end. The luck buttons edit `lbLucks` and
' `lbExtendedAddLucks` in place, and each button marks `_Changed` unless `_IsOnInit` is set. The
' Change* functions find their target document with `GetDataOrgFilenameIndex` and return the AND
' of every write's result. `ChangeUnitBaseInfo` also calls `FixGradeChangeFunction` and
' `VerifyAndFixGrade`, which write to `JInfo` rather than the list passed in.
Imports GSE.Libs.Common
Imports GSE.Libs.Common.GameSaveOperator
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits UserControl

    Private Sub UnitProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _InitState = False

        ' The checkbox is moved out of `gbExtendedAddLucks` onto `tpProperties`, with the group
        ' box's offset added so it keeps its place on screen. Disabling a container disables its
        ' children, so if the checkbox stayed inside the group box that it toggles, it could not
        ' turn the box back on.
        If (cbEnableExtendedAddLucks.Parent Is gbExtendedAddLucks) Then
            tpProperties.Controls.Add(cbEnableExtendedAddLucks)
            cbEnableExtendedAddLucks.Location = New Point(cbEnableExtendedAddLucks.Left + gbExtendedAddLucks.Left, cbEnableExtendedAddLucks.Top + gbExtendedAddLucks.Top)
            cbEnableExtendedAddLucks.BringToFront()
        End If

        ' Player-only editing is switched off for other units, and `btnAllExSkill` is hidden
        ' rather than disabled.
        If IsPlayer = False Then
            tbPlayerView.Enabled = False
            gbAddLuck.Enabled = False
            cbEnableExtendedAddLucks.Enabled = False
            gbExtendedAddLucks.Enabled = False
            Label69.Enabled = False
            Label70.Enabled = False
            cbDifficulty.Enabled = False
            tbresurgeCount.Enabled = False
            gbStorage.Enabled = False
            btnAddToStorage.Enabled = False
            btnRemoveFromStorage.Enabled = False
            btnAllExSkill.Visible = False
            btnOneKeyClearStorage.Enabled = False
        End If

        cbTeleport.Checked = False

        cbInTrail.Items.AddRange(_GBInfo.GlobalInTrailList.ToArray())
        cbOutTrail1.Items.AddRange(_GBInfo.GlobalOutTrailList.ToArray())
        cbOutTrail2.Items.AddRange(_GBInfo.GlobalOutTrailList.ToArray())
        cbHobby1.Items.AddRange(_GBInfo.GlobalHobbyList.ToArray())
        cbHobby2.Items.AddRange(_GBInfo.GlobalHobbyList.ToArray())
        cbHobby3.Items.AddRange(_GBInfo.GlobalHobbyList.ToArray())
        cbLucks.Items.AddRange(_GBInfo.GlobalLuckList.ToArray())
        cbExtendedAddLuck.Items.AddRange(_GBInfo.GlobalAddLuckList.ToArray())

        cbLevels.Items.AddRange(GameSaveOperator.GetLevelNameArray())

        ' Every `ComboBox` in `gbAddLuck` gets the add-luck list; `DisableAddLucks` later finds
        ' these boxes by the name `cbAddLuck_{id}`.
        For Each contl As Control In gbAddLuck.Controls
            If TypeOf contl Is ComboBox Then
                CType(contl, ComboBox).Items.AddRange(_GBInfo.GlobalAddLuckList.ToArray())
            End If
        Next

        ' Text boxes whose names contain "Relation" get no handlers at all. The rest report edits
        ' through `SetChanged`. Names with "_" also get `RestrictDigital`, because
        ' `ChangeBaseProperties` later parses such boxes in `gbBase` with `CInt`.
        For Each t As TextBox In GetAll(Me, GetType(TextBox))
            If t.Name.Contains("Relation") Then

            Else
                AddHandler t.TextChanged, AddressOf SetChanged
                If t.Name.Contains("_") Then
                    AddHandler t.KeyPress, AddressOf RestrictDigital
                End If

                If {"tbPlayerView", "tbAddItemAmount", "tbEditStorageAmount", "tbEditInventoryAmount"}.Contains(t.Name) Then
                    AddHandler t.KeyPress, AddressOf RestrictDigital
                End If
            End If
        Next

        ' A `DropDownList` combo cannot be typed into, so only `SelectedIndexChanged` is hooked
        ' for it; editable combos also hook `TextChanged`.
        For Each cb As ComboBox In GetAll(Me, GetType(ComboBox))
            AddHandler cb.SelectedIndexChanged, AddressOf SetCBChanged
            If cb.DropDownStyle = ComboBoxStyle.DropDownList Then

            Else
                AddHandler cb.TextChanged, AddressOf SetCBChanged

            End If
        Next

        ' Each list box name must be "lbItemCata_" followed by an integer key of `IDAllItemInfo`.
        ' For example, `lbItemCata_3` is filled with the values for key 3, and a non-numeric
        ' suffix makes `CInt` throw.
        For Each LB As ListBox In GetAll(tcItemCata, GetType(ListBox))
            With LB
                .DrawMode = DrawMode.OwnerDrawFixed

                .ItemHeight = 23
                .Items.Clear()
                .Items.AddRange(_GBInfo.IDAllItemInfo(CInt(.Name.Replace("lbItemCata_", ""))).Values.ToArray())
                AddHandler .DrawItem, AddressOf LB_DrawItem
                AddHandler .SelectedIndexChanged, AddressOf LB_SelectIndexChanged
            End With
        Next
        ' `lbSkills` gets only the draw handler here; its `DrawMode` and selection handling are
        ' not set in this method.
        AddHandler lbSkills.DrawItem, AddressOf LB_DrawItem


        cbSH.Items.AddRange(DataOperator.SHLists.ToArray())
        cbGender.DropDownWidth = DropDownWidth(cbGender)


        initSearchCB()


        _InitState = True
    End Sub

    Private Sub cbEnableExtendedAddLucks_CheckedChanged(sender As Object, e As EventArgs) Handles cbEnableExtendedAddLucks.CheckedChanged
        gbExtendedAddLucks.Enabled = cbEnableExtendedAddLucks.Checked
    End Sub

    ''' <summary>
    ''' Turning teleport on fills the target fields with the current coordinates, so the edit starts
    ''' from where the unit already is.
    ''' </summary>
    Private Sub cbTeleport_CheckedChanged(sender As Object, e As EventArgs) Handles cbTeleport.CheckedChanged
        root_t.Enabled = cbTeleport.Checked
        root_y.Enabled = cbTeleport.Checked
        If cbTeleport.Checked Then
            root_t.Text = tbCurrX.Text
            root_y.Text = tbCurrY.Text
        End If

    End Sub


    ''' <summary>
    ''' `_Changed` is set before the selection is checked, so even a rejected click marks the unit
    ''' as changed.
    ''' </summary>
    Private Sub btnRemoveSel_Click(sender As Object, e As EventArgs) Handles btnRemoveSel.Click
        If _IsOnInit = False Then
            _Changed = True
        End If

        If (lbLucks.SelectedIndex < 0) Then
            MsgBox("请选择一个想要移除的先天气运", MsgBoxStyle.Exclamation, "创世")
        Else
            If lbLucks.Items.Count > 0 Then
                lbLucks.Items.RemoveAt(lbLucks.SelectedIndex)
            End If
        End If
    End Sub

    Private Sub btnReplaceLuck_Click(sender As Object, e As EventArgs) Handles btnReplaceLuck.Click
        If _IsOnInit = False Then
            _Changed = True
        End If

        If (lbLucks.SelectedIndex < 0) Then
            MsgBox("请选择一个想要修改的先天气运", MsgBoxStyle.Exclamation, "创世")
        Else
            If cbLucks.Text.Trim <> String.Empty Then
                Dim idx = lbLucks.SelectedIndex

                ' Text containing "-" stores the second segment, trimmed, so "12 - Foo" becomes
                ' "Foo". A plain number is looked up in `GlobalLuckIdIndex` and replaced by the
                ' name at the same position in the parallel `GlobalLuckNameIndex`. If the number
                ' is not found, the integer itself is stored, so the list can mix names and
                ' numbers.
                If cbLucks.Text.Contains("-") Then
                    lbLucks.Items(lbLucks.SelectedIndex) = cbLucks.Text.Split("-")(1).Trim()
                Else
                    If IsNumeric(cbLucks.Text) Then
                        Dim name_id As Integer = _GBInfo.GlobalLuckIdIndex.IndexOf(CInt(cbLucks.Text.Trim()))
                        If (name_id >= 0) Then
                            lbLucks.Items(lbLucks.SelectedIndex) = _GBInfo.GlobalLuckNameIndex.Item(name_id)
                        Else
                            lbLucks.Items(lbLucks.SelectedIndex) = CInt(cbLucks.Text)
                        End If
                    Else
                        MsgBox("自输入的气运必须是数字或者""数字 - 名字""格式", MsgBoxStyle.Exclamation, "创世")
                    End If
                End If

            Else
                MsgBox("请选择或者输入(数字即可)一个想要替换的先天气运", MsgBoxStyle.Exclamation, "创世")

            End If
        End If
    End Sub

    Private Sub btnAddLuck_Click(sender As Object, e As EventArgs) Handles btnAddLuck.Click
        If _IsOnInit = False Then
            _Changed = True
        End If

        ' The list is full once it reaches `LuckLimit`; adding is refused at that count and
        ' allowed below it.
        If lbLucks.Items.Count < LuckLimit Then
            If cbLucks.Text.Trim <> String.Empty Then

                If cbLucks.Text.Contains("-") Then
                    lbLucks.Items.Add(cbLucks.Text.Split("-")(1).Trim())
                Else
                    If IsNumeric(cbLucks.Text) Then
                        Dim name_id As Integer = _GBInfo.GlobalLuckIdIndex.IndexOf(CInt(cbLucks.Text.Trim()))
                        If (name_id >= 0) Then
                            lbLucks.Items.Add(_GBInfo.GlobalLuckNameIndex.Item(name_id))
                        Else
                            lbLucks.Items.Add(CInt(cbLucks.Text))
                        End If
                    Else
                        MsgBox("自输入的气运必须是数字或者""数字 - 名字""格式", MsgBoxStyle.Exclamation, "创世")
                    End If
                End If

            Else
                MsgBox("请选择一个想要添加的先天气运", MsgBoxStyle.Exclamation, "创世")
            End If
        Else
            MsgBox($"先天气运暂时限制为{LuckLimit}个", MsgBoxStyle.Information, "创世")
        End If
    End Sub

    Private Sub btnRemoveSelExtendedAddLuck_Click(sender As Object, e As EventArgs) Handles btnRemoveSelExtendedAddLuck.Click
        If _IsOnInit = False Then
            _Changed = True
        End If

        If (lbExtendedAddLucks.SelectedIndex < 0) Then
            MsgBox("请选择一个想要移除的先天气运", MsgBoxStyle.Exclamation, "创世")
        Else
            If lbExtendedAddLucks.Items.Count > 0 Then
                lbExtendedAddLucks.Items.RemoveAt(lbExtendedAddLucks.SelectedIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The extended list shares `LuckLimit` but checks input differently. Text with "-" is stored
    ''' whole, not split. A bare number is accepted only when it has six characters after trimming
    ''' and starts with "7", so "712345" is accepted and "71234" is rejected.
    ''' </summary>
    Private Sub btnAddExtendedAddLuck_Click(sender As Object, e As EventArgs) Handles btnAddExtendedAddLuck.Click
        If _IsOnInit = False Then
            _Changed = True
        End If

        If lbExtendedAddLucks.Items.Count < LuckLimit Then
            If cbExtendedAddLuck.Text.Trim <> String.Empty Then

                If cbExtendedAddLuck.Text.Contains("-") Then
                    lbExtendedAddLucks.Items.Add(cbExtendedAddLuck.Text)
                Else
                    If IsNumeric(cbExtendedAddLuck.Text) Then
                        If cbExtendedAddLuck.Text.Trim.Length = 6 And cbExtendedAddLuck.Text.StartsWith("7") Then
                            lbExtendedAddLucks.Items.Add(cbExtendedAddLuck.Text)
                        Else
                            MsgBox("我猜你逆天改命ID输错了", MsgBoxStyle.Exclamation, "创世")
                        End If
                    Else
                        MsgBox("自输入的逆天改命必须是数字或者""数字 - 名字""格式", MsgBoxStyle.Exclamation, "创世")
                    End If
                End If

            Else
                MsgBox("请选择一个想要添加的逆天改命", MsgBoxStyle.Exclamation, "创世")
            End If
        Else
            MsgBox($"额外逆天改命暂时限制为{LuckLimit}个", MsgBoxStyle.Information, "创世")
        End If
    End Sub

    Private Sub btnApplyAllModify_Click(sender As Object, e As EventArgs) Handles btnApplyAllModify.Click
        DoUnitUpdate(False)
    End Sub

    ''' <summary>
    ''' Serializes `_UnitSkillInfos` and replaces property "k" of this unit's entry under `allUnit`
    ''' in the DataUnit document.
    ''' </summary>
    Private Function ChangeUnitSkillInfo(ByRef J As List(Of JObject)) As Boolean
        Dim ret As Boolean = True
        Dim jt As JToken = JToken.FromObject(_UnitSkillInfos)
        ret = ret And replaceProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "k", jt)

        Return ret
    End Function

    ''' <summary>
    ''' Does the same as the skill write, but puts `_RelationShip` into property "x".
    ''' </summary>
    Private Function ChangeUnitRelationshipInfo(ByRef J As List(Of JObject)) As Boolean

        Dim jt As JToken = JToken.FromObject(_RelationShip)
        Dim ret As Boolean = replaceProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "x", jt)

        Return ret
    End Function

    ''' <summary>
    ''' The first and last name go into positions 0 and 1 of the array at `q.q`. Grade is the
    ''' selected index plus one, so index 0 means grade 1.
    ''' </summary>
    Private Function ChangeUnitBaseInfo(ByRef J As List(Of JObject)) As Boolean

        Dim jarr As New JArray
        jarr.Add(tbFirstName.Text)
        jarr.Add(tbLastName.Text)

        ' Only the first name recorded for this `VerifyName` is kept; a later call with a
        ' different name does not overwrite the entry.
        If (Not _NameChangeInfo.ContainsKey(PlayerInfo.VerifyName)) Then
            _NameChangeInfo.Add(PlayerInfo.VerifyName, jarr(0).ToString() + jarr(1).ToString())
        End If
        Dim ret As Boolean = True
        ret = ret And changeArrayItem(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q.q", {0, 1}, jarr)

        ' On a grade change, "d" gets the new grade and "s" gets that grade's full experience. The
        ' fix-up runs next so that "b" and "n" exist or are removed before the blocks below edit
        ' them.
        If _Grade_Changed Then
            ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", "d", cbLevels.SelectedIndex + 1)
            ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", "s", GetLevelFullExp(cbLevels.SelectedIndex + 1))

            ret = ret And FixGradeChangeFunction(cbLevels.SelectedIndex + 1)

            If Me.IsPlayer Then
                ret = ret And VerifyAndFixGrade(cbLevels.SelectedIndex + 1)
            End If
        End If
        ' This runs after FixGradeChangeFunction. It only edits "b" when both the old and the
        ' new grade are 27 or more. When the grade has just crossed up past 26, the default
        ' "b" written there is kept, and cbSH is not applied on top of it.
        If _Is_SHEnabled AndAlso cbLevels.SelectedIndex + 1 >= 27 AndAlso _Orginal_Grade_Index >= 27 Then
            ' The existing "b" is read and only its index is replaced, so every other field in
            ' it is kept. cbSH's order must match DataOperator.SHLists, because the
            ' selected position is stored as the index.
            Dim shpInfo As SHInfo = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "b").DeepClone().ToObject(Of SHInfo)()
            shpInfo.index = cbSH.SelectedIndex

            Dim jt As JToken = JToken.FromObject(shpInfo).DeepClone()
            ret = ret And replacePropertyWithExistCheck(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "b", jt)
        End If

        ' The DH data is rebuilt only when both the old and the new grade are 30 or more. Values
        ' are joined in a fixed order: the three `DhProperties` controls, then the point and max
        ' boxes, and `SetData` receives them in that order. Non-numeric point or max text makes
        ' `CInt` throw.
        If _Is_DHEnabled AndAlso cbLevels.SelectedIndex + 1 >= 30 AndAlso _Orginal_Grade_Index >= 30 Then
            Dim dhInfo As New DHInfo()
            Dim properses = DhProperties1.GenerateProperOnly().ToArray().Concat(DhProperties2.GenerateProperOnly().ToArray()).ToArray().Concat(DhProperties3.GenerateProperOnly().ToArray()).ToArray().Concat(New List(Of Integer)({CInt(_tbDhPoint.Text), CInt(_tbDhMax.Text)}).ToArray())

            dhInfo.SetData(properses.ToList())
            Dim jt As JToken = JToken.FromObject(dhInfo).DeepClone()
            ret = ret And replacePropertyWithExistCheck(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "n", jt)
        End If

        ' For the player, the cache's root "name" and "gradeID" are written on every call, even
        ' when the grade has not changed.
        If Me.IsPlayer Then
            ret = ret And changeKeyValueString(J(GetDataOrgFilenameIndex("CacheData")), "", "name", jarr(0).ToString() + jarr(1).ToString())
            ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("CacheData")), "", "gradeID", cbLevels.SelectedIndex + 1)

        End If
        Return ret
    End Function


    ''' <summary>
    ''' Compares the new grade with `_Orginal_Grade_Index`. Going from 25 to 31 writes a default "b"
    ''' and then a default "n". Going from 31 to 28 removes only "n", and going from 31 to 20
    ''' removes both. An equal grade falls into the else branch, where neither removal condition can
    ''' hold, so nothing changes.
    ''' </summary>
    Private Function FixGradeChangeFunction(grade As Integer) As Boolean

        Dim retb As Boolean = True
        If grade > _Orginal_Grade_Index Then
            'grade increased
            If _Orginal_Grade_Index <= 26 AndAlso grade > 26 Then
                Dim t As New SHInfo()
                t.SetDefault(True)
                Dim jt As JToken = JToken.FromObject(t).DeepClone()
                retb = retb And replacePropertyWithExistCheck(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "b", jt)

            End If

            If _Orginal_Grade_Index <= 29 AndAlso grade >= 30 Then
                Dim t As New DHInfo()
                t.SetDefault()
                Dim jt As JToken = JToken.FromObject(t).DeepClone()
                retb = retb And replacePropertyWithExistCheck(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "n", jt)
            End If
        Else

            'grade reduced
            If _Orginal_Grade_Index >= 30 And grade <= 29 Then
                retb = retb And removeProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "n")
            End If
            If _Orginal_Grade_Index >= 27 And grade <= 26 Then
                retb = retb And removeProperty(JInfo(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}", "b")
            End If
        End If
        Return retb
    End Function

    ''' <summary>
    ''' Keeps `playerLog.upGrade` in the world data in step with the grade, using
    ''' `GetLevelAddLuckKeyID` to map a grade to its highest key.
    ''' </summary>
    Private Function VerifyAndFixGrade(grade As Integer) As Boolean


        Dim ret As Boolean = True
        Dim cur_max_id As Integer = GetLevelAddLuckKeyID(grade)
        Dim gradeJO As JObject = getProperty(JInfo(GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade")

        ' A grade outside the table (id -1) has no upGrade keys to add or remove. Id 1 has none to
        ' add, but lowering the grade to it removes every key from "2" up.
        If cur_max_id < 1 Then
            Return True
        End If


        ' 升阶，如果发现没有，就加上
        If grade > _Orginal_Grade_Index Then
            ' When raising the grade, keys "2" up to the new max id are added only where they are
            ' missing. Existing entries keep their values.
            For tmpIdx = 2 To cur_max_id
                If Not CheckContainsKey(gradeJO, CStr(tmpIdx)) Then
                    ' The JSON is built as text; with a quality of 2 it becomes
                    ' `{"quality":2,"luck":700001}`.
                    Dim o = "{""quality"":" + $"{GetLevelAddLuckQuality(tmpIdx)}" + ",""luck"":700001}"
                    Dim jt1 As JToken = JToken.Parse(o)
                    ret = ret And addProperty(JInfo(GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade", $"{tmpIdx}", jt1)
                End If
            Next
        Else
            '降阶，如果发现有，就移除
            Dim _id = GetLevelAddLuckKeyID(_Orginal_Grade_Index)
            Dim ttidx As IList(Of String) = New List(Of String)

            ' When lowering the grade, each id from the new max to the old max adds the key id+1,
            ' but only while the id is 9 or less. For example, new id 3 and old id 6 collect "4"
            ' to "7" and disable `cbAddLuck_2` to `cbAddLuck_5`. If the old id is below the new
            ' one, the loop does not run and an empty array is passed for removal.
            For tmpIdx As Integer = cur_max_id To _id
                If tmpIdx <= 9 Then
                    If Not ttidx.Contains(tmpIdx + 1) Then ttidx.Add(tmpIdx + 1)
                End If
                DisableAddLucks(tmpIdx - 1)
            Next
            ret = ret And removeProperty(JInfo(GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade", ttidx.ToArray)
        End If

        Return ret
    End Function


    ''' <summary>
    ''' Only ids 0 to 8 are acted on. The named combo must exist in `gbAddLuck`, because a missing
    ''' name makes the lookup return `Nothing` and setting `Enabled` then throws.
    ''' </summary>
    Private Sub DisableAddLucks(id As Integer)
        If id > 8 Then Return
        If id < 0 Then Return

        Dim cb As ComboBox = gbAddLuck.Controls($"cbAddLuck_{id}")
        cb.Enabled = False
        cb = Nothing
    End Sub

    ''' <summary>
    ''' Reports only whether the key is present; the value found is discarded.
    ''' </summary>
    Private Function CheckContainsKey(J As JObject, key As String) As Boolean
        Dim JT As JToken = Nothing
        Return J.TryGetValue(key, JT)
    End Function


    ''' <summary>
    ''' Each `gbBase` text box with "_" in its name adds an entry to `params`. The key is the second
    ''' "_" segment and the value is `CInt` of its text, so a box named `tbBase_a` holding "15"
    ''' gives a=15. All entries are written to `q` in one call. A repeated key, including one
    ''' clashing with "o" or "p", makes `Dictionary.Add` throw, and non-numeric text makes `CInt`
    ''' throw.
    ''' </summary>
    Private Function ChangeBaseProperties(ByRef J As List(Of JObject)) As Boolean
        Dim params As IDictionary(Of String, Integer) = New Dictionary(Of String, Integer)
        Dim t As TextBox
        Dim ttn As String()
        For Each g As Control In GetAll(gbBase, GetType(TextBox))
            t = CType(g, TextBox)
            If t.Name.Contains("_") Then
                ttn = t.Name.Split("_")
                params.Add(ttn(1), CInt(t.Text))
            End If
        Next

        params.Add("o", CInt(tbRighteousAlignment.Text))
        params.Add("p", CInt(tbDemonAlignment.Text))


        Dim ret = changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), $"allUnit.{_UnitIdentity}.q", params.Keys.ToArray(), params.Values.ToArray())
        Return ret
    End Function

End Class
