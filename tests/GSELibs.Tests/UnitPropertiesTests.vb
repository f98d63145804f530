''' <summary>
''' The control on the example's sample save: load, edit, 应用所有修改, and what reaches the JSON.
''' </summary>
<Collection("UI")>
Public Class UnitPropertiesTests
    ''' <summary>
    ''' Loads the player unit pl0001 from the sample save, checks what the tabs show, then edits the
    ''' surname and q.qx and follows both through Apply and a full write and reload of the save
    ''' folder.
    ''' </summary>
    <Fact>
    Public Sub PlayerLoadsAndAnAppliedEditIsWrittenToTheSave()
        ' Each test body runs inside UnitHost.Run and builds its own UnitHost there, so no test
        ' sees another's edits.
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         Assert.Equal("林", h.Ctl(Of TextBox)("tbFirstName").Text)
                         Assert.Equal("青云门", h.Ctl(Of TextBox)("tbSchool").Text)
                         ' The luck list holds display names, while q.qb stores ids.
                         Assert.Equal({"天生神力", "剑骨天成"}, h.Ctl(Of ListBox)("lbLucks").Items.Cast(Of Object).ToArray())
                         Assert.Equal("700013 - 剑心三重", h.Ctl(Of ComboBox)("cbAddLuck_0").Text)
                         ' The inventory group title carries the item count against capacity, here
                         ' 4 of 82.
                         Assert.Equal("背包(4/82): 双击数量即可修改", h.Ctl(Of GroupBox)("gbInventory").Text)
                         Assert.Equal(4, h.Ctl(Of ListBox)("lbSkills").Items.Count)
                         ' Relationship nodes are grouped by kind, and the first child of group 7
                         ' is shown as a unit's name.
                         Assert.Equal("苏瑶", h.Ctl(Of TreeView)("tvRelationship").Nodes(7).Nodes(0).Text)
                         h.Ctl(Of TextBox)("tbLastName").Text = "风"
                         h.Ctl(Of TextBox)("q_qx").Text = "99"
                         ' Apply returns the status text, and the window title shows the new name
                         ' right after it.
                         Assert.Equal("【林清】修改成功，如有【改名】将在写入存档时处理。", h.Apply())
                         Assert.Equal("林风", h.Window.Text)
                         ' h.Save is the in-memory data, so writing and reloading the folder
                         ' checks that the edits survive the round trip through the files.
                         SaveHost.WriteSave(h.Folder, h.Save)
                         Dim written = SaveHost.LoadSave(h.Folder)
                         Assert.Equal(99, CInt(written(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q.qx")))
                         ' tbLastName is written to q.q[1], and the cached name is tbFirstName
                         ' followed by tbLastName.
                         Assert.Equal("风", written(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q.q[1]").ToString)
                         Assert.Equal("林风", written(GameSaveOperator.FileNames.CacheData)("name").ToString)
                         ' The other steps write back what they loaded.
                         Assert.Equal(1005, CInt(written(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q.qb[1].q")))
                     End Sub)
    End Sub

    ''' <summary>
    ''' Replaces and adds lucks by bare id, by "id - name" text and by an id missing from the table,
    ''' then checks how q.qb is written.
    ''' </summary>
    <Fact>
    Public Sub LucksAreStoredByIdAndKeepTheirObjects()
        UnitHost.Run(Sub()
                         ' The extra field e=7 on the first luck shows whether untouched entries
                         ' keep their whole object.
                         Dim h As New UnitHost(edit:=Sub(s) s(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q.qb[0]")("e") = 7)
                         Dim lucks = h.Ctl(Of ListBox)("lbLucks"), cb = h.Ctl(Of ComboBox)("cbLucks")
                         lucks.SelectedIndex = 1
                         ' A bare id is accepted, and the list then shows that luck's name.
                         cb.Text = "1003"
                         h.Ctl(Of Button)("btnReplaceLuck").PerformClick()
                         cb.Text = "1004 - 福星高照"
                         h.Ctl(Of Button)("btnAddLuck").PerformClick()
                         ' 1999 has no name in the table, so it is added and shown as the integer
                         ' itself.
                         cb.Text = "1999"
                         h.Ctl(Of Button)("btnAddLuck").PerformClick()
                         Assert.Equal({"天生神力", "体弱多病", "福星高照", 1999}, lucks.Items.Cast(Of Object).ToArray())
                         h.Apply()
                         ' Replaced and added entries become plain {"q":id}; only entry 0, which
                         ' was not replaced, keeps e=7, and entry 1's old id 1005 is gone.
                         Assert.Equal("[{""q"":1001,""e"":7},{""q"":1003},{""q"":1004},{""q"":1999}]", h.UnitJson("pl0001").SelectToken("q.qb").ToString(Newtonsoft.Json.Formatting.None))
                         lucks.SelectedIndex = -1
                         ' With nothing selected, replace only shows a prompt, which Dialogs
                         ' returns as its text.
                         Assert.Equal({"请选择一个想要修改的先天气运"}, UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnReplaceLuck").PerformClick()))
                     End Sub)
    End Sub

    ''' <summary>
    ''' Checks that add-luck combos and the extended list are written both to playerLog.upGrade in
    ''' the world file and to q.qn in the unit.
    ''' </summary>
    <Fact>
    Public Sub AddLucksAreReplacedInUpGradeAndQn()
        UnitHost.Run(Sub()
                         ' Ids missing from the add-luck table are shown as they are.
                         Dim h As New UnitHost(edit:=Sub(s)
                                                         ' upGrade key 3 and qn[1] get the same unknown id,
                                                         ' so cbAddLuck_1 shows "id - id" whichever source it
                                                         ' reads.
                                                         s(GameSaveOperator.FileNames.DataWorld).SelectToken("playerLog.upGrade.3")("luck") = 700998
                                                         s(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q.qn[1]")("q") = 700998
                                                         ' qn[7] lies past the combo slots, so it shows up in
                                                         ' the extended list.
                                                         s(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q.qn[7]")("q") = 700999
                                                     End Sub)
                         Assert.Equal("700998 - 700998", h.Ctl(Of ComboBox)("cbAddLuck_1").Text)
                         ' Choosing an "id - name" item and typing a bare id both work; only the
                         ' leading number is written.
                         h.Ctl(Of ComboBox)("cbAddLuck_0").SelectedItem = "700011 - 剑心一重"
                         h.Ctl(Of ComboBox)("cbAddLuck_2").Text = "700021"
                         Dim ext = h.Ctl(Of ListBox)("lbExtendedAddLucks")
                         Assert.Equal({"700999 - 700999"}, ext.Items.Cast(Of Object).ToArray())
                         ext.SelectedIndex = 0
                         h.Ctl(Of Button)("btnRemoveSelExtendedAddLuck").PerformClick()
                         h.Ctl(Of ComboBox)("cbExtendedAddLuck").Text = "700041 - 天眷"
                         h.Ctl(Of Button)("btnAddExtendedAddLuck").PerformClick()
                         h.Apply()
                         Dim upGrade = h.Save(GameSaveOperator.FileNames.DataWorld).SelectToken("playerLog.upGrade")
                         Assert.Equal(700011, CInt(upGrade("2")("luck")))
                         Assert.Equal(700021, CInt(upGrade("4")("luck")))
                         ' Key 5 was not edited and holds 700001 after Apply.
                         Assert.Equal(700001, CInt(upGrade("5")("luck")))
                         Dim qn = h.UnitJson("pl0001").SelectToken("q.qn").Select(Function(t) CInt(t("q"))).ToArray()
                         ' Trace: slot 0 = 700011 from cbAddLuck_0, slot 1 keeps 700998, slot 2 =
                         ' 700021, slots 3 to 6 hold 700001, and at index 7 the removed 700999 is
                         ' replaced by the added 700041.
                         Assert.Equal({700011, 700998, 700021, 700001, 700001, 700001, 700001, 700041}, qn)
                         ' The reload shows what was written.
                         Assert.Equal("700011 - 剑心一重", h.Ctl(Of ComboBox)("cbAddLuck_0").Text)
                         ' After Apply the controls show the data as written, not just as typed.
                         Assert.Equal({"700041 - 天眷"}, ext.Items.Cast(Of Object).ToArray())
                     End Sub)
    End Sub

    ''' <summary>
    ''' Sets combo indexes and text boxes and checks the ids each one writes.
    ''' </summary>
    <Fact>
    Public Sub ChoicesAreMappedToTheirIds()
        UnitHost.Run(Sub()
                         ' 210 is not in the hobby table: its combo shows nothing and the id stays.
                         Dim h As New UnitHost(edit:=Sub(s) s(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.q")("qv") = New JArray(201, 210, 203))
                         ' Index-to-id examples asserted below: gender index 2 writes r=3, hobby
                         ' slot 1 index 5 writes 206, f index 6 writes 7, difficulty index 4
                         ' writes gameLevel 5.
                         h.Ctl(Of ComboBox)("cbGender").SelectedIndex = 2
                         h.Ctl(Of ComboBox)("q_qv_1").SelectedIndex = 5
                         h.Ctl(Of ComboBox)("q_f").SelectedIndex = 6
                         ' q_g index 3 writes 11 into both g and h.
                         h.Ctl(Of ComboBox)("q_g").SelectedIndex = 3
                         h.Ctl(Of ComboBox)("cbDifficulty").SelectedIndex = 4
                         h.Ctl(Of TextBox)("tbPlayerView").Text = "8"
                         h.Ctl(Of ComboBox)("cbBaseAppearanceGender").SelectedIndex = 1
                         h.Ctl(Of TextBox)("e_t").Text = "9"
                         h.Ctl(Of CheckBox)("cbTeleport").Checked = True
                         h.Ctl(Of TextBox)("root_t").Text = "140"
                         h.Apply()
                         Dim q = h.UnitJson("pl0001")("q")
                         Assert.Equal(3, CInt(q("r")))
                         ' 210 is not in the hobby table yet is written back unchanged, while slot
                         ' 1 is remapped to 206.
                         Assert.Equal({206, 210, 203}, q("qv").Select(Function(t) CInt(t)).ToArray())
                         Assert.Equal(7, CInt(q("f")))
                         Assert.Equal(11, CInt(q("g")))
                         Assert.Equal(11, CInt(q("h")))
                         ' e.q is asserted as 2 after base-appearance gender index 1 is chosen,
                         ' and e_t lands in e.t.
                         Assert.Equal(2, CInt(q("e")("q")))
                         Assert.Equal(9, CInt(q("e")("t")))
                         ' root_t goes to the unit's top-level t, not into q.
                         Assert.Equal(140, CInt(h.UnitJson("pl0001")("t")))
                         Assert.Equal(85, CInt(h.UnitJson("pl0001")("y")))
                         Dim world = h.Save(GameSaveOperator.FileNames.DataWorld)
                         ' Difficulty and player view are stored in the world file, not the unit.
                         Assert.Equal(5, CInt(world("gameLevel")))
                         Assert.Equal(8, CInt(world("playerView")))
                     End Sub)
    End Sub

    ''' <summary>
    ''' Drops the player to grade 12 and then grade 1, checking what the lower grade removes.
    ''' </summary>
    <Fact>
    Public Sub LoweringTheGradeDropsShenHunDaoHunAndLaterAddLucks()
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         ' Index 11 is grade 12.
                         h.Ctl(Of ComboBox)("cbLevels").SelectedIndex = 11
                         h.Apply()
                         Dim unit = CType(h.UnitJson("pl0001"), JObject)
                         Assert.Equal(12, CInt(unit("q")("d")))
                         ' s becomes the full experience for the new grade, from GetLevelFullExp.
                         Assert.Equal(GameSaveOperator.GetLevelFullExp(12), CInt(unit("q")("s")))
                         ' Keys b and n are removed from the unit object outright.
                         Assert.False(unit.ContainsKey("b"))
                         Assert.False(unit.ContainsKey("n"))
                         ' At grade 12 only upGrade keys 2 to 4 remain; later keys are dropped.
                         Assert.Equal({"2", "3", "4"}, CType(h.Save(GameSaveOperator.FileNames.DataWorld).SelectToken("playerLog.upGrade"), JObject).Properties.Select(Function(p) p.Name).ToArray())
                         ' With n gone, the DaoHun group is disabled.
                         Assert.False(h.Ctl(Of GroupBox)("gbDH").Enabled)
                         ' Down to grade 1, no upGrade key is left.
                         h.Ctl(Of ComboBox)("cbLevels").SelectedIndex = 0
                         h.Apply()
                         ' At grade 1 the upGrade object stays but has no keys.
                         Assert.Empty(CType(h.Save(GameSaveOperator.FileNames.DataWorld).SelectToken("playerLog.upGrade"), JObject).Properties)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Edits an existing DaoHun row and its n values, adds a DaoHun item through its dialog, and
    ''' checks the written JSON.
    ''' </summary>
    <Fact>
    Public Sub DaoHunGridAndItemAreWritten()
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         ' The tab holding a control is selected before the control is used.
                         h.Tab(4)
                         Dim row3 = h.Ctl(Of DHProperties)("DhProperties3").Controls.OfType(Of ComboBox).ToList()
                         Assert.Equal("风", row3(0).Text)
                         row3(2).SelectedIndex = 0
                         h.Ctl(Of TextBox)("n_r").Text = "99"
                         h.Tab(1)
                         ' Dialogs takes the click that opens the form and a handler that fills
                         ' the form's first DHProperties row and presses 确定.
                         UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnAddDH").PerformClick(),
                                          Sub(f)
                                              Dim cells = f.Controls.OfType(Of DHProperties).First().Controls.OfType(Of ComboBox).ToList()
                                              cells(0).SelectedIndex = 3
                                              cells(1).SelectedIndex = 7
                                              UnitHost.Press("确定")(f)
                                          End Sub)
                         ' The new item sits at inventory index 5, named from its chosen cells.
                         Assert.Equal("道魂【剑】【火,无】", h.Ctl(Of ListView)("lvInventoryItems").Items(5).Text)
                         h.Apply()
                         Dim n = h.UnitJson("pl0001")("n")
                         Assert.Equal(14, CInt(n("e")))
                         Assert.Equal(0, CInt(n("a")))
                         Assert.Equal(99, CInt(n("r")))
                         ' allProps[5] is the added item; its w array is checked, and e must be
                         ' written as a string.
                         Assert.Equal("[1,5082066,1,3,11,0,0]", h.UnitJson("pl0001").SelectToken("z.allProps[5].w").ToString(Newtonsoft.Json.Formatting.None))
                         Assert.Equal(JTokenType.String, h.UnitJson("pl0001").SelectToken("z.allProps[5].e").Type)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Opens a non-player unit and checks which player-only parts are disabled, that edits still
    ''' apply, and that relations open new windows.
    ''' </summary>
    <Fact>
    Public Sub OtherUnitsLoadWithoutPlayerOnlyParts()
        UnitHost.Run(Sub()
                         ' Passing a unit id loads that unit instead of pl0001.
                         Dim h As New UnitHost("un0003")
                         Assert.Equal("散修", h.Ctl(Of TextBox)("tbSchool").Text)
                         ' The storage group is disabled for a unit that is not the player.
                         Assert.False(h.Ctl(Of GroupBox)("gbStorage").Enabled)
                         Assert.Equal("100", h.Ctl(Of TreeView)("tvRelationship").Nodes(11).Nodes(0).Text)
                         h.Ctl(Of TextBox)("q_qx").Text = "70"
                         h.Apply()
                         Assert.Equal(70, CInt(h.UnitJson("un0003").SelectToken("q.qx")))
                         ' Editing this unit leaves the cached name as the player's.
                         Assert.Equal("林清", h.Save(GameSaveOperator.FileNames.CacheData)("name").ToString)
                         ' Double-clicking a relation opens that unit in a window of its own.
                         h.Tab(2)
                         Dim tree = h.Ctl(Of TreeView)("tvRelationship")
                         tree.SelectedNode = tree.Nodes(3).Nodes(0)
                         UnitHost.DoubleClick(tree)
                         ' The new window's title is the related unit's name.
                         Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "林清")
                     End Sub)
    End Sub
End Class
