''' <summary>
''' The buttons, menus and lists of the control, used on the example's sample save.
''' </summary>
<Collection("UI")>
Public Class UnitActionsTests
    <Fact>
    Public Sub ItemsAreAddedToBackpackAndStorageKeepingTheirFields()
        UnitHost.Run(Sub()
                         ' The edit sets an extra x field on the third backpack entry before the
                         ' unit opens, so the end of the test can show that changing that entry
                         ' keeps fields the list never displays.
                         Dim h As New UnitHost(edit:=Sub(s) s(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001.z.allProps[2]")("x") = 1)
                         ' Items live on tab 1, which must be shown before its lists accept clicks
                         ' and selections.
                         h.Tab(1)
                         ' A letter in a backpack row's inline amount box ends the edit with the digits typed.
                         Dim inventory = h.Ctl(Of ListView)("lvInventoryItems")
                         ' The double-click is aimed two pixels inside the amount cell of the
                         ' first row, which is where the inline box opens.
                         Dim cell = inventory.Items(0).SubItems(1).Bounds
                         UnitHost.DoubleClick(inventory, cell.X + 2, cell.Y + 2)
                         Dim inline = h.Ctl(Of TextBox)("tbEditInventoryAmount")
                         inline.Text = "12"
                         ' KeyPress returns Handled, so true means the box swallowed the letter
                         ' instead of inserting it.
                         Assert.True(UnitHost.KeyPress(inline, "x"c))
                         Assert.False(inline.Visible)
                         Assert.Equal("12", inventory.Items(0).SubItems(1).Text)
                         ' An emptied box keeps the amount.
                         UnitHost.DoubleClick(inventory, cell.X + 2, cell.Y + 2)
                         inline.Text = String.Empty
                         Assert.True(UnitHost.KeyPress(inline, "x"c))
                         Assert.Equal("12", inventory.Items(0).SubItems(1).Text)
                         Dim cata = h.Ctl(Of TabControl)("tcItemCata")
                         ' The first item of catalog 0 with amount 3 goes to the backpack, and the
                         ' second item of catalog 2 goes to storage with the amount still 3, which
                         ' is why storage ends with 3021011:3.
                         h.Ctl(Of ListBox)("lbItemCata_0").SelectedIndex = 0
                         h.Ctl(Of TextBox)("tbAddItemAmount").Text = "3"
                         h.Ctl(Of Button)("btnAddToInventory").PerformClick()
                         ' The catalog tab is switched before selecting in its list, because a
                         ' hidden tab's list ignores the selection.
                         cata.SelectedIndex = 2
                         h.Ctl(Of ListBox)("lbItemCata_2").SelectedIndex = 1
                         h.Ctl(Of Button)("btnAddToStorage").PerformClick()
                         ' The search box finds 灵草 in its catalog tab.
                         h.Ctl(Of ElriVelComboBox)("fcbSearchItem").Text = "灵草"
                         ' The search both switches the tab to 3 and selects row 0, so the next
                         ' add uses the found item.
                         Assert.Equal(3, cata.SelectedIndex)
                         Assert.Equal(0, h.Ctl(Of ListBox)("lbItemCata_3").SelectedIndex)
                         h.Ctl(Of TextBox)("tbAddItemAmount").Text = String.Empty
                         ' A letter is refused in the add box, with no inline amount edit behind it.
                         Assert.True(UnitHost.KeyPress(h.Ctl(Of TextBox)("tbAddItemAmount"), "x"c))
                         h.Ctl(Of Button)("btnAddToStorage").PerformClick()
                         ' The third backpack row now reads 8, and the third storage row holds the
                         ' item added from catalog 2.
                         Assert.Equal("8", h.Ctl(Of ListView)("lvInventoryItems").Items(2).SubItems(1).Text)
                         Assert.Equal("青锋剑", h.Ctl(Of ListView)("lvStorageItems").Items(2).Text)
                         cata.SelectedIndex = 5
                         ' With tab 5 shown and nothing selected in it, the add is refused with a
                         ' single notice.
                         Assert.Equal({"请选择一个想要加入的物品"}, UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnAddToInventory").PerformClick()))
                         ' The JSON checks follow Apply, which writes the edited lists back into
                         ' the save.
                         h.Apply()
                         Assert.Equal(12, CInt(h.UnitJson("pl0001").SelectToken("z.allProps[0].w[2]")))
                         ' The entry keeps q and the x set by the edit, with only the amount in
                         ' w(2) changed to 8.
                         Assert.Equal("{""q"":""it0003"",""w"":[1,1011011,8],""e"":"""",""x"":1}", h.UnitJson("pl0001").SelectToken("z.allProps[2]").ToString(Newtonsoft.Json.Formatting.None))
                         ' Storage is read from DataBuildTown, not from the unit, and holds
                         ' exactly these id:amount pairs, taken from w(1) and w(2) of each entry,
                         ' in this order.
                         Dim storage As JArray = DataOperator.getStorageItems(h.Save(GameSaveOperator.FileNames.DataBuildTown))
                         Assert.Equal({"5011011:21", "2011011:1", "3021011:3"}, storage.Select(Function(t) $"{t("w")(1)}:{t("w")(2)}").ToArray())
                     End Sub)
    End Sub

    <Fact>
    Public Sub StorageIsClearedAtOnceAfterTwoConfirmations()
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         h.Tab(1)
                         ' Clearing needs two Yes answers; the storage in DataBuildTown and the
                         ' list are then empty right away, without Apply.
                         Dim seen = UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnOneKeyClearStorage").PerformClick(), UnitHost.Press("Yes"), UnitHost.Press("Yes"))
                         Assert.Equal(2, seen.Count)
                         Assert.Empty(DataOperator.getStorageItems(h.Save(GameSaveOperator.FileNames.DataBuildTown)))
                         Assert.Equal(0, h.Ctl(Of ListView)("lvStorageItems").Items.Count)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AllArtistrySkillsAndPillFormulasAreWrittenAtOnce()
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         ' A single click with one notice writes all 79 artistry skills and as
                         ' many pill formulas as GetAllPillFormula returns into DataWorld, with no
                         ' Apply.
                         Dim seen = UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnAllExSkill").PerformClick())
                         Assert.StartsWith("一键激活全技艺满经验成功", seen.Single())
                         Dim world = h.Save(GameSaveOperator.FileNames.DataWorld)
                         Assert.Equal(79, world("allArtistrySkillID").Count)
                         Assert.Equal(GameSaveOperator.GetAllPillFormula().Count, world("pillFormulas").Count)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SkillsAreLearntEquippedEditedAndForgotten()
        UnitHost.Run(Sub()
                         ' The edit puts zzzzzz, an ID with no learnt skill, into field a before
                         ' opening, so the left slot starts stale.
                         Dim h As New UnitHost(edit:=Sub(s) s(GameSaveOperator.FileNames.DataUnit).SelectToken("allUnit.pl0001")("a") = "zzzzzz")
                         h.Tab(3)
                         Dim skills = h.Ctl(Of ListBox)("lbSkills")
                         ' An equipped id that is not learnt shows red and can be unequipped.
                         Dim stale = h.Ctl(Of ElriVelSplitButton)("flbLeft")
                         Assert.Equal(Drawing.Color.Red, stale.ForeColor)
                         Assert.Equal("解除装配【zzzzzz】", stale.ContextMenuStrip.Items(0).Text)
                         stale.ContextMenuStrip.Items(0).PerformClick()
                         ' Unequipping from the menu clears a in the JSON at once, before any
                         ' Apply.
                         Assert.Equal(String.Empty, h.UnitJson("pl0001")("a").ToString)
                         ' 学习新技能 without a chosen skill is cancelled.
                         Dim seen = UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnAddSkill").PerformClick(), UnitHost.Press("确定"))
                         ' seen(1) is the notice that follows the add dialog; the first entry is
                         ' that dialog itself, answered with 确定 and nothing chosen.
                         Assert.Equal("因未选择技能信息，技能生成已取消", seen(1))
                         UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnAddSkill").PerformClick(),
                                          Sub(dlg)
                                              Dim choices = dlg.Controls.OfType(Of SkillInfo).First().Controls.OfType(Of ComboBox).ToList()
                                              ' The three combos define the new skill; the third
                                              ' one's index 4 is stored as 5 in w(5), as the last
                                              ' check shows.
                                              choices(0).SelectedIndex = 3
                                              choices(1).SelectedIndex = 2
                                              choices(2).SelectedIndex = 4
                                              UnitHost.Press("确定")(dlg)
                                          End Sub)
                         ' The new skill is the fifth entry, at the end of the list.
                         Assert.Equal(5, skills.Items.Count)
                         Assert.EndsWith("心法 流云式", skills.Items(4).ToString)
                         ' A slot button opens its menu; equip it in 心法2; a second 【劲】 in 心法3 is refused.
                         h.Ctl(Of ElriVelSplitButton)("flbFunctions_1").PerformClick()
                         Assert.True(h.Ctl(Of ElriVelSplitButton)("flbFunctions_1").ContextMenuStrip.Visible)
                         h.Ctl(Of ElriVelSplitButton)("flbFunctions_1").ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text.Contains("流云式")).PerformClick()
                         Dim f = h.UnitJson("pl0001")("f")
                         ' f(1) now holds the new skill's key, which the end of the test uses to
                         ' find it in k.
                         Assert.NotEqual(String.Empty, f(1).ToString)
                         seen = UnitHost.Dialogs(Sub() h.Ctl(Of ElriVelSplitButton)("flbFunctions_2").ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text.Contains("金刚劲")).PerformClick())
                         Assert.Equal("已装配同类心法【劲】，请先解除装配", seen.Single())
                         ' f(2) stays empty after the refusal, so nothing was written before the
                         ' check.
                         Assert.Equal(String.Empty, h.UnitJson("pl0001")("f")(2).ToString)
                         ' Edit the first skill's grade and accept it.
                         skills.SelectedIndex = 0
                         UnitHost.DoubleClick(skills)
                         Dim editor = h.Ctl(Of SkillInfo)("siSkillInfo")
                         Assert.True(editor.Enabled)
                         ' Index 6 in the third combo becomes 7 in sk0001's w(5) after Apply, one
                         ' more than the index, as with the new skill.
                         editor.Controls.OfType(Of ComboBox).ElementAt(2).SelectedIndex = 6
                         seen = UnitHost.Dialogs(Sub() editor.Controls.OfType(Of Button).First(Function(b) b.Text = "确认修改").PerformClick())
                         Assert.StartsWith("技能【", seen.Single())
                         ' Forget the equipped 踏云步: its slot is emptied at once.
                         skills.SelectedIndex = 2
                         UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnRemoveSelSkill").PerformClick(), UnitHost.Press("Yes"))
                         ' The slot g of the forgotten skill is cleared in the JSON immediately,
                         ' while the removal of sk0003 from k is checked after Apply.
                         Assert.Equal(String.Empty, h.UnitJson("pl0001")("g").ToString)
                         h.Apply()
                         Dim k = CType(h.UnitJson("pl0001")("k"), JObject)
                         Assert.False(k.ContainsKey("sk0003"))
                         Assert.Equal(7, CInt(k("sk0001")("q")("w")(5)))
                         ' k is keyed by skill IDs such as sk0001, and the new skill is found
                         ' under the key held in f(1), with 831001 in its w(4).
                         Dim learnt = k(f(1).ToString)
                         Assert.Equal({831001, 5}, {CInt(learnt("q")("w")(4)), CInt(learnt("q")("w")(5))})
                     End Sub)
    End Sub

    <Fact>
    Public Sub RelationsAreReplacedAddedAndRemovedOnBothSides()
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         ' Tab 2 shows the relationship tree, where node 7 holds the spouse, node
                         ' 3 the siblings and node 12 the affinities.
                         h.Tab(2)
                         Dim tree = h.Ctl(Of TreeView)("tvRelationship")
                         ' 替换 the spouse, picked by name.
                         tree.SelectedNode = tree.Nodes(7).Nodes(0)
                         UnitHost.Dialogs(Sub() h.Ctl(Of Button)("btnReplaceUnit").PerformClick(), UnitHost.Pick("白石"))
                         ' Replacement updates both units before Apply: the old spouse un0002
                         ' loses its i and the new spouse gets pl0001.
                         Assert.Equal(String.Empty, h.UnitJson("un0002")("x")("i").ToString)
                         Assert.Equal("pl0001", h.UnitJson("un0004")("x")("i").ToString)
                         ' The node shows the picked unit's name, while the JSON holds its ID.
                         Assert.Equal("白石", tree.Nodes(7).Nodes(0).Text)
                         ' A second spouse is refused.
                         tree.SelectedNode = tree.Nodes(7)
                         Dim seen = UnitHost.Dialogs(Sub() h.RelationMenu("tsmiAddRelation").PerformClick(), UnitHost.Pick("un0003"))
                         ' seen(1) is the refusal, and the first window is the picker, already
                         ' answered with un0003.
                         Assert.Equal("禁止重婚", seen(1))
                         ' 添加 a sibling, picked by id.
                         tree.SelectedNode = tree.Nodes(3)
                         UnitHost.Dialogs(Sub() h.RelationMenu("tsmiAddRelation").PerformClick(), UnitHost.Pick("un0004"))
                         ' The sibling gets pl0001 in its own r, so adding also writes the reverse
                         ' link.
                         Assert.Contains("pl0001", h.UnitJson("un0004")("x")("r").Select(Function(t) t.ToString))
                         ' 移除 the old sibling.
                         tree.SelectedNode = tree.Nodes(3).Nodes(0)
                         UnitHost.Dialogs(Sub() h.RelationMenu("tsmiRemoveRelation").PerformClick(), UnitHost.Press("Yes"))
                         ' Removing un0003 also empties its r, the link back to the player.
                         Assert.Empty(h.UnitJson("un0003")("x")("r"))
                         ' The affinity of the first NPC.
                         tree.SelectedNode = tree.Nodes(12).Nodes(0)
                         ' Each text change is taken as typed, so 250 is stored before the bad
                         ' text arrives.
                         h.Ctl(Of TextBox)("tbRelationValue").Text = "250"
                         ' Text that is no number leaves the value as it was.
                         h.Ctl(Of TextBox)("tbRelationValue").Text = "250x"
                         h.Apply()
                         Dim x = h.UnitJson("pl0001")("x")
                         Assert.Equal("un0004", x("i").ToString)
                         ' After Apply, the player's spouse is un0004 and its sibling list holds
                         ' only un0004, with the old sibling gone.
                         Assert.Equal({"un0004"}, x("r").Select(Function(t) t.ToString).ToArray())
                         Assert.Equal(250, CInt(x("d")("un0004")))
                     End Sub)
    End Sub

    ''' <summary>
    ''' Replacing with 无 removes a relation on both sides, and removing a category's last node
    ''' leaves 替换 with nothing to act on.
    ''' </summary>
    <Fact>
    Public Sub RelationsReplacedWithNoneOrAKnownUnitAndAnEmptiedCategory()
        UnitHost.Run(Sub()
                         Dim h As New UnitHost()
                         h.Tab(2)
                         Dim tree = h.Ctl(Of TreeView)("tvRelationship")
                         Dim replace = h.Ctl(Of Button)("btnReplaceUnit")
                         ' A parent is set, then 替换 with 无 (preselected) takes it away on both sides.
                         tree.SelectedNode = tree.Nodes(0).Nodes(0)
                         UnitHost.Dialogs(Sub() replace.PerformClick(), UnitHost.Pick("un0004"))
                         ' Setting the player's parent puts pl0001 in un0004's w, the reverse
                         ' list.
                         Assert.Equal({"pl0001"}, h.UnitJson("un0004")("x")("w").Select(Function(t) t.ToString).ToArray())
                         ' Pressing 确定 with nothing picked uses the preselected 无, which removes
                         ' pl0001 from un0004's w again.
                         UnitHost.Dialogs(Sub() replace.PerformClick(), UnitHost.Press("确定"))
                         Assert.Empty(h.UnitJson("un0004")("x")("w"))
                         ' So does an adoptive parent, whose entry goes.
                         tree.SelectedNode = tree.Nodes(4)
                         UnitHost.Dialogs(Sub() h.RelationMenu("tsmiAddRelation").PerformClick(), UnitHost.Pick("un0004"))
                         tree.SelectedNode = tree.Nodes(4).Nodes(0)
                         UnitHost.Dialogs(Sub() replace.PerformClick(), UnitHost.Press("确定"))
                         ' The adoptive parent's link back to the player is kept in y.
                         Assert.Empty(h.UnitJson("un0004")("x")("y"))
                         ' The spouse is replaced with the brother, who already has an affinity entry.
                         tree.SelectedNode = tree.Nodes(7).Nodes(0)
                         ' un0003 is the brother and already has an affinity entry, and after the
                         ' replacement that entry still appears only once in the final key list.
                         UnitHost.Dialogs(Sub() replace.PerformClick(), UnitHost.Pick("un0003"))
                         Assert.Equal(String.Empty, h.UnitJson("un0002")("x")("i").ToString)
                         Assert.Equal("pl0001", h.UnitJson("un0003")("x")("i").ToString)
                         ' Once the last brother is removed, 替换 has nothing to act on.
                         tree.SelectedNode = tree.Nodes(3).Nodes(0)
                         UnitHost.Dialogs(Sub() h.RelationMenu("tsmiRemoveRelation").PerformClick(), UnitHost.Press("Yes"))
                         Assert.False(replace.Enabled)
                         ' The UUID box is cleared together with disabling 替换.
                         Assert.Equal(String.Empty, h.Ctl(Of TextBox)("tbRelationUUID").Text)
                         ' 替换 of an affinity entry renames that entry.
                         tree.SelectedNode = tree.Nodes(12).Nodes(1)
                         ' Replacing the second affinity node renames its key to un0002 in the
                         ' same position, which gives the order un0003, un0002.
                         UnitHost.Dialogs(Sub() replace.PerformClick(), UnitHost.Pick("un0002"))
                         h.Apply()
                         Dim x = h.UnitJson("pl0001")("x")
                         ' Parent slots stay as two empty strings, whereas the adoptive list t
                         ' loses its entry outright.
                         Assert.Equal({"", ""}, x("q").Select(Function(t) t.ToString).ToArray())
                         Assert.Empty(x("t"))
                         Assert.Equal("un0003", x("i").ToString)
                         Assert.Equal({"un0003", "un0002"}, CType(x("d"), JObject).Properties.Select(Function(p) p.Name).ToArray())
                     End Sub)
    End Sub
End Class
