Imports Newtonsoft.Json.Linq

''' <summary>
''' Edits one skill: its type and skill (SkillData.Values(4)), its grade (Values(5)), its Exp and
''' 激活全词条; every other value stays as loaded.
''' </summary>
Public Class SkillInfo
    Inherits UserControl

    ''' <summary>
    ''' Raised with True when btnAccModi is clicked.
    ''' </summary>
    Public Event AccModiClick(ifbtn As Boolean)

    Private ReadOnly cbType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(60, 10), .Width = 150}
    Private ReadOnly cbSkill As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(282, 10), .Width = 250}
    Private ReadOnly cbGrade As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(60, 50), .Width = 150}
    Private ReadOnly tbExp As New TextBox With {.Location = New Point(282, 50), .Width = 250}
    Private ReadOnly cbFullExp As New CheckBox With {.Text = "激活全词条", .Location = New Point(12, 90), .AutoSize = True}
    Private ReadOnly lblSoleID As New Label With {.Location = New Point(230, 92), .AutoSize = True}
    ''' <summary>
    ''' Hidden until AccModiButtonVisible is set; SetSkill shows it only for a skill that is not
    ''' new.
    ''' </summary>
    Private ReadOnly btnAccModi As New Button With {.Text = "确认修改", .Location = New Point(408, 172), .Size = New Size(130, 28), .Visible = False}

    Private _Info As SysInfo
    Private _IsNew As Boolean
    Private _Detail As SkillHelper.SkillDetail
    ''' <summary>
    ''' Skill ids in the same order as cbSkill's items, so a cbSkill index is also an index here.
    ''' </summary>
    Private _SkillIds As New List(Of Integer)
    Private _AccModiButtonVisible As Boolean

    ''' <summary>
    ''' True while SetSkill or ClearContents sets the controls, so Edited does not count those
    ''' changes.
    ''' </summary>
    Public ReadOnly Property IsLoading As Boolean
    Public ReadOnly Property IfChanged As Boolean

    ''' <summary>
    ''' Only reports the box; GetEditSkillInfo does not write it into the skill.
    ''' </summary>
    Public ReadOnly Property IfFullExp As Boolean
        Get
            Return cbFullExp.Checked
        End Get
    End Property

    Public Property AccModiButtonVisible As Boolean
        Get
            Return _AccModiButtonVisible
        End Get
        Set(value As Boolean)
            _AccModiButtonVisible = value
            btnAccModi.Visible = value
        End Set
    End Property

    Public Sub New()
        Size = New Size(546, 208)
        Controls.AddRange({New Label With {.Text = "类型", .Location = New Point(12, 14), .AutoSize = True}, cbType,
                           New Label With {.Text = "功法", .Location = New Point(230, 14), .AutoSize = True}, cbSkill,
                           New Label With {.Text = "境界", .Location = New Point(12, 54), .AutoSize = True}, cbGrade,
                           New Label With {.Text = "经验", .Location = New Point(230, 54), .AutoSize = True}, tbExp,
                           cbFullExp, lblSoleID, btnAccModi})
        ' Type name i stands for category i + 1.
        cbType.Items.AddRange(DataOperator.GetSkillTypeNames())
        ' Grade entry i stands for grade i + 1.
        cbGrade.Items.AddRange(DataOperator.GetSkillGradeList())
        AddHandler cbType.SelectedIndexChanged, AddressOf TypeChanged
        AddHandler cbSkill.SelectedIndexChanged, AddressOf Edited
        AddHandler cbGrade.SelectedIndexChanged, AddressOf Edited
        AddHandler tbExp.TextChanged, AddressOf Edited
        AddHandler cbFullExp.CheckedChanged, AddressOf Edited
        AddHandler btnAccModi.Click, Sub() RaiseEvent AccModiClick(True)
    End Sub

    Public Sub New(info As SysInfo, isNew As Boolean, detail As SkillHelper.SkillDetail, uuid As String)
        Me.New()
        SetSkill(info, isNew, detail, uuid)
    End Sub

    ''' <summary>
    ''' Shows a skill; a new one starts from DataOperator.SkillPatten under the given uuid.
    ''' </summary>
    Public Sub SetSkill(info As SysInfo, isNew As Boolean, detail As SkillHelper.SkillDetail, uuid As String)
        _IsLoading = True
        _Info = info
        _IsNew = isNew
        If isNew OrElse detail Is Nothing Then
            detail = JObject.Parse(DataOperator.SkillPatten).ToObject(Of SkillHelper.SkillDetail)
            detail.SkillData.SoleID = uuid
        End If
        ' Pads Values so that indexes 4 and 5 can be read; a skill with 4 values gains two zeros.
        While detail.SkillData.Values.Count < 6
            detail.SkillData.Values.Add(0)
        End While
        _Detail = detail
        Dim skillId As Integer = detail.SkillData.Values(4)
        ' IDSkillCataInfo gives a 1-based category, so category 3 selects type index 2; an unknown
        ' id leaves no type selected.
        cbType.SelectedIndex = If(info.IDSkillCataInfo.ContainsKey(skillId), info.IDSkillCataInfo(skillId) - 1, -1)
        ' Called directly so cbSkill is rebuilt even when the type index did not change and no
        ' SelectedIndexChanged fires.
        TypeChanged(cbType, EventArgs.Empty)
        ' A skill that is missing from the type's list gives -1, which means no selection.
        cbSkill.SelectedIndex = _SkillIds.IndexOf(skillId)
        ' Grade 3 selects index 2; a padded 0 gives -1, which means no grade.
        cbGrade.SelectedIndex = detail.SkillData.Values(5) - 1
        tbExp.Text = detail.Exp
        cbFullExp.Checked = False
        lblSoleID.Text = $"编号：{uuid}"
        AccModiButtonVisible = Not isNew
        Enabled = True
        ' Reset last, after every control above has been set.
        _IfChanged = False
        _IsLoading = False
    End Sub

    Private Sub TypeChanged(sender As Object, e As EventArgs)
        ' IDSkillCataInfoOBS maps a 1-based category to its skill ids; with no type chosen the
        ' list is empty.
        _SkillIds = If(cbType.SelectedIndex >= 0 AndAlso _Info.IDSkillCataInfoOBS.ContainsKey(cbType.SelectedIndex + 1), _Info.IDSkillCataInfoOBS(cbType.SelectedIndex + 1), New List(Of Integer))
        cbSkill.Items.Clear()
        ' A skill with no known name is listed by its id.
        cbSkill.Items.AddRange(_SkillIds.Select(Function(id) If(_Info.IDSkillNameInfo.ContainsKey(id), _Info.IDSkillNameInfo(id), CStr(id))).ToArray())
        ' A user's change of type empties the skill choice and counts as an edit.
        Edited(sender, e)
    End Sub

    Private Sub Edited(sender As Object, e As EventArgs)
        If Not _IsLoading Then _IfChanged = True
    End Sub

    Public Function GetEditSkillInfo() As SkillHelper.SkillDetail
        ' With no skill or grade chosen, the loaded Values(4) and Values(5) are kept.
        If cbSkill.SelectedIndex >= 0 Then _Detail.SkillData.Values(4) = _SkillIds(cbSkill.SelectedIndex)
        If cbGrade.SelectedIndex >= 0 Then _Detail.SkillData.Values(5) = cbGrade.SelectedIndex + 1
        ' Val reads the leading number, so "12abc" gives 12 and an empty box gives 0; a value
        ' beyond Integer range makes CInt throw.
        _Detail.Exp = CInt(Val(tbExp.Text))
        Return _Detail
    End Function

    ''' <summary>
    ''' Called by the owner once the edit has been stored, so IfChanged starts again from False.
    ''' </summary>
    Public Sub SetSaved()
        _IfChanged = False
    End Sub

    Public Sub ClearContents()
        _IsLoading = True
        ' Setting -1 may run TypeChanged, which then lists no skills; _IsLoading keeps it from
        ' counting as an edit.
        cbType.SelectedIndex = -1
        cbSkill.Items.Clear()
        cbGrade.SelectedIndex = -1
        tbExp.Text = String.Empty
        cbFullExp.Checked = False
        lblSoleID.Text = String.Empty
        ' GetEditSkillInfo reads _Detail, so only SetSkill makes the control usable again.
        _Detail = Nothing
        _IfChanged = False
        Enabled = False
        _IsLoading = False
    End Sub

    ''' <summary>
    ''' In the new-skill dialog, OK without a chosen skill closes it as Abort.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Only a new skill in a hosting form gets this check.
        If _IsNew AndAlso ParentForm IsNot Nothing Then
            AddHandler ParentForm.FormClosing, Sub(s, a)
                                                   ' Turning OK into Abort lets the caller tell that no
                                                   ' skill was chosen.
                                                   If ParentForm.DialogResult = DialogResult.OK AndAlso cbSkill.SelectedIndex < 0 Then ParentForm.DialogResult = DialogResult.Abort
                                               End Sub
        End If
    End Sub
End Class
