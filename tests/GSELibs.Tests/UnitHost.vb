Imports System.Reflection
Imports System.Threading

''' <summary>
''' A unit of a copy of the example's sample save, opened the way the example opens it, and the
''' answers to the modal dialogs the control shows. Every window lives on a thread of its own.
''' </summary>
Friend Class UnitHost
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "gse_save_" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Save As List(Of JObject)
    Public ReadOnly Info As SysInfo
    Public ReadOnly Window As Form
    Public ReadOnly Unit As UnitProperties

    Private Shared ReadOnly Sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample")

    ''' <summary>
    ''' edit changes the sample's JSON before the unit is opened.
    ''' </summary>
    Public Sub New(Optional unitId As String = Nothing, Optional edit As Action(Of List(Of JObject)) = Nothing)
        GameSaveOperator.DirectoryCopy(Path.Combine(Sample, "save"), Folder, False)
        Save = SaveHost.LoadSave(Folder)
        If edit IsNot Nothing Then edit(Save)
        Info = SaveHost.LoadSysInfo(Path.Combine(Sample, "tables"), Save)
        Window = SaveHost.OpenUnit(Save, Info, If(unitId, Info._Player_Identity))
        Unit = Window.Controls.OfType(Of UnitProperties).First()
        Window.Show()
        Dim until As Date = Now.AddSeconds(20)
        While Ctl(Of TextBox)("tbFirstName").Text = String.Empty AndAlso Now < until
            Application.DoEvents()
        End While
    End Sub

    Public Function Ctl(Of T As Control)(name As String) As T
        Return CType(Unit.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Shows a tab of the control: only what is shown takes clicks and selections.
    ''' </summary>
    Public Sub Tab(index As Integer)
        Ctl(Of TabControl)("tcMain").SelectedIndex = index
        Application.DoEvents()
    End Sub

    Public Function RelationMenu(name As String) As ToolStripItem
        Dim menu = GetType(UnitProperties).GetProperty("cmsEditRelationShip", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Unit)
        Return CType(menu, ContextMenuStrip).Items(name)
    End Function

    Public Function UnitJson(id As String) As JToken
        Return Save(GameSaveOperator.FileNames.DataUnit)("allUnit")(id)
    End Function

    ''' <summary>
    ''' 应用所有修改, answering 是 and then the result's OK; gives the result's text.
    ''' </summary>
    Public Function Apply() As String
        Return Dialogs(Sub() Unit.btnApplyAllModify.PerformClick(), Press("Yes"), Press("OK"))(1)
    End Function

    ''' <summary>
    ''' Runs act; each modal window it opens goes to the next answer, and one with no answer left is
    ''' closed with its first button. Gives the text of every window met.
    ''' </summary>
    Public Shared Function Dialogs(act As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim seen As New List(Of String)
        Dim met As New HashSet(Of Form)
        Dim t As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not met.Contains(x))
                               If f Is Nothing Then Return
                               met.Add(f)
                               Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                               seen.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                               If pending.Count > 0 Then pending.Dequeue()(f) Else f.Controls.OfType(Of Button).First().PerformClick()
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
        End Try
        Return seen
    End Function

    Public Shared Function Press(text As String) As Action(Of Form)
        Return Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Function

    ''' <summary>
    ''' Answers the unit picker by typing a unit's id or name into its entry box.
    ''' </summary>
    Public Shared Function Pick(typed As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of ElriVelComboBox).First().Text = typed
                   Press("确定")(f)
               End Sub
    End Function

    Public Shared Sub DoubleClick(c As Control, Optional x As Integer = 1, Optional y As Integer = 1)
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 2, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Types one key into a box; gives whether the box refused it.
    ''' </summary>
    Public Shared Function KeyPress(c As Control, key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        Return e.Handled
    End Function

    ''' <summary>
    ''' Runs a test body on a thread of its own and closes what it opened.
    ''' </summary>
    Public Shared Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim th As New Thread(Sub()
                                 Try
                                     body()
                                 Catch ex As Exception
                                     failure = ex
                                 Finally
                                     For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                         f.Close()
                                     Next
                                 End Try
                             End Sub)
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        th.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub
End Class
