Imports GSE.Libs.Common
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The 解除装配 entry of an equip-slot menu.
    ''' </summary>
    Private Class RemoveSkillHandler
        Public Owner As UnitProperties
        Public SkillButton As ElriVelSplitButton

        Public Sub HandleClick(sender As Object, e As EventArgs)
            Owner.RemoveEquipedSkill(SkillButton.Name)
        End Sub
    End Class

    ''' <summary>
    ''' A 装配 entry of an equip-slot menu: puts Detail into the slot _mainKey (function slot _slot).
    ''' </summary>
    Private Class SkillMenuItemContext
        Public Owner As UnitProperties
        Public _mainKey As String
        Public Detail As SkillHelper.SkillDetail
        Public _slot As Integer

        Public Sub HandleReplace(sender As Object, e As EventArgs)
            If Owner.CheckExistInnerFunctions(Detail) Then
                MsgBox($"已装配同类心法{Owner.GetInnerFunctionCata(Detail)}，请先解除装配", MsgBoxStyle.Exclamation, "创世")
                Return
            End If
            If Owner.ReplaceFunction(_slot, Detail.SkillData.SoleID) Then Owner.RefreshSkillList()
        End Sub

        Public Sub HandleReplaceMain(sender As Object, e As EventArgs)
            If Owner.ReplaceMain(_mainKey, Detail.SkillData.SoleID) Then Owner.RefreshSkillList()
        End Sub
    End Class

    ''' <summary>
    ''' Selects the row of the unit whose UUID, or else whose name, the typed text gives; a list that
    ''' starts with 无 has its rows shifted by one.
    ''' </summary>
    Private Sub UnitPick_IndexChanged(UnitPick As ListBox, typed As ElriVelComboBox)
        Dim text As String = typed.Text.Trim
        If text = String.Empty Then Return
        Dim idx As Integer = _GBInfo.GlobalUnitUUIDIndex.IndexOf(text)
        If idx < 0 Then idx = Array.FindIndex(_GBInfo.GlobalUnitList.Values.ToArray, Function(n) n.Contains(text))
        If idx >= 0 Then UnitPick.SelectedIndex = idx + If(UnitPick.Items(0).ToString = "无", 1, 0)
    End Sub

    Private Function UnitPath(Optional subPath As String = "") As String
        Return $"allUnit.{_UnitIdentity}{subPath}"
    End Function

    ''' <summary>
    ''' lbLucks holds luck names, or bare ids for lucks with no name; a luck already held keeps its
    ''' object.
    ''' </summary>
    Private Function ChangeLucks(ByRef J As List(Of JObject)) As Boolean
        Try
            Dim held As JArray = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q.qb"))
            Dim lucks As New JArray
            For Each item In lbLucks.Items
                Dim id As Integer = If(TypeOf item Is Integer, item, _GBInfo.IDLuckList.First(Function(l) l.Value = item).Key)
                lucks.Add(If(held.FirstOrDefault(Function(l) CInt(l("q")) = id), New JObject(New JProperty("q", id))))
            Next
            Return replaceArray(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q"), "qb", lucks)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function AddLuckId(text As String) As Integer
        Return CInt(text.Split("-"c)(0).Trim)
    End Function

    ''' <summary>
    ''' The player's add-lucks: cbAddLuck_i is upGrade key i + 2, and a replaced id is replaced in
    ''' q.qn too; the extended list gives the 7xxxxx entries of q.qn that upGrade does not hold.
    ''' </summary>
    Private Function ChangeAddLucks(ByRef J As List(Of JObject)) As Boolean
        Try
            Dim ret As Boolean = True
            Dim qn As JArray = getProperty(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q.qn"))
            For Each key As Integer In PlayerInfo.ExistAddLucks.Keys
                Dim cb As ComboBox = gbAddLuck.Controls($"cbAddLuck_{key - 2}")
                If cb Is Nothing OrElse Not cb.Enabled OrElse Not IsNumeric(cb.Text.Split("-"c)(0)) Then Continue For
                Dim oldId As Integer = PlayerInfo.ExistAddLucks(key), newId As Integer = AddLuckId(cb.Text)
                If oldId = newId Then Continue For
                ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataWorld")), $"playerLog.upGrade.{key}", "luck", newId)
                Dim held As JToken = qn.FirstOrDefault(Function(t) CInt(t("q")) = oldId)
                If held IsNot Nothing Then held("q") = newId
                PlayerInfo.ReplaceAddLucks(oldId) = newId
            Next
            If cbEnableExtendedAddLucks.Checked Then
                Dim upGrade = CType(getProperty(J(GetDataOrgFilenameIndex("DataWorld")), "playerLog.upGrade"), JObject).Properties.Select(Function(p) CInt(p.Value("luck"))).ToList()
                Dim extended = lbExtendedAddLucks.Items.Cast(Of Object).Select(Function(i) AddLuckId(i.ToString)).ToList()
                For Each l In qn.Where(Function(t) CStr(t("q")).Length = 6 AndAlso CStr(t("q")).StartsWith("7") AndAlso Not upGrade.Contains(CInt(t("q"))) AndAlso Not extended.Contains(CInt(t("q")))).ToList()
                    l.Remove()
                Next
                For Each id In extended.Where(Function(x) Not qn.Any(Function(t) CInt(t("q")) = x))
                    qn.Add(New JObject(New JProperty("q", id)))
                Next
            End If
            Return ret
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ChangeWorldData(ByRef J As List(Of JObject)) As Boolean
        Return changeKeyValue(J(GetDataOrgFilenameIndex("DataWorld")), "", {"playerView", "gameLevel", "resurgeCount"}, {CInt(tbPlayerView.Text), cbDifficulty.SelectedIndex + 1, CInt(tbresurgeCount.Text)})
    End Function

    ''' <summary>
    ''' The trail combos list the keys of IDinTrailList (q.f) and IDoutTrailList (q.g, q.h) in order;
    ''' an unknown trail, shown as no selection, stays as it was.
    ''' </summary>
    Private Function ChangeUnitTrails(ByRef J As List(Of JObject)) As Boolean
        Dim ret As Boolean = True
        For Each t In {Tuple.Create("f", cbInTrail, _GBInfo.IDinTrailList), Tuple.Create("g", cbOutTrail1, _GBInfo.IDoutTrailList), Tuple.Create("h", cbOutTrail2, _GBInfo.IDoutTrailList)}
            If t.Item2.SelectedIndex >= 0 Then ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q"), t.Item1, t.Item3.Keys.ToArray()(t.Item2.SelectedIndex))
        Next
        Return ret
    End Function

    Private Function ChangeUnitGender(ByRef J As List(Of JObject)) As Boolean
        Return changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q"), "r", cbGender.SelectedIndex + 1)
    End Function

    ''' <summary>
    ''' Hobby ids run on from 201; a hobby the table lacks, shown as no selection, stays as it was.
    ''' </summary>
    Private Function ChangeUnitHobby(ByRef J As List(Of JObject)) As Boolean
        Dim ret As Boolean = True
        Dim choices = {cbHobby1, cbHobby2, cbHobby3}
        For i = 0 To 2
            If choices(i).SelectedIndex >= 0 Then ret = ret And changeArrayItem(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q.qv"), {i}, New JArray(choices(i).SelectedIndex + 201))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' The 形象 tab's boxes are named &lt;group&gt;_&lt;key&gt; for q.&lt;group&gt;.&lt;key&gt;.
    ''' </summary>
    Private Function ChangeUnitAppearance(ByRef J As List(Of JObject)) As Boolean
        Dim ret As Boolean = True
        For Each itc As TextBox In GetAll(tcMain.TabPages(5), GetType(TextBox))
            If itc.Name.Contains("_") Then
                Dim appParent() = itc.Name.Split("_")
                ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath($".q.{appParent(0)}"), appParent(1), CInt(itc.Text))
            End If
        Next
        ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q.e"), "q", cbBaseAppearanceGender.SelectedIndex + 1)
        ret = ret And changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".q.w"), "q", cbBattleAppearanceGender.SelectedIndex + 1)
        Return ret
    End Function

    Private Function ChangeUnitPosition(ByRef J As List(Of JObject)) As Boolean
        Return changeKeyValue(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(), {"t", "y"}, {CInt(root_t.Text), CInt(root_y.Text)})
    End Function

    ''' <summary>
    ''' The inventory goes to z.allProps; the player's storage into DataBuildTown.
    ''' </summary>
    Private Function ChangeItemInfos(ByRef J As List(Of JObject)) As Boolean
        Dim ret As Boolean = replaceArray(J(GetDataOrgFilenameIndex("DataUnit")), UnitPath(".z"), "allProps", JArray.FromObject(_InventoryIteminfoClasses))
        If IsPlayer Then ret = ret And setStorageItems(J(GetDataOrgFilenameIndex("DataBuildTown")), JArray.FromObject(_StorageIteminfoClasses))
        Return ret
    End Function
End Class
