Partial Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UnitProperties))
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpProperties = New System.Windows.Forms.TabPage()
        Me.gbExtra = New System.Windows.Forms.GroupBox()
        Me.cbSH = New System.Windows.Forms.ComboBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.tbSchool = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.cbLevels = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.tbresurgeCount = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.cbDifficulty = New System.Windows.Forms.ComboBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cbGender = New System.Windows.Forms.ComboBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.tbPlayerView = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.gbTeleport = New System.Windows.Forms.GroupBox()
        Me.cbTeleport = New System.Windows.Forms.CheckBox()
        Me.tbCurrY = New System.Windows.Forms.TextBox()
        Me.tbCurrX = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.root_y = New System.Windows.Forms.TextBox()
        Me.root_t = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.tbDemonAlignment = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.tbRighteousAlignment = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.gbExtendedAddLucks = New System.Windows.Forms.GroupBox()
        Me.btnRemoveSelExtendedAddLuck = New System.Windows.Forms.Button()
        Me.btnAddExtendedAddLuck = New System.Windows.Forms.Button()
        Me.cbExtendedAddLuck = New System.Windows.Forms.ComboBox()
        Me.lbExtendedAddLucks = New System.Windows.Forms.ListBox()
        Me.cbEnableExtendedAddLucks = New System.Windows.Forms.CheckBox()
        Me.gbSetting = New System.Windows.Forms.GroupBox()
        Me.cbHobby3 = New System.Windows.Forms.ComboBox()
        Me.cbHobby2 = New System.Windows.Forms.ComboBox()
        Me.cbHobby1 = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cbOutTrail2 = New System.Windows.Forms.ComboBox()
        Me.cbOutTrail1 = New System.Windows.Forms.ComboBox()
        Me.cbInTrail = New System.Windows.Forms.ComboBox()
        Me.lblDisposition = New System.Windows.Forms.Label()
        Me.tbLastNameOld = New System.Windows.Forms.TextBox()
        Me.tbFirstNameOld = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbLastName = New System.Windows.Forms.TextBox()
        Me.tbFirstName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbBase = New System.Windows.Forms.GroupBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.tbDaoPoint = New System.Windows.Forms.TextBox()
        Me.tbReputation = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.tbCharm = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.tbTotalAge = New System.Windows.Forms.TextBox()
        Me.tbAge = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.tbMineralMaterial = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.tbHerbMaterial = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.tbTalismanCrafting = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.tbFengShui = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.tbForging = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.tbAlchemy = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.tbWoodRoot = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tbEarthRoot = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.tbWindRoot = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tbThunderRoot = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tbWaterRoot = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tbFireRoot = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.tbFingerTech = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tbPalmTech = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tbFistTech = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tbSwordTech = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tbSpearTech = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tbBladeTech = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tbCritDamageResistance = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tbCritDamage = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tbMoveSpeed = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.tbCritResistance = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tbCritChance = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tbRootResistance = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.tbTechniqueResistance = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tbFootPower = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.tbDefense = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tbAttack = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tbComprehension = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbLuck = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tbMindMax = New System.Windows.Forms.TextBox()
        Me.tbMind = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tbSpiritMax = New System.Windows.Forms.TextBox()
        Me.tbSpirit = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbStaminaMax = New System.Windows.Forms.TextBox()
        Me.tbStamina = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbEnergyMax = New System.Windows.Forms.TextBox()
        Me.tbEnergy = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbHealthMax = New System.Windows.Forms.TextBox()
        Me.tbHealth = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbMoodMax = New System.Windows.Forms.TextBox()
        Me.tbMood = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbTotalAgeMonths = New System.Windows.Forms.TextBox()
        Me.tbAgeMonths = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbAddLuck = New System.Windows.Forms.GroupBox()
        Me.AddLuckSelectorEight = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorSeven = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorSix = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorFive = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorFour = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorThree = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorTwo = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorOne = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AddLuckSelectorZero = New System.Windows.Forms.ComboBox()
        Me.LevelLabel = New System.Windows.Forms.Label()
        Me.gbLucks = New System.Windows.Forms.GroupBox()
        Me.btnReplaceLuck = New System.Windows.Forms.Button()
        Me.btnAddLuck = New System.Windows.Forms.Button()
        Me.cbLucks = New System.Windows.Forms.ComboBox()
        Me.btnRemoveSel = New System.Windows.Forms.Button()
        Me.lbLucks = New System.Windows.Forms.ListBox()
        Me.tpItems = New System.Windows.Forms.TabPage()
        Me.btnRemoveFromInventory = New System.Windows.Forms.Button()
        Me.btnRemoveFromStorage = New System.Windows.Forms.Button()
        Me.tbAddItemAmount = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.gbSkillBook = New System.Windows.Forms.GroupBox()
        Me.btnOneKeyClearStorage = New System.Windows.Forms.Button()
        Me.btnAddDH = New System.Windows.Forms.Button()
        Me.btnDumpInventory = New System.Windows.Forms.Button()
        Me.btnDumpStorage = New System.Windows.Forms.Button()
        Me.btnAddToInventory = New System.Windows.Forms.Button()
        Me.btnAddToStorage = New System.Windows.Forms.Button()
        Me.tcItemCata = New System.Windows.Forms.TabControl()
        Me.tpPill = New System.Windows.Forms.TabPage()
        Me.ItemCategoryList0 = New System.Windows.Forms.ListBox()
        Me.tpBook = New System.Windows.Forms.TabPage()
        Me.ItemCategoryList1 = New System.Windows.Forms.ListBox()
        Me.tpEquipment = New System.Windows.Forms.TabPage()
        Me.ItemCategoryList2 = New System.Windows.Forms.ListBox()
        Me.tpMaterial = New System.Windows.Forms.TabPage()
        Me.ItemCategoryList3 = New System.Windows.Forms.ListBox()
        Me.tpTrail = New System.Windows.Forms.TabPage()
        Me.ItemCategoryList4 = New System.Windows.Forms.ListBox()
        Me.tpOther = New System.Windows.Forms.TabPage()
        Me.ItemCategoryList5 = New System.Windows.Forms.ListBox()
        Me.gbInventory = New System.Windows.Forms.GroupBox()
        Me.tbEditInventoryAmount = New System.Windows.Forms.TextBox()
        Me.lvInventoryItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.gbStorage = New System.Windows.Forms.GroupBox()
        Me.tbEditStorageAmount = New System.Windows.Forms.TextBox()
        Me.lvStorageItems = New System.Windows.Forms.ListView()
        Me.chItemName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chItemCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpRelation = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.gbRelationTo = New System.Windows.Forms.GroupBox()
        Me.gbRelation = New System.Windows.Forms.GroupBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.tbRelationValue = New System.Windows.Forms.TextBox()
        Me.gbUnitInfo = New System.Windows.Forms.GroupBox()
        Me.btnReplaceUnit = New System.Windows.Forms.Button()
        Me.tbRelationName = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.tbRelationUUID = New System.Windows.Forms.TextBox()
        Me.tvRelationship = New System.Windows.Forms.TreeView()
        Me.tpSkills = New System.Windows.Forms.TabPage()
        Me.gbEquipSkill = New System.Windows.Forms.GroupBox()
        Me.btnRemoveSelSkill = New System.Windows.Forms.Button()
        Me.btnAddSkill = New System.Windows.Forms.Button()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lbSkills = New System.Windows.Forms.ListBox()
        Me.tpField = New System.Windows.Forms.TabPage()
        Me.gbDL = New System.Windows.Forms.GroupBox()
        Me._tbDhMax = New System.Windows.Forms.TextBox()
        Me._tbDhPoint = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.gbDH = New System.Windows.Forms.GroupBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.tpAppearance = New System.Windows.Forms.TabPage()
        Me.gbBattleAppearance = New System.Windows.Forms.GroupBox()
        Me.cbBattleAppearanceGender = New System.Windows.Forms.ComboBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.w_t = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.w_e = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.w_w = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.w_r = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.gbUnitAppearance = New System.Windows.Forms.GroupBox()
        Me.e_g = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.e_f = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.cbBaseAppearanceGender = New System.Windows.Forms.ComboBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.e_d = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.e_p = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.e_a = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.e_t = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.e_i = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.e_o = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.e_y = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.e_u = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.e_e = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.e_r = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.e_w = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.cmsEditRelationShip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddRelation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRemoveRelation = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnApplyAllModify = New System.Windows.Forms.Button()
        Me.btnAllExSkill = New System.Windows.Forms.Button()
        Me.flbFunctions_7 = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_6 = New GSE.Libs.ElriVelSplitButton()
        Me.flbSpace = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_5 = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_4 = New GSE.Libs.ElriVelSplitButton()
        Me.flbUltimate = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_3 = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_2 = New GSE.Libs.ElriVelSplitButton()
        Me.flbRight = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_1 = New GSE.Libs.ElriVelSplitButton()
        Me.flbFunctions_0 = New GSE.Libs.ElriVelSplitButton()
        Me.flbLeft = New GSE.Libs.ElriVelSplitButton()
        Me.siSkillInfo = New GSE.Libs.SkillInfo()
        Me.DhProperties3 = New GSE.Libs.DHProperties()
        Me.DhProperties2 = New GSE.Libs.DHProperties()
        Me.DhProperties1 = New GSE.Libs.DHProperties()
        Me.tcMain.SuspendLayout()
        Me.tpProperties.SuspendLayout()
        Me.gbExtra.SuspendLayout()
        Me.gbTeleport.SuspendLayout()
        Me.gbExtendedAddLucks.SuspendLayout()
        Me.gbSetting.SuspendLayout()
        Me.gbBase.SuspendLayout()
        Me.gbAddLuck.SuspendLayout()
        Me.gbLucks.SuspendLayout()
        Me.tpItems.SuspendLayout()
        Me.gbSkillBook.SuspendLayout()
        Me.tcItemCata.SuspendLayout()
        Me.tpPill.SuspendLayout()
        Me.tpBook.SuspendLayout()
        Me.tpEquipment.SuspendLayout()
        Me.tpMaterial.SuspendLayout()
        Me.tpTrail.SuspendLayout()
        Me.tpOther.SuspendLayout()
        Me.gbInventory.SuspendLayout()
        Me.gbStorage.SuspendLayout()
        Me.tpRelation.SuspendLayout()
        Me.gbRelationTo.SuspendLayout()
        Me.gbRelation.SuspendLayout()
        Me.gbUnitInfo.SuspendLayout()
        Me.tpSkills.SuspendLayout()
        Me.gbEquipSkill.SuspendLayout()
        Me.tpField.SuspendLayout()
        Me.gbDL.SuspendLayout()
        Me.gbDH.SuspendLayout()
        Me.tpAppearance.SuspendLayout()
        Me.gbBattleAppearance.SuspendLayout()
        Me.gbUnitAppearance.SuspendLayout()
        Me.cmsEditRelationShip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpProperties)
        Me.tcMain.Controls.Add(Me.tpItems)
        Me.tcMain.Controls.Add(Me.tpRelation)
        Me.tcMain.Controls.Add(Me.tpSkills)
        Me.tcMain.Controls.Add(Me.tpField)
        Me.tcMain.Controls.Add(Me.tpAppearance)
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Margin = New System.Windows.Forms.Padding(1)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(1, 1)
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(873, 486)
        Me.tcMain.TabIndex = 13
        '
        'tpProperties
        '
        Me.tpProperties.BackColor = System.Drawing.Color.Transparent
        Me.tpProperties.Controls.Add(Me.gbExtra)
        Me.tpProperties.Controls.Add(Me.gbExtendedAddLucks)
        Me.tpProperties.Controls.Add(Me.gbSetting)
        Me.tpProperties.Controls.Add(Me.gbBase)
        Me.tpProperties.Controls.Add(Me.gbAddLuck)
        Me.tpProperties.Controls.Add(Me.gbLucks)
        Me.tpProperties.Location = New System.Drawing.Point(4, 20)
        Me.tpProperties.Name = "tpProperties"
        Me.tpProperties.Padding = New System.Windows.Forms.Padding(3)
        Me.tpProperties.Size = New System.Drawing.Size(865, 462)
        Me.tpProperties.TabIndex = 0
        Me.tpProperties.Text = "属性"
        Me.tpProperties.UseVisualStyleBackColor = True
        '
        'gbExtra
        '
        Me.gbExtra.Controls.Add(Me.cbSH)
        Me.gbExtra.Controls.Add(Me.Label100)
        Me.gbExtra.Controls.Add(Me.tbSchool)
        Me.gbExtra.Controls.Add(Me.Label94)
        Me.gbExtra.Controls.Add(Me.cbLevels)
        Me.gbExtra.Controls.Add(Me.Label71)
        Me.gbExtra.Controls.Add(Me.tbresurgeCount)
        Me.gbExtra.Controls.Add(Me.Label70)
        Me.gbExtra.Controls.Add(Me.cbDifficulty)
        Me.gbExtra.Controls.Add(Me.Label69)
        Me.gbExtra.Controls.Add(Me.cbGender)
        Me.gbExtra.Controls.Add(Me.Label67)
        Me.gbExtra.Controls.Add(Me.tbPlayerView)
        Me.gbExtra.Controls.Add(Me.Label68)
        Me.gbExtra.Controls.Add(Me.gbTeleport)
        Me.gbExtra.Controls.Add(Me.tbDemonAlignment)
        Me.gbExtra.Controls.Add(Me.Label60)
        Me.gbExtra.Controls.Add(Me.tbRighteousAlignment)
        Me.gbExtra.Controls.Add(Me.Label61)
        Me.gbExtra.Location = New System.Drawing.Point(520, 304)
        Me.gbExtra.Name = "gbExtra"
        Me.gbExtra.Size = New System.Drawing.Size(337, 153)
        Me.gbExtra.TabIndex = 23
        Me.gbExtra.TabStop = False
        '
        'cbSH
        '
        Me.cbSH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSH.FormattingEnabled = True
        Me.cbSH.Location = New System.Drawing.Point(40, 99)
        Me.cbSH.Name = "cbSH"
        Me.cbSH.Size = New System.Drawing.Size(68, 20)
        Me.cbSH.TabIndex = 51
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(5, 103)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(35, 12)
        Me.Label100.TabIndex = 50
        Me.Label100.Text = "神魂:"
        '
        'tbSchool
        '
        Me.tbSchool.Location = New System.Drawing.Point(206, 41)
        Me.tbSchool.Name = "tbSchool"
        Me.tbSchool.ReadOnly = True
        Me.tbSchool.Size = New System.Drawing.Size(125, 21)
        Me.tbSchool.TabIndex = 49
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(171, 46)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(35, 12)
        Me.Label94.TabIndex = 48
        Me.Label94.Text = "宗门:"
        '
        'cbLevels
        '
        Me.cbLevels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLevels.FormattingEnabled = True
        Me.cbLevels.Location = New System.Drawing.Point(40, 71)
        Me.cbLevels.Name = "cbLevels"
        Me.cbLevels.Size = New System.Drawing.Size(144, 20)
        Me.cbLevels.TabIndex = 47
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(4, 74)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(35, 12)
        Me.Label71.TabIndex = 46
        Me.Label71.Text = "境界:"
        '
        'tbresurgeCount
        '
        Me.tbresurgeCount.Location = New System.Drawing.Point(295, 13)
        Me.tbresurgeCount.Name = "tbresurgeCount"
        Me.tbresurgeCount.Size = New System.Drawing.Size(36, 21)
        Me.tbresurgeCount.TabIndex = 45
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.Color.Red
        Me.Label70.Location = New System.Drawing.Point(237, 18)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(59, 12)
        Me.Label70.TabIndex = 44
        Me.Label70.Text = "复活次数:"
        '
        'cbDifficulty
        '
        Me.cbDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDifficulty.FormattingEnabled = True
        Me.cbDifficulty.Items.AddRange(New Object() {"普通", "困难", "极难", "地狱", "洪荒"})
        Me.cbDifficulty.Location = New System.Drawing.Point(186, 13)
        Me.cbDifficulty.Name = "cbDifficulty"
        Me.cbDifficulty.Size = New System.Drawing.Size(49, 20)
        Me.cbDifficulty.TabIndex = 43
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ForeColor = System.Drawing.Color.Red
        Me.Label69.Location = New System.Drawing.Point(150, 17)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(35, 12)
        Me.Label69.TabIndex = 42
        Me.Label69.Text = "难度:"
        '
        'cbGender
        '
        Me.cbGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGender.FormattingEnabled = True
        Me.cbGender.Items.AddRange(New Object() {"男", "女", "男女通吃"})
        Me.cbGender.Location = New System.Drawing.Point(111, 42)
        Me.cbGender.Name = "cbGender"
        Me.cbGender.Size = New System.Drawing.Size(49, 20)
        Me.cbGender.TabIndex = 41
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(73, 46)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(35, 12)
        Me.Label67.TabIndex = 40
        Me.Label67.Text = "性别:"
        '
        'tbPlayerView
        '
        Me.tbPlayerView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbPlayerView.Location = New System.Drawing.Point(40, 42)
        Me.tbPlayerView.Name = "tbPlayerView"
        Me.tbPlayerView.Size = New System.Drawing.Size(29, 21)
        Me.tbPlayerView.TabIndex = 38
        Me.tbPlayerView.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(4, 47)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(35, 12)
        Me.Label68.TabIndex = 37
        Me.Label68.Text = "视野:"
        '
        'gbTeleport
        '
        Me.gbTeleport.Controls.Add(Me.cbTeleport)
        Me.gbTeleport.Controls.Add(Me.tbCurrY)
        Me.gbTeleport.Controls.Add(Me.tbCurrX)
        Me.gbTeleport.Controls.Add(Me.Label62)
        Me.gbTeleport.Controls.Add(Me.root_y)
        Me.gbTeleport.Controls.Add(Me.root_t)
        Me.gbTeleport.Controls.Add(Me.Label56)
        Me.gbTeleport.Location = New System.Drawing.Point(190, 78)
        Me.gbTeleport.Name = "gbTeleport"
        Me.gbTeleport.Size = New System.Drawing.Size(144, 72)
        Me.gbTeleport.TabIndex = 36
        Me.gbTeleport.TabStop = False
        Me.gbTeleport.Text = "   传送"
        '
        'cbTeleport
        '
        Me.cbTeleport.AutoSize = True
        Me.cbTeleport.Location = New System.Drawing.Point(10, 0)
        Me.cbTeleport.Name = "cbTeleport"
        Me.cbTeleport.Size = New System.Drawing.Size(15, 14)
        Me.cbTeleport.TabIndex = 26
        Me.cbTeleport.UseVisualStyleBackColor = True
        '
        'tbCurrY
        '
        Me.tbCurrY.Location = New System.Drawing.Point(93, 17)
        Me.tbCurrY.Name = "tbCurrY"
        Me.tbCurrY.ReadOnly = True
        Me.tbCurrY.Size = New System.Drawing.Size(31, 21)
        Me.tbCurrY.TabIndex = 25
        Me.tbCurrY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbCurrX
        '
        Me.tbCurrX.Location = New System.Drawing.Point(57, 17)
        Me.tbCurrX.Name = "tbCurrX"
        Me.tbCurrX.ReadOnly = True
        Me.tbCurrX.Size = New System.Drawing.Size(31, 21)
        Me.tbCurrX.TabIndex = 24
        Me.tbCurrX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(3, 21)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 12)
        Me.Label62.TabIndex = 23
        Me.Label62.Text = "当前坐标"
        '
        'root_y
        '
        Me.root_y.Enabled = False
        Me.root_y.Location = New System.Drawing.Point(93, 46)
        Me.root_y.Name = "root_y"
        Me.root_y.Size = New System.Drawing.Size(31, 21)
        Me.root_y.TabIndex = 22
        Me.root_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'root_t
        '
        Me.root_t.Enabled = False
        Me.root_t.Location = New System.Drawing.Point(57, 46)
        Me.root_t.Name = "root_t"
        Me.root_t.Size = New System.Drawing.Size(31, 21)
        Me.root_t.TabIndex = 21
        Me.root_t.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(2, 50)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(53, 12)
        Me.Label56.TabIndex = 20
        Me.Label56.Text = "传送坐标"
        '
        'tbDemonAlignment
        '
        Me.tbDemonAlignment.Location = New System.Drawing.Point(95, 12)
        Me.tbDemonAlignment.Name = "q_p"
        Me.tbDemonAlignment.Size = New System.Drawing.Size(48, 21)
        Me.tbDemonAlignment.TabIndex = 35
        Me.tbDemonAlignment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(76, 16)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(17, 12)
        Me.Label60.TabIndex = 34
        Me.Label60.Text = "魔"
        '
        'tbRighteousAlignment
        '
        Me.tbRighteousAlignment.Location = New System.Drawing.Point(22, 12)
        Me.tbRighteousAlignment.Name = "q_o"
        Me.tbRighteousAlignment.Size = New System.Drawing.Size(47, 21)
        Me.tbRighteousAlignment.TabIndex = 33
        Me.tbRighteousAlignment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(5, 16)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(17, 12)
        Me.Label61.TabIndex = 32
        Me.Label61.Text = "正"
        '
        'gbExtendedAddLucks
        '
        Me.gbExtendedAddLucks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbExtendedAddLucks.Controls.Add(Me.btnRemoveSelExtendedAddLuck)
        Me.gbExtendedAddLucks.Controls.Add(Me.btnAddExtendedAddLuck)
        Me.gbExtendedAddLucks.Controls.Add(Me.cbExtendedAddLuck)
        Me.gbExtendedAddLucks.Controls.Add(Me.lbExtendedAddLucks)
        Me.gbExtendedAddLucks.Controls.Add(Me.cbEnableExtendedAddLucks)
        Me.gbExtendedAddLucks.Enabled = False
        Me.gbExtendedAddLucks.ForeColor = System.Drawing.Color.Red
        Me.gbExtendedAddLucks.Location = New System.Drawing.Point(520, 168)
        Me.gbExtendedAddLucks.Name = "gbExtendedAddLucks"
        Me.gbExtendedAddLucks.Size = New System.Drawing.Size(339, 137)
        Me.gbExtendedAddLucks.TabIndex = 17
        Me.gbExtendedAddLucks.TabStop = False
        Me.gbExtendedAddLucks.Text = "   额外逆天改命【上限解除】"
        '
        'btnRemoveSelExtendedAddLuck
        '
        Me.btnRemoveSelExtendedAddLuck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveSelExtendedAddLuck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveSelExtendedAddLuck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRemoveSelExtendedAddLuck.Location = New System.Drawing.Point(187, 21)
        Me.btnRemoveSelExtendedAddLuck.Name = "btnRemoveSelExtendedAddLuck"
        Me.btnRemoveSelExtendedAddLuck.Size = New System.Drawing.Size(144, 23)
        Me.btnRemoveSelExtendedAddLuck.TabIndex = 12
        Me.btnRemoveSelExtendedAddLuck.Text = "移除选中"
        Me.btnRemoveSelExtendedAddLuck.UseVisualStyleBackColor = True
        '
        'btnAddExtendedAddLuck
        '
        Me.btnAddExtendedAddLuck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddExtendedAddLuck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddExtendedAddLuck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddExtendedAddLuck.Location = New System.Drawing.Point(186, 105)
        Me.btnAddExtendedAddLuck.Name = "btnAddExtendedAddLuck"
        Me.btnAddExtendedAddLuck.Size = New System.Drawing.Size(144, 23)
        Me.btnAddExtendedAddLuck.TabIndex = 11
        Me.btnAddExtendedAddLuck.Text = "添加"
        Me.btnAddExtendedAddLuck.UseVisualStyleBackColor = True
        '
        'cbExtendedAddLuck
        '
        Me.cbExtendedAddLuck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExtendedAddLuck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbExtendedAddLuck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbExtendedAddLuck.FormattingEnabled = True
        Me.cbExtendedAddLuck.Location = New System.Drawing.Point(187, 76)
        Me.cbExtendedAddLuck.Name = "cbExtendedAddLuck"
        Me.cbExtendedAddLuck.Size = New System.Drawing.Size(144, 20)
        Me.cbExtendedAddLuck.TabIndex = 13
        '
        'lbExtendedAddLucks
        '
        Me.lbExtendedAddLucks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExtendedAddLucks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbExtendedAddLucks.FormattingEnabled = True
        Me.lbExtendedAddLucks.ItemHeight = 12
        Me.lbExtendedAddLucks.Location = New System.Drawing.Point(11, 20)
        Me.lbExtendedAddLucks.Name = "lbExtendedAddLucks"
        Me.lbExtendedAddLucks.Size = New System.Drawing.Size(166, 112)
        Me.lbExtendedAddLucks.TabIndex = 1
        '
        'cbEnableExtendedAddLucks
        '
        Me.cbEnableExtendedAddLucks.AutoSize = True
        Me.cbEnableExtendedAddLucks.Location = New System.Drawing.Point(10, 0)
        Me.cbEnableExtendedAddLucks.Name = "cbEnableExtendedAddLucks"
        Me.cbEnableExtendedAddLucks.Size = New System.Drawing.Size(15, 14)
        Me.cbEnableExtendedAddLucks.TabIndex = 0
        Me.cbEnableExtendedAddLucks.UseVisualStyleBackColor = True
        '
        'gbSetting
        '
        Me.gbSetting.Controls.Add(Me.cbHobby3)
        Me.gbSetting.Controls.Add(Me.cbHobby2)
        Me.gbSetting.Controls.Add(Me.cbHobby1)
        Me.gbSetting.Controls.Add(Me.Label57)
        Me.gbSetting.Controls.Add(Me.cbOutTrail2)
        Me.gbSetting.Controls.Add(Me.cbOutTrail1)
        Me.gbSetting.Controls.Add(Me.cbInTrail)
        Me.gbSetting.Controls.Add(Me.lblDisposition)
        Me.gbSetting.Controls.Add(Me.tbLastNameOld)
        Me.gbSetting.Controls.Add(Me.tbFirstNameOld)
        Me.gbSetting.Controls.Add(Me.Label2)
        Me.gbSetting.Controls.Add(Me.tbLastName)
        Me.gbSetting.Controls.Add(Me.tbFirstName)
        Me.gbSetting.Controls.Add(Me.Label1)
        Me.gbSetting.Location = New System.Drawing.Point(6, 3)
        Me.gbSetting.Name = "gbSetting"
        Me.gbSetting.Size = New System.Drawing.Size(201, 164)
        Me.gbSetting.TabIndex = 16
        Me.gbSetting.TabStop = False
        '
        'cbHobby3
        '
        Me.cbHobby3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHobby3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbHobby3.FormattingEnabled = True
        Me.cbHobby3.Location = New System.Drawing.Point(134, 133)
        Me.cbHobby3.Name = "q_qv_3"
        Me.cbHobby3.Size = New System.Drawing.Size(65, 20)
        Me.cbHobby3.TabIndex = 23
        '
        'cbHobby2
        '
        Me.cbHobby2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHobby2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbHobby2.FormattingEnabled = True
        Me.cbHobby2.Location = New System.Drawing.Point(68, 133)
        Me.cbHobby2.Name = "q_qv_2"
        Me.cbHobby2.Size = New System.Drawing.Size(65, 20)
        Me.cbHobby2.TabIndex = 22
        '
        'cbHobby1
        '
        Me.cbHobby1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHobby1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbHobby1.FormattingEnabled = True
        Me.cbHobby1.Location = New System.Drawing.Point(2, 133)
        Me.cbHobby1.Name = "q_qv_1"
        Me.cbHobby1.Size = New System.Drawing.Size(65, 20)
        Me.cbHobby1.TabIndex = 21
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 109)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(41, 12)
        Me.Label57.TabIndex = 20
        Me.Label57.Text = "爱  好"
        '
        'cbOutTrail2
        '
        Me.cbOutTrail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOutTrail2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOutTrail2.FormattingEnabled = True
        Me.cbOutTrail2.Location = New System.Drawing.Point(134, 81)
        Me.cbOutTrail2.Name = "q_h"
        Me.cbOutTrail2.Size = New System.Drawing.Size(65, 20)
        Me.cbOutTrail2.TabIndex = 19
        '
        'cbOutTrail1
        '
        Me.cbOutTrail1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOutTrail1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOutTrail1.FormattingEnabled = True
        Me.cbOutTrail1.Location = New System.Drawing.Point(68, 81)
        Me.cbOutTrail1.Name = "q_g"
        Me.cbOutTrail1.Size = New System.Drawing.Size(65, 20)
        Me.cbOutTrail1.TabIndex = 18
        '
        'cbInTrail
        '
        Me.cbInTrail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInTrail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbInTrail.FormattingEnabled = True
        Me.cbInTrail.Location = New System.Drawing.Point(2, 81)
        Me.cbInTrail.Name = "q_f"
        Me.cbInTrail.Size = New System.Drawing.Size(65, 20)
        Me.cbInTrail.TabIndex = 17
        '
        'lblDisposition
        '
        Me.lblDisposition.AutoSize = True
        Me.lblDisposition.Location = New System.Drawing.Point(6, 66)
        Me.lblDisposition.Name = "lblDisposition"
        Me.lblDisposition.Size = New System.Drawing.Size(41, 12)
        Me.lblDisposition.TabIndex = 16
        Me.lblDisposition.Text = "性  格"
        '
        'tbLastNameOld
        '
        Me.tbLastNameOld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbLastNameOld.Location = New System.Drawing.Point(122, 36)
        Me.tbLastNameOld.Name = "tbLastNameOld"
        Me.tbLastNameOld.ReadOnly = True
        Me.tbLastNameOld.Size = New System.Drawing.Size(67, 21)
        Me.tbLastNameOld.TabIndex = 15
        Me.tbLastNameOld.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbFirstNameOld
        '
        Me.tbFirstNameOld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbFirstNameOld.Location = New System.Drawing.Point(52, 36)
        Me.tbFirstNameOld.Name = "tbFirstNameOld"
        Me.tbFirstNameOld.ReadOnly = True
        Me.tbFirstNameOld.Size = New System.Drawing.Size(67, 21)
        Me.tbFirstNameOld.TabIndex = 14
        Me.tbFirstNameOld.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "修改前"
        '
        'tbLastName
        '
        Me.tbLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbLastName.Location = New System.Drawing.Point(122, 12)
        Me.tbLastName.MaxLength = 4
        Me.tbLastName.Name = "tbLastName"
        Me.tbLastName.Size = New System.Drawing.Size(67, 21)
        Me.tbLastName.TabIndex = 12
        Me.tbLastName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbFirstName
        '
        Me.tbFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbFirstName.Location = New System.Drawing.Point(52, 12)
        Me.tbFirstName.MaxLength = 4
        Me.tbFirstName.Name = "tbFirstName"
        Me.tbFirstName.Size = New System.Drawing.Size(67, 21)
        Me.tbFirstName.TabIndex = 11
        Me.tbFirstName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "角色名"
        '
        'gbBase
        '
        Me.gbBase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbBase.Controls.Add(Me.Label101)
        Me.gbBase.Controls.Add(Me.tbDaoPoint)
        Me.gbBase.Controls.Add(Me.tbReputation)
        Me.gbBase.Controls.Add(Me.Label58)
        Me.gbBase.Controls.Add(Me.tbCharm)
        Me.gbBase.Controls.Add(Me.Label59)
        Me.gbBase.Controls.Add(Me.tbTotalAge)
        Me.gbBase.Controls.Add(Me.tbAge)
        Me.gbBase.Controls.Add(Me.Label55)
        Me.gbBase.Controls.Add(Me.tbMineralMaterial)
        Me.gbBase.Controls.Add(Me.Label49)
        Me.gbBase.Controls.Add(Me.tbHerbMaterial)
        Me.gbBase.Controls.Add(Me.Label50)
        Me.gbBase.Controls.Add(Me.tbTalismanCrafting)
        Me.gbBase.Controls.Add(Me.Label51)
        Me.gbBase.Controls.Add(Me.tbFengShui)
        Me.gbBase.Controls.Add(Me.Label52)
        Me.gbBase.Controls.Add(Me.tbForging)
        Me.gbBase.Controls.Add(Me.Label53)
        Me.gbBase.Controls.Add(Me.tbAlchemy)
        Me.gbBase.Controls.Add(Me.Label54)
        Me.gbBase.Controls.Add(Me.tbWoodRoot)
        Me.gbBase.Controls.Add(Me.Label43)
        Me.gbBase.Controls.Add(Me.tbEarthRoot)
        Me.gbBase.Controls.Add(Me.Label44)
        Me.gbBase.Controls.Add(Me.tbWindRoot)
        Me.gbBase.Controls.Add(Me.Label45)
        Me.gbBase.Controls.Add(Me.tbThunderRoot)
        Me.gbBase.Controls.Add(Me.Label46)
        Me.gbBase.Controls.Add(Me.tbWaterRoot)
        Me.gbBase.Controls.Add(Me.Label47)
        Me.gbBase.Controls.Add(Me.tbFireRoot)
        Me.gbBase.Controls.Add(Me.Label48)
        Me.gbBase.Controls.Add(Me.tbFingerTech)
        Me.gbBase.Controls.Add(Me.Label41)
        Me.gbBase.Controls.Add(Me.tbPalmTech)
        Me.gbBase.Controls.Add(Me.Label42)
        Me.gbBase.Controls.Add(Me.tbFistTech)
        Me.gbBase.Controls.Add(Me.Label39)
        Me.gbBase.Controls.Add(Me.tbSwordTech)
        Me.gbBase.Controls.Add(Me.Label40)
        Me.gbBase.Controls.Add(Me.tbSpearTech)
        Me.gbBase.Controls.Add(Me.Label38)
        Me.gbBase.Controls.Add(Me.tbBladeTech)
        Me.gbBase.Controls.Add(Me.Label37)
        Me.gbBase.Controls.Add(Me.tbCritDamageResistance)
        Me.gbBase.Controls.Add(Me.Label35)
        Me.gbBase.Controls.Add(Me.tbCritDamage)
        Me.gbBase.Controls.Add(Me.Label36)
        Me.gbBase.Controls.Add(Me.tbMoveSpeed)
        Me.gbBase.Controls.Add(Me.Label33)
        Me.gbBase.Controls.Add(Me.tbCritResistance)
        Me.gbBase.Controls.Add(Me.Label34)
        Me.gbBase.Controls.Add(Me.tbCritChance)
        Me.gbBase.Controls.Add(Me.Label31)
        Me.gbBase.Controls.Add(Me.tbRootResistance)
        Me.gbBase.Controls.Add(Me.Label32)
        Me.gbBase.Controls.Add(Me.tbTechniqueResistance)
        Me.gbBase.Controls.Add(Me.Label29)
        Me.gbBase.Controls.Add(Me.tbFootPower)
        Me.gbBase.Controls.Add(Me.Label30)
        Me.gbBase.Controls.Add(Me.tbDefense)
        Me.gbBase.Controls.Add(Me.Label28)
        Me.gbBase.Controls.Add(Me.tbAttack)
        Me.gbBase.Controls.Add(Me.Label27)
        Me.gbBase.Controls.Add(Me.tbComprehension)
        Me.gbBase.Controls.Add(Me.Label26)
        Me.gbBase.Controls.Add(Me.tbLuck)
        Me.gbBase.Controls.Add(Me.Label25)
        Me.gbBase.Controls.Add(Me.tbMindMax)
        Me.gbBase.Controls.Add(Me.tbMind)
        Me.gbBase.Controls.Add(Me.Label23)
        Me.gbBase.Controls.Add(Me.Label24)
        Me.gbBase.Controls.Add(Me.tbSpiritMax)
        Me.gbBase.Controls.Add(Me.tbSpirit)
        Me.gbBase.Controls.Add(Me.Label21)
        Me.gbBase.Controls.Add(Me.Label22)
        Me.gbBase.Controls.Add(Me.tbStaminaMax)
        Me.gbBase.Controls.Add(Me.tbStamina)
        Me.gbBase.Controls.Add(Me.Label19)
        Me.gbBase.Controls.Add(Me.Label20)
        Me.gbBase.Controls.Add(Me.tbEnergyMax)
        Me.gbBase.Controls.Add(Me.tbEnergy)
        Me.gbBase.Controls.Add(Me.Label17)
        Me.gbBase.Controls.Add(Me.Label18)
        Me.gbBase.Controls.Add(Me.tbHealthMax)
        Me.gbBase.Controls.Add(Me.tbHealth)
        Me.gbBase.Controls.Add(Me.Label15)
        Me.gbBase.Controls.Add(Me.Label16)
        Me.gbBase.Controls.Add(Me.tbMoodMax)
        Me.gbBase.Controls.Add(Me.tbMood)
        Me.gbBase.Controls.Add(Me.Label13)
        Me.gbBase.Controls.Add(Me.Label14)
        Me.gbBase.Controls.Add(Me.tbTotalAgeMonths)
        Me.gbBase.Controls.Add(Me.tbAgeMonths)
        Me.gbBase.Controls.Add(Me.Label3)
        Me.gbBase.Controls.Add(Me.Label4)
        Me.gbBase.Location = New System.Drawing.Point(6, 168)
        Me.gbBase.Name = "gbBase"
        Me.gbBase.Size = New System.Drawing.Size(510, 289)
        Me.gbBase.TabIndex = 15
        Me.gbBase.TabStop = False
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.BackColor = System.Drawing.Color.LightSalmon
        Me.Label101.Location = New System.Drawing.Point(358, 180)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(29, 12)
        Me.Label101.TabIndex = 52
        Me.Label101.Text = "道点"
        '
        'tbDaoPoint
        '
        Me.tbDaoPoint.BackColor = System.Drawing.Color.Bisque
        Me.tbDaoPoint.Location = New System.Drawing.Point(393, 176)
        Me.tbDaoPoint.Name = "q_j"
        Me.tbDaoPoint.Size = New System.Drawing.Size(52, 21)
        Me.tbDaoPoint.TabIndex = 53
        Me.tbDaoPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbReputation
        '
        Me.tbReputation.Location = New System.Drawing.Point(125, 257)
        Me.tbReputation.Name = "q_a"
        Me.tbReputation.Size = New System.Drawing.Size(52, 21)
        Me.tbReputation.TabIndex = 94
        Me.tbReputation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(94, 261)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 12)
        Me.Label58.TabIndex = 93
        Me.Label58.Text = "声望"
        '
        'tbCharm
        '
        Me.tbCharm.Location = New System.Drawing.Point(125, 230)
        Me.tbCharm.Name = "q_i"
        Me.tbCharm.Size = New System.Drawing.Size(52, 21)
        Me.tbCharm.TabIndex = 92
        Me.tbCharm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(94, 234)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(29, 12)
        Me.Label59.TabIndex = 91
        Me.Label59.Text = "魅力"
        '
        'tbTotalAge
        '
        Me.tbTotalAge.ForeColor = System.Drawing.Color.Red
        Me.tbTotalAge.Location = New System.Drawing.Point(99, 39)
        Me.tbTotalAge.Name = "tbTotalAge"
        Me.tbTotalAge.ReadOnly = True
        Me.tbTotalAge.Size = New System.Drawing.Size(52, 21)
        Me.tbTotalAge.TabIndex = 89
        Me.tbTotalAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbAge
        '
        Me.tbAge.ForeColor = System.Drawing.Color.Red
        Me.tbAge.Location = New System.Drawing.Point(37, 39)
        Me.tbAge.Name = "tbAge"
        Me.tbAge.ReadOnly = True
        Me.tbAge.Size = New System.Drawing.Size(52, 21)
        Me.tbAge.TabIndex = 88
        Me.tbAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(89, 43)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(11, 12)
        Me.Label55.TabIndex = 90
        Me.Label55.Text = "/"
        '
        'tbMineralMaterial
        '
        Me.tbMineralMaterial.Location = New System.Drawing.Point(450, 257)
        Me.tbMineralMaterial.Name = "q_ww"
        Me.tbMineralMaterial.Size = New System.Drawing.Size(52, 21)
        Me.tbMineralMaterial.TabIndex = 87
        Me.tbMineralMaterial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(415, 260)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 12)
        Me.Label49.TabIndex = 86
        Me.Label49.Text = "矿材"
        '
        'tbHerbMaterial
        '
        Me.tbHerbMaterial.Location = New System.Drawing.Point(450, 230)
        Me.tbHerbMaterial.Name = "q_wq"
        Me.tbHerbMaterial.Size = New System.Drawing.Size(52, 21)
        Me.tbHerbMaterial.TabIndex = 85
        Me.tbHerbMaterial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(415, 233)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(29, 12)
        Me.Label50.TabIndex = 84
        Me.Label50.Text = "药材"
        '
        'tbTalismanCrafting
        '
        Me.tbTalismanCrafting.Location = New System.Drawing.Point(450, 203)
        Me.tbTalismanCrafting.Name = "q_qz"
        Me.tbTalismanCrafting.Size = New System.Drawing.Size(52, 21)
        Me.tbTalismanCrafting.TabIndex = 83
        Me.tbTalismanCrafting.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(415, 206)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(29, 12)
        Me.Label51.TabIndex = 82
        Me.Label51.Text = "画符"
        '
        'tbFengShui
        '
        Me.tbFengShui.Location = New System.Drawing.Point(335, 257)
        Me.tbFengShui.Name = "q_ql"
        Me.tbFengShui.Size = New System.Drawing.Size(52, 21)
        Me.tbFengShui.TabIndex = 81
        Me.tbFengShui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(300, 260)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(29, 12)
        Me.Label52.TabIndex = 80
        Me.Label52.Text = "风水"
        '
        'tbForging
        '
        Me.tbForging.Location = New System.Drawing.Point(335, 230)
        Me.tbForging.Name = "q_qk"
        Me.tbForging.Size = New System.Drawing.Size(52, 21)
        Me.tbForging.TabIndex = 79
        Me.tbForging.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(300, 233)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 12)
        Me.Label53.TabIndex = 78
        Me.Label53.Text = "炼器"
        '
        'tbAlchemy
        '
        Me.tbAlchemy.Location = New System.Drawing.Point(335, 203)
        Me.tbAlchemy.Name = "q_qj"
        Me.tbAlchemy.Size = New System.Drawing.Size(52, 21)
        Me.tbAlchemy.TabIndex = 77
        Me.tbAlchemy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(300, 206)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(29, 12)
        Me.Label54.TabIndex = 76
        Me.Label54.Text = "炼丹"
        '
        'tbWoodRoot
        '
        Me.tbWoodRoot.Location = New System.Drawing.Point(450, 149)
        Me.tbWoodRoot.Name = "q_qp"
        Me.tbWoodRoot.Size = New System.Drawing.Size(52, 21)
        Me.tbWoodRoot.TabIndex = 75
        Me.tbWoodRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(403, 151)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(41, 12)
        Me.Label43.TabIndex = 74
        Me.Label43.Text = "木灵根"
        '
        'tbEarthRoot
        '
        Me.tbEarthRoot.Location = New System.Drawing.Point(450, 122)
        Me.tbEarthRoot.Name = "q_qo"
        Me.tbEarthRoot.Size = New System.Drawing.Size(52, 21)
        Me.tbEarthRoot.TabIndex = 73
        Me.tbEarthRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(403, 124)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(41, 12)
        Me.Label44.TabIndex = 72
        Me.Label44.Text = "土灵根"
        '
        'tbWindRoot
        '
        Me.tbWindRoot.Location = New System.Drawing.Point(450, 95)
        Me.tbWindRoot.Name = "q_qi"
        Me.tbWindRoot.Size = New System.Drawing.Size(52, 21)
        Me.tbWindRoot.TabIndex = 71
        Me.tbWindRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(403, 97)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(41, 12)
        Me.Label45.TabIndex = 70
        Me.Label45.Text = "风灵根"
        '
        'tbThunderRoot
        '
        Me.tbThunderRoot.Location = New System.Drawing.Point(450, 68)
        Me.tbThunderRoot.Name = "q_qu"
        Me.tbThunderRoot.Size = New System.Drawing.Size(52, 21)
        Me.tbThunderRoot.TabIndex = 69
        Me.tbThunderRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(403, 70)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(41, 12)
        Me.Label46.TabIndex = 68
        Me.Label46.Text = "雷灵根"
        '
        'tbWaterRoot
        '
        Me.tbWaterRoot.Location = New System.Drawing.Point(450, 40)
        Me.tbWaterRoot.Name = "q_qy"
        Me.tbWaterRoot.Size = New System.Drawing.Size(52, 21)
        Me.tbWaterRoot.TabIndex = 67
        Me.tbWaterRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(403, 42)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 12)
        Me.Label47.TabIndex = 66
        Me.Label47.Text = "水灵根"
        '
        'tbFireRoot
        '
        Me.tbFireRoot.Location = New System.Drawing.Point(450, 13)
        Me.tbFireRoot.Name = "q_qt"
        Me.tbFireRoot.Size = New System.Drawing.Size(52, 21)
        Me.tbFireRoot.TabIndex = 65
        Me.tbFireRoot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(403, 16)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 12)
        Me.Label48.TabIndex = 64
        Me.Label48.Text = "火灵根"
        '
        'tbFingerTech
        '
        Me.tbFingerTech.Location = New System.Drawing.Point(335, 149)
        Me.tbFingerTech.Name = "q_qh"
        Me.tbFingerTech.Size = New System.Drawing.Size(52, 21)
        Me.tbFingerTech.TabIndex = 63
        Me.tbFingerTech.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(300, 152)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(29, 12)
        Me.Label41.TabIndex = 62
        Me.Label41.Text = "指法"
        '
        'tbPalmTech
        '
        Me.tbPalmTech.Location = New System.Drawing.Point(335, 122)
        Me.tbPalmTech.Name = "q_qg"
        Me.tbPalmTech.Size = New System.Drawing.Size(52, 21)
        Me.tbPalmTech.TabIndex = 61
        Me.tbPalmTech.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(300, 125)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(29, 12)
        Me.Label42.TabIndex = 60
        Me.Label42.Text = "掌法"
        '
        'tbFistTech
        '
        Me.tbFistTech.Location = New System.Drawing.Point(335, 95)
        Me.tbFistTech.Name = "q_qf"
        Me.tbFistTech.Size = New System.Drawing.Size(52, 21)
        Me.tbFistTech.TabIndex = 59
        Me.tbFistTech.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(300, 98)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(29, 12)
        Me.Label39.TabIndex = 58
        Me.Label39.Text = "拳法"
        '
        'tbSwordTech
        '
        Me.tbSwordTech.Location = New System.Drawing.Point(335, 68)
        Me.tbSwordTech.Name = "q_qa"
        Me.tbSwordTech.Size = New System.Drawing.Size(52, 21)
        Me.tbSwordTech.TabIndex = 57
        Me.tbSwordTech.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(300, 71)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 12)
        Me.Label40.TabIndex = 56
        Me.Label40.Text = "剑法"
        '
        'tbSpearTech
        '
        Me.tbSpearTech.Location = New System.Drawing.Point(335, 40)
        Me.tbSpearTech.Name = "q_qs"
        Me.tbSpearTech.Size = New System.Drawing.Size(52, 21)
        Me.tbSpearTech.TabIndex = 55
        Me.tbSpearTech.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(300, 43)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(29, 12)
        Me.Label38.TabIndex = 54
        Me.Label38.Text = "枪法"
        '
        'tbBladeTech
        '
        Me.tbBladeTech.Location = New System.Drawing.Point(335, 13)
        Me.tbBladeTech.Name = "q_qd"
        Me.tbBladeTech.Size = New System.Drawing.Size(52, 21)
        Me.tbBladeTech.TabIndex = 53
        Me.tbBladeTech.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(300, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 12)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "刀法"
        '
        'tbCritDamageResistance
        '
        Me.tbCritDamageResistance.Location = New System.Drawing.Point(238, 257)
        Me.tbCritDamageResistance.Name = "q_qq"
        Me.tbCritDamageResistance.Size = New System.Drawing.Size(52, 21)
        Me.tbCritDamageResistance.TabIndex = 51
        Me.tbCritDamageResistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(183, 261)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 50
        Me.Label35.Text = "抗暴倍数"
        '
        'tbCritDamage
        '
        Me.tbCritDamage.Location = New System.Drawing.Point(238, 230)
        Me.tbCritDamage.Name = "q_8"
        Me.tbCritDamage.Size = New System.Drawing.Size(52, 21)
        Me.tbCritDamage.TabIndex = 49
        Me.tbCritDamage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(183, 234)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 12)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "暴击倍数"
        '
        'tbMoveSpeed
        '
        Me.tbMoveSpeed.Location = New System.Drawing.Point(238, 203)
        Me.tbMoveSpeed.Name = "q_qw"
        Me.tbMoveSpeed.Size = New System.Drawing.Size(52, 21)
        Me.tbMoveSpeed.TabIndex = 47
        Me.tbMoveSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(183, 207)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 12)
        Me.Label33.TabIndex = 46
        Me.Label33.Text = "移速"
        '
        'tbCritResistance
        '
        Me.tbCritResistance.Location = New System.Drawing.Point(238, 176)
        Me.tbCritResistance.Name = "q_9"
        Me.tbCritResistance.Size = New System.Drawing.Size(52, 21)
        Me.tbCritResistance.TabIndex = 45
        Me.tbCritResistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(183, 180)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 44
        Me.Label34.Text = "护心"
        '
        'tbCritChance
        '
        Me.tbCritChance.Location = New System.Drawing.Point(238, 148)
        Me.tbCritChance.Name = "q_7"
        Me.tbCritChance.Size = New System.Drawing.Size(52, 21)
        Me.tbCritChance.TabIndex = 43
        Me.tbCritChance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(183, 152)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 42
        Me.Label31.Text = "会心"
        '
        'tbRootResistance
        '
        Me.tbRootResistance.Location = New System.Drawing.Point(238, 121)
        Me.tbRootResistance.Name = "q_qr"
        Me.tbRootResistance.Size = New System.Drawing.Size(52, 21)
        Me.tbRootResistance.TabIndex = 41
        Me.tbRootResistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(183, 125)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 40
        Me.Label32.Text = "灵根抗性"
        '
        'tbTechniqueResistance
        '
        Me.tbTechniqueResistance.Location = New System.Drawing.Point(238, 94)
        Me.tbTechniqueResistance.Name = "q_qe"
        Me.tbTechniqueResistance.Size = New System.Drawing.Size(52, 21)
        Me.tbTechniqueResistance.TabIndex = 39
        Me.tbTechniqueResistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(183, 98)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "功法抗性"
        '
        'tbFootPower
        '
        Me.tbFootPower.Location = New System.Drawing.Point(238, 67)
        Me.tbFootPower.Name = "q_3"
        Me.tbFootPower.Size = New System.Drawing.Size(52, 21)
        Me.tbFootPower.TabIndex = 37
        Me.tbFootPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(183, 71)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "脚力"
        '
        'tbDefense
        '
        Me.tbDefense.Location = New System.Drawing.Point(238, 40)
        Me.tbDefense.Name = "q_2"
        Me.tbDefense.Size = New System.Drawing.Size(52, 21)
        Me.tbDefense.TabIndex = 35
        Me.tbDefense.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(183, 44)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 12)
        Me.Label28.TabIndex = 34
        Me.Label28.Text = "防御"
        '
        'tbAttack
        '
        Me.tbAttack.Location = New System.Drawing.Point(238, 13)
        Me.tbAttack.Name = "q_1"
        Me.tbAttack.Size = New System.Drawing.Size(52, 21)
        Me.tbAttack.TabIndex = 33
        Me.tbAttack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(183, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 12)
        Me.Label27.TabIndex = 32
        Me.Label27.Text = "攻击"
        '
        'tbComprehension
        '
        Me.tbComprehension.Location = New System.Drawing.Point(37, 257)
        Me.tbComprehension.Name = "q_k"
        Me.tbComprehension.Size = New System.Drawing.Size(52, 21)
        Me.tbComprehension.TabIndex = 31
        Me.tbComprehension.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 261)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 12)
        Me.Label26.TabIndex = 30
        Me.Label26.Text = "悟性"
        '
        'tbLuck
        '
        Me.tbLuck.Location = New System.Drawing.Point(37, 230)
        Me.tbLuck.Name = "q_4"
        Me.tbLuck.Size = New System.Drawing.Size(52, 21)
        Me.tbLuck.TabIndex = 29
        Me.tbLuck.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 234)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 12)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "幸运"
        '
        'tbMindMax
        '
        Me.tbMindMax.Location = New System.Drawing.Point(99, 203)
        Me.tbMindMax.Name = "q_m"
        Me.tbMindMax.Size = New System.Drawing.Size(52, 21)
        Me.tbMindMax.TabIndex = 26
        Me.tbMindMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbMind
        '
        Me.tbMind.Location = New System.Drawing.Point(37, 203)
        Me.tbMind.Name = "q_n"
        Me.tbMind.Size = New System.Drawing.Size(52, 21)
        Me.tbMind.TabIndex = 25
        Me.tbMind.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 207)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "念力"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(89, 207)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(11, 12)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "/"
        '
        'tbSpiritMax
        '
        Me.tbSpiritMax.Location = New System.Drawing.Point(99, 176)
        Me.tbSpiritMax.Name = "q_b"
        Me.tbSpiritMax.Size = New System.Drawing.Size(52, 21)
        Me.tbSpiritMax.TabIndex = 22
        Me.tbSpiritMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbSpirit
        '
        Me.tbSpirit.Location = New System.Drawing.Point(37, 176)
        Me.tbSpirit.Name = "q_v"
        Me.tbSpirit.Size = New System.Drawing.Size(52, 21)
        Me.tbSpirit.TabIndex = 21
        Me.tbSpirit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 180)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 20
        Me.Label21.Text = "灵力"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(89, 180)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(11, 12)
        Me.Label22.TabIndex = 23
        Me.Label22.Text = "/"
        '
        'tbStaminaMax
        '
        Me.tbStaminaMax.Location = New System.Drawing.Point(99, 149)
        Me.tbStaminaMax.Name = "q_c"
        Me.tbStaminaMax.Size = New System.Drawing.Size(52, 21)
        Me.tbStaminaMax.TabIndex = 18
        Me.tbStaminaMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbStamina
        '
        Me.tbStamina.Location = New System.Drawing.Point(37, 149)
        Me.tbStamina.Name = "q_x"
        Me.tbStamina.Size = New System.Drawing.Size(52, 21)
        Me.tbStamina.TabIndex = 17
        Me.tbStamina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 153)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "体力"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(89, 153)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 12)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "/"
        '
        'tbEnergyMax
        '
        Me.tbEnergyMax.Location = New System.Drawing.Point(99, 122)
        Me.tbEnergyMax.Name = "q_6"
        Me.tbEnergyMax.Size = New System.Drawing.Size(52, 21)
        Me.tbEnergyMax.TabIndex = 14
        Me.tbEnergyMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbEnergy
        '
        Me.tbEnergy.Location = New System.Drawing.Point(37, 122)
        Me.tbEnergy.Name = "q_5"
        Me.tbEnergy.Size = New System.Drawing.Size(52, 21)
        Me.tbEnergy.TabIndex = 13
        Me.tbEnergy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 126)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "精力"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(89, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(11, 12)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "/"
        '
        'tbHealthMax
        '
        Me.tbHealthMax.Location = New System.Drawing.Point(99, 95)
        Me.tbHealthMax.Name = "q_z"
        Me.tbHealthMax.Size = New System.Drawing.Size(52, 21)
        Me.tbHealthMax.TabIndex = 10
        Me.tbHealthMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbHealth
        '
        Me.tbHealth.Location = New System.Drawing.Point(37, 95)
        Me.tbHealth.Name = "q_l"
        Me.tbHealth.Size = New System.Drawing.Size(52, 21)
        Me.tbHealth.TabIndex = 9
        Me.tbHealth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 99)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "健康"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(89, 99)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(11, 12)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "/"
        '
        'tbMoodMax
        '
        Me.tbMoodMax.Location = New System.Drawing.Point(99, 68)
        Me.tbMoodMax.Name = "q_qc"
        Me.tbMoodMax.Size = New System.Drawing.Size(52, 21)
        Me.tbMoodMax.TabIndex = 6
        Me.tbMoodMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbMood
        '
        Me.tbMood.Location = New System.Drawing.Point(37, 68)
        Me.tbMood.Name = "q_qx"
        Me.tbMood.Size = New System.Drawing.Size(52, 21)
        Me.tbMood.TabIndex = 5
        Me.tbMood.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "心情"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(89, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(11, 12)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "/"
        '
        'tbTotalAgeMonths
        '
        Me.tbTotalAgeMonths.Location = New System.Drawing.Point(99, 13)
        Me.tbTotalAgeMonths.Name = "q_u"
        Me.tbTotalAgeMonths.Size = New System.Drawing.Size(52, 21)
        Me.tbTotalAgeMonths.TabIndex = 2
        Me.tbTotalAgeMonths.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbAgeMonths
        '
        Me.tbAgeMonths.Location = New System.Drawing.Point(37, 13)
        Me.tbAgeMonths.Name = "q_y"
        Me.tbAgeMonths.Size = New System.Drawing.Size(52, 21)
        Me.tbAgeMonths.TabIndex = 1
        Me.tbAgeMonths.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "寿命"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(89, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "/"
        '
        'gbAddLuck
        '
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorEight)
        Me.gbAddLuck.Controls.Add(Me.Label9)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorSeven)
        Me.gbAddLuck.Controls.Add(Me.Label10)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorSix)
        Me.gbAddLuck.Controls.Add(Me.Label11)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorFive)
        Me.gbAddLuck.Controls.Add(Me.Label12)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorFour)
        Me.gbAddLuck.Controls.Add(Me.Label6)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorThree)
        Me.gbAddLuck.Controls.Add(Me.Label5)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorTwo)
        Me.gbAddLuck.Controls.Add(Me.Label7)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorOne)
        Me.gbAddLuck.Controls.Add(Me.Label8)
        Me.gbAddLuck.Controls.Add(Me.AddLuckSelectorZero)
        Me.gbAddLuck.Controls.Add(Me.LevelLabel)
        Me.gbAddLuck.Location = New System.Drawing.Point(466, 3)
        Me.gbAddLuck.Name = "gbAddLuck"
        Me.gbAddLuck.Size = New System.Drawing.Size(392, 164)
        Me.gbAddLuck.TabIndex = 14
        Me.gbAddLuck.TabStop = False
        Me.gbAddLuck.Text = "逆天改命"
        '
        'AddLuckSelectorEight
        '
        Me.AddLuckSelectorEight.Enabled = False
        Me.AddLuckSelectorEight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorEight.FormattingEnabled = True
        Me.AddLuckSelectorEight.Location = New System.Drawing.Point(233, 101)
        Me.AddLuckSelectorEight.Name = "cbAddLuck_8"
        Me.AddLuckSelectorEight.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorEight.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(199, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "登仙"
        '
        'AddLuckSelectorSeven
        '
        Me.AddLuckSelectorSeven.Enabled = False
        Me.AddLuckSelectorSeven.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorSeven.FormattingEnabled = True
        Me.AddLuckSelectorSeven.Location = New System.Drawing.Point(233, 75)
        Me.AddLuckSelectorSeven.Name = "cbAddLuck_7"
        Me.AddLuckSelectorSeven.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorSeven.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(199, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "羽化"
        '
        'AddLuckSelectorSix
        '
        Me.AddLuckSelectorSix.Enabled = False
        Me.AddLuckSelectorSix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorSix.FormattingEnabled = True
        Me.AddLuckSelectorSix.Location = New System.Drawing.Point(233, 49)
        Me.AddLuckSelectorSix.Name = "cbAddLuck_6"
        Me.AddLuckSelectorSix.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorSix.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(199, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "悟道"
        '
        'AddLuckSelectorFive
        '
        Me.AddLuckSelectorFive.Enabled = False
        Me.AddLuckSelectorFive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorFive.FormattingEnabled = True
        Me.AddLuckSelectorFive.Location = New System.Drawing.Point(233, 23)
        Me.AddLuckSelectorFive.Name = "cbAddLuck_5"
        Me.AddLuckSelectorFive.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorFive.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(199, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "化神"
        '
        'AddLuckSelectorFour
        '
        Me.AddLuckSelectorFour.Enabled = False
        Me.AddLuckSelectorFour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorFour.FormattingEnabled = True
        Me.AddLuckSelectorFour.Location = New System.Drawing.Point(41, 127)
        Me.AddLuckSelectorFour.Name = "cbAddLuck_4"
        Me.AddLuckSelectorFour.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorFour.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "元婴"
        '
        'AddLuckSelectorThree
        '
        Me.AddLuckSelectorThree.Enabled = False
        Me.AddLuckSelectorThree.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorThree.FormattingEnabled = True
        Me.AddLuckSelectorThree.Location = New System.Drawing.Point(41, 101)
        Me.AddLuckSelectorThree.Name = "cbAddLuck_3"
        Me.AddLuckSelectorThree.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorThree.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "具灵"
        '
        'AddLuckSelectorTwo
        '
        Me.AddLuckSelectorTwo.Enabled = False
        Me.AddLuckSelectorTwo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorTwo.FormattingEnabled = True
        Me.AddLuckSelectorTwo.Location = New System.Drawing.Point(41, 75)
        Me.AddLuckSelectorTwo.Name = "cbAddLuck_2"
        Me.AddLuckSelectorTwo.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorTwo.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "金丹"
        '
        'AddLuckSelectorOne
        '
        Me.AddLuckSelectorOne.Enabled = False
        Me.AddLuckSelectorOne.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorOne.FormattingEnabled = True
        Me.AddLuckSelectorOne.Location = New System.Drawing.Point(41, 49)
        Me.AddLuckSelectorOne.Name = "cbAddLuck_1"
        Me.AddLuckSelectorOne.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorOne.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "结晶"
        '
        'AddLuckSelectorZero
        '
        Me.AddLuckSelectorZero.Enabled = False
        Me.AddLuckSelectorZero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddLuckSelectorZero.FormattingEnabled = True
        Me.AddLuckSelectorZero.Location = New System.Drawing.Point(41, 23)
        Me.AddLuckSelectorZero.Name = "cbAddLuck_0"
        Me.AddLuckSelectorZero.Size = New System.Drawing.Size(150, 20)
        Me.AddLuckSelectorZero.TabIndex = 1
        '
        'LevelLabel
        '
        Me.LevelLabel.AutoSize = True
        Me.LevelLabel.Location = New System.Drawing.Point(7, 26)
        Me.LevelLabel.Name = "lblLV1"
        Me.LevelLabel.Size = New System.Drawing.Size(29, 12)
        Me.LevelLabel.TabIndex = 0
        Me.LevelLabel.Text = "筑基"
        '
        'gbLucks
        '
        Me.gbLucks.Controls.Add(Me.btnReplaceLuck)
        Me.gbLucks.Controls.Add(Me.btnAddLuck)
        Me.gbLucks.Controls.Add(Me.cbLucks)
        Me.gbLucks.Controls.Add(Me.btnRemoveSel)
        Me.gbLucks.Controls.Add(Me.lbLucks)
        Me.gbLucks.ForeColor = System.Drawing.Color.Red
        Me.gbLucks.Location = New System.Drawing.Point(212, 3)
        Me.gbLucks.Name = "gbLucks"
        Me.gbLucks.Size = New System.Drawing.Size(249, 164)
        Me.gbLucks.TabIndex = 13
        Me.gbLucks.TabStop = False
        Me.gbLucks.Text = "先天气运【上限解除】"
        '
        'btnReplaceLuck
        '
        Me.btnReplaceLuck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReplaceLuck.Location = New System.Drawing.Point(119, 104)
        Me.btnReplaceLuck.Name = "btnReplaceLuck"
        Me.btnReplaceLuck.Size = New System.Drawing.Size(122, 23)
        Me.btnReplaceLuck.TabIndex = 11
        Me.btnReplaceLuck.Text = "替换选中"
        Me.btnReplaceLuck.UseVisualStyleBackColor = True
        '
        'btnAddLuck
        '
        Me.btnAddLuck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddLuck.Location = New System.Drawing.Point(119, 133)
        Me.btnAddLuck.Name = "btnAddLuck"
        Me.btnAddLuck.Size = New System.Drawing.Size(122, 23)
        Me.btnAddLuck.TabIndex = 10
        Me.btnAddLuck.Text = "添加"
        Me.btnAddLuck.UseVisualStyleBackColor = True
        '
        'cbLucks
        '
        Me.cbLucks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbLucks.FormattingEnabled = True
        Me.cbLucks.Location = New System.Drawing.Point(119, 78)
        Me.cbLucks.Name = "cbLucks"
        Me.cbLucks.Size = New System.Drawing.Size(122, 20)
        Me.cbLucks.TabIndex = 9
        '
        'btnRemoveSel
        '
        Me.btnRemoveSel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveSel.Location = New System.Drawing.Point(119, 20)
        Me.btnRemoveSel.Name = "btnRemoveSel"
        Me.btnRemoveSel.Size = New System.Drawing.Size(122, 23)
        Me.btnRemoveSel.TabIndex = 8
        Me.btnRemoveSel.Text = "移除选中"
        Me.btnRemoveSel.UseVisualStyleBackColor = True
        '
        'lbLucks
        '
        Me.lbLucks.FormattingEnabled = True
        Me.lbLucks.ItemHeight = 12
        Me.lbLucks.Location = New System.Drawing.Point(6, 20)
        Me.lbLucks.Name = "lbLucks"
        Me.lbLucks.Size = New System.Drawing.Size(107, 136)
        Me.lbLucks.TabIndex = 1
        '
        'tpItems
        '
        Me.tpItems.Controls.Add(Me.btnRemoveFromInventory)
        Me.tpItems.Controls.Add(Me.btnRemoveFromStorage)
        Me.tpItems.Controls.Add(Me.tbAddItemAmount)
        Me.tpItems.Controls.Add(Me.Label64)
        Me.tpItems.Controls.Add(Me.gbSkillBook)
        Me.tpItems.Controls.Add(Me.btnAddToInventory)
        Me.tpItems.Controls.Add(Me.btnAddToStorage)
        Me.tpItems.Controls.Add(Me.tcItemCata)
        Me.tpItems.Controls.Add(Me.gbInventory)
        Me.tpItems.Controls.Add(Me.gbStorage)
        Me.tpItems.Location = New System.Drawing.Point(4, 20)
        Me.tpItems.Name = "tpItems"
        Me.tpItems.Size = New System.Drawing.Size(865, 462)
        Me.tpItems.TabIndex = 2
        Me.tpItems.Text = "物品"
        Me.tpItems.UseVisualStyleBackColor = True
        '
        'btnRemoveFromInventory
        '
        Me.btnRemoveFromInventory.Location = New System.Drawing.Point(527, 370)
        Me.btnRemoveFromInventory.Name = "btnRemoveFromInventory"
        Me.btnRemoveFromInventory.Size = New System.Drawing.Size(89, 29)
        Me.btnRemoveFromInventory.TabIndex = 9
        Me.btnRemoveFromInventory.Text = "背包移除选定"
        Me.btnRemoveFromInventory.UseVisualStyleBackColor = True
        '
        'btnRemoveFromStorage
        '
        Me.btnRemoveFromStorage.Location = New System.Drawing.Point(257, 370)
        Me.btnRemoveFromStorage.Name = "btnRemoveFromStorage"
        Me.btnRemoveFromStorage.Size = New System.Drawing.Size(92, 29)
        Me.btnRemoveFromStorage.TabIndex = 8
        Me.btnRemoveFromStorage.Text = "建木移除选定"
        Me.btnRemoveFromStorage.UseVisualStyleBackColor = True
        '
        'tbAddItemAmount
        '
        Me.tbAddItemAmount.Location = New System.Drawing.Point(426, 374)
        Me.tbAddItemAmount.Name = "tbAddItemAmount"
        Me.tbAddItemAmount.Size = New System.Drawing.Size(70, 21)
        Me.tbAddItemAmount.TabIndex = 7
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(367, 374)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(53, 24)
        Me.Label64.TabIndex = 2
        Me.Label64.Text = "物品数量" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(添加用)"
        '
        'gbSkillBook
        '
        Me.gbSkillBook.Controls.Add(Me.btnDumpInventory)
        Me.gbSkillBook.Controls.Add(Me.btnOneKeyClearStorage)
        Me.gbSkillBook.Controls.Add(Me.btnAddDH)
        Me.gbSkillBook.Controls.Add(Me.btnDumpStorage)
        Me.gbSkillBook.Location = New System.Drawing.Point(257, 408)
        Me.gbSkillBook.Name = "gbSkillBook"
        Me.gbSkillBook.Size = New System.Drawing.Size(366, 54)
        Me.gbSkillBook.TabIndex = 6
        Me.gbSkillBook.TabStop = False
        Me.gbSkillBook.Text = "其他"
        '
        'btnOneKeyClearStorage
        '
        Me.btnOneKeyClearStorage.Location = New System.Drawing.Point(6, 14)
        Me.btnOneKeyClearStorage.Name = "btnOneKeyClearStorage"
        Me.btnOneKeyClearStorage.Size = New System.Drawing.Size(126, 32)
        Me.btnOneKeyClearStorage.TabIndex = 3
        Me.btnOneKeyClearStorage.Text = "一键清空建木"
        Me.btnOneKeyClearStorage.UseVisualStyleBackColor = True
        '
        'btnAddDH
        '
        Me.btnAddDH.Location = New System.Drawing.Point(233, 14)
        Me.btnAddDH.Name = "btnAddDH"
        Me.btnAddDH.Size = New System.Drawing.Size(126, 32)
        Me.btnAddDH.TabIndex = 2
        Me.btnAddDH.Text = "添加道魂至背包"
        Me.btnAddDH.UseVisualStyleBackColor = True
        '
        'btnDumpInventory
        '
        Me.btnDumpInventory.Location = New System.Drawing.Point(113, 14)
        Me.btnDumpInventory.Name = "btnDumpInventory"
        Me.btnDumpInventory.Size = New System.Drawing.Size(126, 32)
        Me.btnDumpInventory.TabIndex = 1
        Me.btnDumpInventory.Text = "Dump Inventory"
        Me.btnDumpInventory.UseVisualStyleBackColor = True
        Me.btnDumpInventory.Visible = False
        '
        'btnDumpStorage
        '
        Me.btnDumpStorage.Location = New System.Drawing.Point(-122, 14)
        Me.btnDumpStorage.Name = "btnDumpStorage"
        Me.btnDumpStorage.Size = New System.Drawing.Size(126, 32)
        Me.btnDumpStorage.TabIndex = 0
        Me.btnDumpStorage.Text = "Dump Storage"
        Me.btnDumpStorage.UseVisualStyleBackColor = True
        Me.btnDumpStorage.Visible = False
        '
        'btnAddToInventory
        '
        Me.btnAddToInventory.Location = New System.Drawing.Point(527, 330)
        Me.btnAddToInventory.Name = "btnAddToInventory"
        Me.btnAddToInventory.Size = New System.Drawing.Size(89, 29)
        Me.btnAddToInventory.TabIndex = 5
        Me.btnAddToInventory.Text = "加入背包 >>"
        Me.btnAddToInventory.UseVisualStyleBackColor = True
        '
        'btnAddToStorage
        '
        Me.btnAddToStorage.Location = New System.Drawing.Point(257, 330)
        Me.btnAddToStorage.Name = "btnAddToStorage"
        Me.btnAddToStorage.Size = New System.Drawing.Size(92, 29)
        Me.btnAddToStorage.TabIndex = 3
        Me.btnAddToStorage.Text = "<< 加入建木"
        Me.btnAddToStorage.UseVisualStyleBackColor = True
        '
        'tcItemCata
        '
        Me.tcItemCata.Controls.Add(Me.tpPill)
        Me.tcItemCata.Controls.Add(Me.tpBook)
        Me.tcItemCata.Controls.Add(Me.tpEquipment)
        Me.tcItemCata.Controls.Add(Me.tpMaterial)
        Me.tcItemCata.Controls.Add(Me.tpTrail)
        Me.tcItemCata.Controls.Add(Me.tpOther)
        Me.tcItemCata.Location = New System.Drawing.Point(257, 5)
        Me.tcItemCata.Multiline = True
        Me.tcItemCata.Name = "tcItemCata"
        Me.tcItemCata.SelectedIndex = 0
        Me.tcItemCata.Size = New System.Drawing.Size(359, 318)
        Me.tcItemCata.TabIndex = 2
        '
        'tpPill
        '
        Me.tpPill.Controls.Add(Me.ItemCategoryList0)
        Me.tpPill.Location = New System.Drawing.Point(4, 22)
        Me.tpPill.Name = "tpPill"
        Me.tpPill.Size = New System.Drawing.Size(351, 292)
        Me.tpPill.TabIndex = 0
        Me.tpPill.Text = "丹药"
        Me.tpPill.UseVisualStyleBackColor = True
        '
        'ItemCategoryList0
        '
        Me.ItemCategoryList0.FormattingEnabled = True
        Me.ItemCategoryList0.ItemHeight = 12
        Me.ItemCategoryList0.Location = New System.Drawing.Point(0, 0)
        Me.ItemCategoryList0.Name = "lbItemCata_0"
        Me.ItemCategoryList0.Size = New System.Drawing.Size(351, 292)
        Me.ItemCategoryList0.TabIndex = 0
        '
        'tpBook
        '
        Me.tpBook.Controls.Add(Me.ItemCategoryList1)
        Me.tpBook.Location = New System.Drawing.Point(4, 22)
        Me.tpBook.Name = "tpBook"
        Me.tpBook.Size = New System.Drawing.Size(351, 292)
        Me.tpBook.TabIndex = 1
        Me.tpBook.Text = "书籍"
        Me.tpBook.UseVisualStyleBackColor = True
        '
        'ItemCategoryList1
        '
        Me.ItemCategoryList1.FormattingEnabled = True
        Me.ItemCategoryList1.ItemHeight = 12
        Me.ItemCategoryList1.Location = New System.Drawing.Point(0, 0)
        Me.ItemCategoryList1.Name = "lbItemCata_1"
        Me.ItemCategoryList1.Size = New System.Drawing.Size(351, 292)
        Me.ItemCategoryList1.TabIndex = 1
        '
        'tpEquipment
        '
        Me.tpEquipment.Controls.Add(Me.ItemCategoryList2)
        Me.tpEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tpEquipment.Name = "tpEquipment"
        Me.tpEquipment.Size = New System.Drawing.Size(351, 292)
        Me.tpEquipment.TabIndex = 2
        Me.tpEquipment.Text = "装备"
        Me.tpEquipment.UseVisualStyleBackColor = True
        '
        'ItemCategoryList2
        '
        Me.ItemCategoryList2.FormattingEnabled = True
        Me.ItemCategoryList2.ItemHeight = 12
        Me.ItemCategoryList2.Location = New System.Drawing.Point(0, 0)
        Me.ItemCategoryList2.Name = "lbItemCata_2"
        Me.ItemCategoryList2.Size = New System.Drawing.Size(351, 292)
        Me.ItemCategoryList2.TabIndex = 1
        '
        'tpMaterial
        '
        Me.tpMaterial.Controls.Add(Me.ItemCategoryList3)
        Me.tpMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tpMaterial.Name = "tpMaterial"
        Me.tpMaterial.Size = New System.Drawing.Size(351, 292)
        Me.tpMaterial.TabIndex = 3
        Me.tpMaterial.Text = "材料"
        Me.tpMaterial.UseVisualStyleBackColor = True
        '
        'ItemCategoryList3
        '
        Me.ItemCategoryList3.FormattingEnabled = True
        Me.ItemCategoryList3.ItemHeight = 12
        Me.ItemCategoryList3.Location = New System.Drawing.Point(0, 0)
        Me.ItemCategoryList3.Name = "lbItemCata_3"
        Me.ItemCategoryList3.Size = New System.Drawing.Size(351, 292)
        Me.ItemCategoryList3.TabIndex = 1
        '
        'tpTrail
        '
        Me.tpTrail.Controls.Add(Me.ItemCategoryList4)
        Me.tpTrail.Location = New System.Drawing.Point(4, 22)
        Me.tpTrail.Name = "tpTrail"
        Me.tpTrail.Size = New System.Drawing.Size(351, 292)
        Me.tpTrail.TabIndex = 4
        Me.tpTrail.Text = "兴趣"
        Me.tpTrail.UseVisualStyleBackColor = True
        '
        'ItemCategoryList4
        '
        Me.ItemCategoryList4.FormattingEnabled = True
        Me.ItemCategoryList4.ItemHeight = 12
        Me.ItemCategoryList4.Location = New System.Drawing.Point(0, 0)
        Me.ItemCategoryList4.Name = "lbItemCata_4"
        Me.ItemCategoryList4.Size = New System.Drawing.Size(351, 292)
        Me.ItemCategoryList4.TabIndex = 1
        '
        'tpOther
        '
        Me.tpOther.Controls.Add(Me.ItemCategoryList5)
        Me.tpOther.Location = New System.Drawing.Point(4, 22)
        Me.tpOther.Name = "tpOther"
        Me.tpOther.Size = New System.Drawing.Size(351, 292)
        Me.tpOther.TabIndex = 5
        Me.tpOther.Text = "其他"
        Me.tpOther.UseVisualStyleBackColor = True
        '
        'ItemCategoryList5
        '
        Me.ItemCategoryList5.FormattingEnabled = True
        Me.ItemCategoryList5.ItemHeight = 12
        Me.ItemCategoryList5.Location = New System.Drawing.Point(0, 0)
        Me.ItemCategoryList5.Name = "lbItemCata_5"
        Me.ItemCategoryList5.Size = New System.Drawing.Size(351, 292)
        Me.ItemCategoryList5.TabIndex = 1
        '
        'gbInventory
        '
        Me.gbInventory.Controls.Add(Me.tbEditInventoryAmount)
        Me.gbInventory.Controls.Add(Me.lvInventoryItems)
        Me.gbInventory.Location = New System.Drawing.Point(622, 5)
        Me.gbInventory.Name = "gbInventory"
        Me.gbInventory.Size = New System.Drawing.Size(240, 454)
        Me.gbInventory.TabIndex = 1
        Me.gbInventory.TabStop = False
        Me.gbInventory.Text = "背包: 双击数量即可修改"
        '
        'tbEditInventoryAmount
        '
        Me.tbEditInventoryAmount.Location = New System.Drawing.Point(115, 47)
        Me.tbEditInventoryAmount.Name = "tbEditInventoryAmount"
        Me.tbEditInventoryAmount.Size = New System.Drawing.Size(100, 21)
        Me.tbEditInventoryAmount.TabIndex = 2
        Me.tbEditInventoryAmount.Visible = False
        '
        'lvInventoryItems
        '
        Me.lvInventoryItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvInventoryItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvInventoryItems.FullRowSelect = True
        Me.lvInventoryItems.GridLines = True
        Me.lvInventoryItems.HideSelection = False
        Me.lvInventoryItems.Location = New System.Drawing.Point(7, 17)
        Me.lvInventoryItems.Name = "lvInventoryItems"
        Me.lvInventoryItems.OwnerDraw = True
        Me.lvInventoryItems.Size = New System.Drawing.Size(228, 429)
        Me.lvInventoryItems.TabIndex = 1
        Me.lvInventoryItems.UseCompatibleStateImageBehavior = False
        Me.lvInventoryItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "物品"
        Me.ColumnHeader1.Width = 135
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "数量"
        Me.ColumnHeader2.Width = 73
        '
        'gbStorage
        '
        Me.gbStorage.Controls.Add(Me.tbEditStorageAmount)
        Me.gbStorage.Controls.Add(Me.lvStorageItems)
        Me.gbStorage.Location = New System.Drawing.Point(3, 3)
        Me.gbStorage.Name = "gbStorage"
        Me.gbStorage.Size = New System.Drawing.Size(248, 456)
        Me.gbStorage.TabIndex = 0
        Me.gbStorage.TabStop = False
        Me.gbStorage.Text = "建木: 双击数量即可修改"
        '
        'tbEditStorageAmount
        '
        Me.tbEditStorageAmount.Location = New System.Drawing.Point(121, 49)
        Me.tbEditStorageAmount.Name = "tbEditStorageAmount"
        Me.tbEditStorageAmount.Size = New System.Drawing.Size(100, 21)
        Me.tbEditStorageAmount.TabIndex = 1
        Me.tbEditStorageAmount.Visible = False
        '
        'lvStorageItems
        '
        Me.lvStorageItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvStorageItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chItemName, Me.chItemCount})
        Me.lvStorageItems.FullRowSelect = True
        Me.lvStorageItems.GridLines = True
        Me.lvStorageItems.HideSelection = False
        Me.lvStorageItems.Location = New System.Drawing.Point(7, 17)
        Me.lvStorageItems.Name = "lvStorageItems"
        Me.lvStorageItems.OwnerDraw = True
        Me.lvStorageItems.Size = New System.Drawing.Size(236, 430)
        Me.lvStorageItems.TabIndex = 0
        Me.lvStorageItems.UseCompatibleStateImageBehavior = False
        Me.lvStorageItems.View = System.Windows.Forms.View.Details
        '
        'chItemName
        '
        Me.chItemName.Text = "物品"
        Me.chItemName.Width = 140
        '
        'chItemCount
        '
        Me.chItemCount.Text = "数量"
        Me.chItemCount.Width = 73
        '
        'tpRelation
        '
        Me.tpRelation.Controls.Add(Me.Button2)
        Me.tpRelation.Controls.Add(Me.Label91)
        Me.tpRelation.Controls.Add(Me.Label90)
        Me.tpRelation.Controls.Add(Me.gbRelationTo)
        Me.tpRelation.Controls.Add(Me.tvRelationship)
        Me.tpRelation.Location = New System.Drawing.Point(4, 20)
        Me.tpRelation.Name = "tpRelation"
        Me.tpRelation.Size = New System.Drawing.Size(865, 462)
        Me.tpRelation.TabIndex = 3
        Me.tpRelation.Text = "关系"
        Me.tpRelation.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(305, 179)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Dump"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.ForeColor = System.Drawing.Color.Red
        Me.Label91.Location = New System.Drawing.Point(393, 166)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(113, 12)
        Me.Label91.TabIndex = 3
        Me.Label91.Text = "父母关系修改用替换"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.ForeColor = System.Drawing.Color.Red
        Me.Label90.Location = New System.Drawing.Point(296, 279)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(365, 180)
        Me.Label90.TabIndex = 2
        Me.Label90.Text = resources.GetString("Label90.Text")
        '
        'gbRelationTo
        '
        Me.gbRelationTo.Controls.Add(Me.gbRelation)
        Me.gbRelationTo.Controls.Add(Me.gbUnitInfo)
        Me.gbRelationTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbRelationTo.Location = New System.Drawing.Point(298, 3)
        Me.gbRelationTo.Name = "gbRelationTo"
        Me.gbRelationTo.Size = New System.Drawing.Size(208, 160)
        Me.gbRelationTo.TabIndex = 1
        Me.gbRelationTo.TabStop = False
        '
        'gbRelation
        '
        Me.gbRelation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbRelation.Controls.Add(Me.Label89)
        Me.gbRelation.Controls.Add(Me.tbRelationValue)
        Me.gbRelation.Location = New System.Drawing.Point(7, 98)
        Me.gbRelation.Name = "gbRelation"
        Me.gbRelation.Size = New System.Drawing.Size(195, 54)
        Me.gbRelation.TabIndex = 2
        Me.gbRelation.TabStop = False
        Me.gbRelation.Text = "好感度"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(6, 23)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(71, 12)
        Me.Label89.TabIndex = 1
        Me.Label89.Text = "好感度数值:"
        '
        'tbRelationValue
        '
        Me.tbRelationValue.Location = New System.Drawing.Point(101, 20)
        Me.tbRelationValue.Name = "tbRelationValue"
        Me.tbRelationValue.Size = New System.Drawing.Size(81, 21)
        Me.tbRelationValue.TabIndex = 0
        '
        'gbUnitInfo
        '
        Me.gbUnitInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbUnitInfo.Controls.Add(Me.btnReplaceUnit)
        Me.gbUnitInfo.Controls.Add(Me.tbRelationName)
        Me.gbUnitInfo.Controls.Add(Me.Label88)
        Me.gbUnitInfo.Controls.Add(Me.Label87)
        Me.gbUnitInfo.Controls.Add(Me.tbRelationUUID)
        Me.gbUnitInfo.Location = New System.Drawing.Point(7, 11)
        Me.gbUnitInfo.Name = "gbUnitInfo"
        Me.gbUnitInfo.Size = New System.Drawing.Size(195, 81)
        Me.gbUnitInfo.TabIndex = 1
        Me.gbUnitInfo.TabStop = False
        Me.gbUnitInfo.Text = "目标对应信息"
        '
        'btnReplaceUnit
        '
        Me.btnReplaceUnit.Enabled = False
        Me.btnReplaceUnit.Location = New System.Drawing.Point(128, 19)
        Me.btnReplaceUnit.Name = "btnReplaceUnit"
        Me.btnReplaceUnit.Size = New System.Drawing.Size(54, 49)
        Me.btnReplaceUnit.TabIndex = 5
        Me.btnReplaceUnit.Text = "替换"
        Me.btnReplaceUnit.UseVisualStyleBackColor = True
        '
        'tbRelationName
        '
        Me.tbRelationName.Location = New System.Drawing.Point(41, 47)
        Me.tbRelationName.Name = "tbRelationName"
        Me.tbRelationName.ReadOnly = True
        Me.tbRelationName.Size = New System.Drawing.Size(81, 21)
        Me.tbRelationName.TabIndex = 4
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(6, 50)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(29, 12)
        Me.Label88.TabIndex = 3
        Me.Label88.Text = "姓名"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(6, 23)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(29, 12)
        Me.Label87.TabIndex = 2
        Me.Label87.Text = "UUID"
        '
        'tbRelationUUID
        '
        Me.tbRelationUUID.Location = New System.Drawing.Point(41, 19)
        Me.tbRelationUUID.Name = "tbRelationUUID"
        Me.tbRelationUUID.ReadOnly = True
        Me.tbRelationUUID.Size = New System.Drawing.Size(81, 21)
        Me.tbRelationUUID.TabIndex = 1
        '
        'tvRelationship
        '
        Me.tvRelationship.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvRelationship.HideSelection = False
        Me.tvRelationship.Location = New System.Drawing.Point(3, 3)
        Me.tvRelationship.Name = "tvRelationship"
        Me.tvRelationship.PathSeparator = "."
        Me.tvRelationship.Size = New System.Drawing.Size(289, 456)
        Me.tvRelationship.TabIndex = 0
        '
        'tpSkills
        '
        Me.tpSkills.Controls.Add(Me.gbEquipSkill)
        Me.tpSkills.Controls.Add(Me.btnRemoveSelSkill)
        Me.tpSkills.Controls.Add(Me.btnAddSkill)
        Me.tpSkills.Controls.Add(Me.Label93)
        Me.tpSkills.Controls.Add(Me.Button1)
        Me.tpSkills.Controls.Add(Me.siSkillInfo)
        Me.tpSkills.Controls.Add(Me.lbSkills)
        Me.tpSkills.Location = New System.Drawing.Point(4, 20)
        Me.tpSkills.Name = "tpSkills"
        Me.tpSkills.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSkills.Size = New System.Drawing.Size(865, 462)
        Me.tpSkills.TabIndex = 1
        Me.tpSkills.Text = "功法"
        Me.tpSkills.UseVisualStyleBackColor = True
        '
        'gbEquipSkill
        '
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_7)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_6)
        Me.gbEquipSkill.Controls.Add(Me.flbSpace)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_5)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_4)
        Me.gbEquipSkill.Controls.Add(Me.flbUltimate)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_3)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_2)
        Me.gbEquipSkill.Controls.Add(Me.flbRight)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_1)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_0)
        Me.gbEquipSkill.Controls.Add(Me.flbLeft)
        Me.gbEquipSkill.ForeColor = System.Drawing.Color.OrangeRed
        Me.gbEquipSkill.Location = New System.Drawing.Point(502, 10)
        Me.gbEquipSkill.Name = "gbEquipSkill"
        Me.gbEquipSkill.Size = New System.Drawing.Size(357, 198)
        Me.gbEquipSkill.TabIndex = 6
        Me.gbEquipSkill.TabStop = False
        Me.gbEquipSkill.Text = "装配技能：如显示为红色，表示技能不存在，一定要解除装配。"
        '
        'btnRemoveSelSkill
        '
        Me.btnRemoveSelSkill.Font = New System.Drawing.Font("微软雅黑", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRemoveSelSkill.ForeColor = System.Drawing.Color.DarkViolet
        Me.btnRemoveSelSkill.Location = New System.Drawing.Point(313, 70)
        Me.btnRemoveSelSkill.Name = "btnRemoveSelSkill"
        Me.btnRemoveSelSkill.Size = New System.Drawing.Size(183, 56)
        Me.btnRemoveSelSkill.TabIndex = 5
        Me.btnRemoveSelSkill.Text = "遗忘选定技能"
        Me.btnRemoveSelSkill.UseVisualStyleBackColor = True
        '
        'btnAddSkill
        '
        Me.btnAddSkill.Font = New System.Drawing.Font("微软雅黑", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAddSkill.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnAddSkill.Location = New System.Drawing.Point(313, 10)
        Me.btnAddSkill.Name = "btnAddSkill"
        Me.btnAddSkill.Size = New System.Drawing.Size(183, 54)
        Me.btnAddSkill.TabIndex = 4
        Me.btnAddSkill.Text = "学习新技能"
        Me.btnAddSkill.UseVisualStyleBackColor = True
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label93.Location = New System.Drawing.Point(398, 219)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(353, 24)
        Me.Label93.TabIndex = 3
        Me.Label93.Text = "注：参悟影响词条颜色。勾选激活全词条能让技能直接修炼完成。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　勾选完美参悟所有已" &
    "选词条参悟600。参悟不填默认100。"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(313, 219)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Dump"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lbSkills
        '
        Me.lbSkills.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbSkills.FormattingEnabled = True
        Me.lbSkills.ItemHeight = 23
        Me.lbSkills.Location = New System.Drawing.Point(3, 10)
        Me.lbSkills.Name = "lbSkills"
        Me.lbSkills.Size = New System.Drawing.Size(304, 441)
        Me.lbSkills.TabIndex = 0
        '
        'tpField
        '
        Me.tpField.Controls.Add(Me.gbDL)
        Me.tpField.Controls.Add(Me.gbDH)
        Me.tpField.Location = New System.Drawing.Point(4, 20)
        Me.tpField.Name = "tpField"
        Me.tpField.Size = New System.Drawing.Size(865, 462)
        Me.tpField.TabIndex = 5
        Me.tpField.Text = "领域"
        Me.tpField.UseVisualStyleBackColor = True
        '
        'gbDL
        '
        Me.gbDL.Controls.Add(Me._tbDhMax)
        Me.gbDL.Controls.Add(Me._tbDhPoint)
        Me.gbDL.Controls.Add(Me.Label96)
        Me.gbDL.Controls.Add(Me.Label95)
        Me.gbDL.Enabled = False
        Me.gbDL.Location = New System.Drawing.Point(9, 3)
        Me.gbDL.Name = "gbDL"
        Me.gbDL.Size = New System.Drawing.Size(167, 57)
        Me.gbDL.TabIndex = 1
        Me.gbDL.TabStop = False
        Me.gbDL.Text = "道力"
        '
        '_tbDhMax
        '
        Me._tbDhMax.Location = New System.Drawing.Point(103, 24)
        Me._tbDhMax.Name = "n_t"
        Me._tbDhMax.Size = New System.Drawing.Size(52, 21)
        Me._tbDhMax.TabIndex = 13
        Me._tbDhMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_tbDhPoint
        '
        Me._tbDhPoint.Location = New System.Drawing.Point(41, 24)
        Me._tbDhPoint.Name = "n_r"
        Me._tbDhPoint.Size = New System.Drawing.Size(52, 21)
        Me._tbDhPoint.TabIndex = 12
        Me._tbDhPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(93, 28)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(11, 12)
        Me.Label96.TabIndex = 14
        Me.Label96.Text = "/"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(6, 27)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(29, 12)
        Me.Label95.TabIndex = 0
        Me.Label95.Text = "道力"
        '
        'gbDH
        '
        Me.gbDH.Controls.Add(Me.Label99)
        Me.gbDH.Controls.Add(Me.Label98)
        Me.gbDH.Controls.Add(Me.Label97)
        Me.gbDH.Controls.Add(Me.DhProperties3)
        Me.gbDH.Controls.Add(Me.DhProperties2)
        Me.gbDH.Controls.Add(Me.DhProperties1)
        Me.gbDH.Enabled = False
        Me.gbDH.Location = New System.Drawing.Point(9, 66)
        Me.gbDH.Name = "gbDH"
        Me.gbDH.Size = New System.Drawing.Size(343, 159)
        Me.gbDH.TabIndex = 0
        Me.gbDH.TabStop = False
        Me.gbDH.Text = "道魂配置"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(7, 125)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(35, 12)
        Me.Label99.TabIndex = 5
        Me.Label99.Text = "道魂3"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(7, 75)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(35, 12)
        Me.Label98.TabIndex = 4
        Me.Label98.Text = "道魂2"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(7, 26)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(35, 12)
        Me.Label97.TabIndex = 3
        Me.Label97.Text = "道魂1"
        '
        'tpAppearance
        '
        Me.tpAppearance.BackColor = System.Drawing.Color.Transparent
        Me.tpAppearance.Controls.Add(Me.gbBattleAppearance)
        Me.tpAppearance.Controls.Add(Me.gbUnitAppearance)
        Me.tpAppearance.Location = New System.Drawing.Point(4, 20)
        Me.tpAppearance.Name = "tpAppearance"
        Me.tpAppearance.Size = New System.Drawing.Size(865, 462)
        Me.tpAppearance.TabIndex = 4
        Me.tpAppearance.Text = "形象"
        Me.tpAppearance.UseVisualStyleBackColor = True
        '
        'gbBattleAppearance
        '
        Me.gbBattleAppearance.Controls.Add(Me.cbBattleAppearanceGender)
        Me.gbBattleAppearance.Controls.Add(Me.Label86)
        Me.gbBattleAppearance.Controls.Add(Me.w_t)
        Me.gbBattleAppearance.Controls.Add(Me.Label84)
        Me.gbBattleAppearance.Controls.Add(Me.w_e)
        Me.gbBattleAppearance.Controls.Add(Me.Label83)
        Me.gbBattleAppearance.Controls.Add(Me.w_w)
        Me.gbBattleAppearance.Controls.Add(Me.Label82)
        Me.gbBattleAppearance.Controls.Add(Me.w_r)
        Me.gbBattleAppearance.Controls.Add(Me.Label81)
        Me.gbBattleAppearance.Location = New System.Drawing.Point(530, 3)
        Me.gbBattleAppearance.Name = "gbBattleAppearance"
        Me.gbBattleAppearance.Size = New System.Drawing.Size(332, 458)
        Me.gbBattleAppearance.TabIndex = 1
        Me.gbBattleAppearance.TabStop = False
        Me.gbBattleAppearance.Text = "战斗形象"
        '
        'cbBattleAppearanceGender
        '
        Me.cbBattleAppearanceGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBattleAppearanceGender.FormattingEnabled = True
        Me.cbBattleAppearanceGender.Items.AddRange(New Object() {"男", "女"})
        Me.cbBattleAppearanceGender.Location = New System.Drawing.Point(14, 39)
        Me.cbBattleAppearanceGender.Name = "cbBattleAppearanceGender"
        Me.cbBattleAppearanceGender.Size = New System.Drawing.Size(58, 20)
        Me.cbBattleAppearanceGender.TabIndex = 24
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(12, 24)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(77, 12)
        Me.Label86.TabIndex = 23
        Me.Label86.Text = "战斗形象性别"
        '
        'w_t
        '
        Me.w_t.Location = New System.Drawing.Point(14, 212)
        Me.w_t.Name = "w_t"
        Me.w_t.Size = New System.Drawing.Size(58, 21)
        Me.w_t.TabIndex = 17
        Me.w_t.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(29, 197)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(29, 12)
        Me.Label84.TabIndex = 16
        Me.Label84.Text = "后发"
        '
        'w_e
        '
        Me.w_e.Location = New System.Drawing.Point(14, 167)
        Me.w_e.Name = "w_e"
        Me.w_e.Size = New System.Drawing.Size(58, 21)
        Me.w_e.TabIndex = 15
        Me.w_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(29, 152)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(29, 12)
        Me.Label83.TabIndex = 14
        Me.Label83.Text = "后背"
        '
        'w_w
        '
        Me.w_w.Location = New System.Drawing.Point(14, 123)
        Me.w_w.Name = "w_w"
        Me.w_w.Size = New System.Drawing.Size(58, 21)
        Me.w_w.TabIndex = 13
        Me.w_w.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(29, 108)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(29, 12)
        Me.Label82.TabIndex = 12
        Me.Label82.Text = "衣服"
        '
        'w_r
        '
        Me.w_r.Location = New System.Drawing.Point(14, 79)
        Me.w_r.Name = "w_r"
        Me.w_r.Size = New System.Drawing.Size(58, 21)
        Me.w_r.TabIndex = 11
        Me.w_r.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(29, 64)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(29, 12)
        Me.Label81.TabIndex = 10
        Me.Label81.Text = "帽子"
        '
        'gbUnitAppearance
        '
        Me.gbUnitAppearance.Controls.Add(Me.e_g)
        Me.gbUnitAppearance.Controls.Add(Me.Label92)
        Me.gbUnitAppearance.Controls.Add(Me.e_f)
        Me.gbUnitAppearance.Controls.Add(Me.Label63)
        Me.gbUnitAppearance.Controls.Add(Me.cbBaseAppearanceGender)
        Me.gbUnitAppearance.Controls.Add(Me.Label85)
        Me.gbUnitAppearance.Controls.Add(Me.e_d)
        Me.gbUnitAppearance.Controls.Add(Me.Label80)
        Me.gbUnitAppearance.Controls.Add(Me.e_p)
        Me.gbUnitAppearance.Controls.Add(Me.Label79)
        Me.gbUnitAppearance.Controls.Add(Me.e_a)
        Me.gbUnitAppearance.Controls.Add(Me.Label78)
        Me.gbUnitAppearance.Controls.Add(Me.e_t)
        Me.gbUnitAppearance.Controls.Add(Me.Label77)
        Me.gbUnitAppearance.Controls.Add(Me.e_i)
        Me.gbUnitAppearance.Controls.Add(Me.Label76)
        Me.gbUnitAppearance.Controls.Add(Me.e_o)
        Me.gbUnitAppearance.Controls.Add(Me.Label75)
        Me.gbUnitAppearance.Controls.Add(Me.e_y)
        Me.gbUnitAppearance.Controls.Add(Me.Label74)
        Me.gbUnitAppearance.Controls.Add(Me.e_u)
        Me.gbUnitAppearance.Controls.Add(Me.Label73)
        Me.gbUnitAppearance.Controls.Add(Me.e_e)
        Me.gbUnitAppearance.Controls.Add(Me.Label72)
        Me.gbUnitAppearance.Controls.Add(Me.e_r)
        Me.gbUnitAppearance.Controls.Add(Me.Label66)
        Me.gbUnitAppearance.Controls.Add(Me.e_w)
        Me.gbUnitAppearance.Controls.Add(Me.Label65)
        Me.gbUnitAppearance.Location = New System.Drawing.Point(3, 3)
        Me.gbUnitAppearance.Name = "gbUnitAppearance"
        Me.gbUnitAppearance.Size = New System.Drawing.Size(521, 456)
        Me.gbUnitAppearance.TabIndex = 0
        Me.gbUnitAppearance.TabStop = False
        Me.gbUnitAppearance.Text = "外形"
        '
        'e_g
        '
        Me.e_g.Location = New System.Drawing.Point(350, 407)
        Me.e_g.Name = "e_g"
        Me.e_g.Size = New System.Drawing.Size(58, 21)
        Me.e_g.TabIndex = 27
        Me.e_g.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(355, 392)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(53, 12)
        Me.Label92.TabIndex = 26
        Me.Label92.Text = "脸饰(右)"
        '
        'e_f
        '
        Me.e_f.Location = New System.Drawing.Point(286, 407)
        Me.e_f.Name = "e_f"
        Me.e_f.Size = New System.Drawing.Size(58, 21)
        Me.e_f.TabIndex = 25
        Me.e_f.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(291, 392)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(53, 12)
        Me.Label63.TabIndex = 24
        Me.Label63.Text = "脸饰(左)"
        '
        'cbBaseAppearanceGender
        '
        Me.cbBaseAppearanceGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaseAppearanceGender.FormattingEnabled = True
        Me.cbBaseAppearanceGender.Items.AddRange(New Object() {"男", "女"})
        Me.cbBaseAppearanceGender.Location = New System.Drawing.Point(8, 40)
        Me.cbBaseAppearanceGender.Name = "cbBaseAppearanceGender"
        Me.cbBaseAppearanceGender.Size = New System.Drawing.Size(59, 20)
        Me.cbBaseAppearanceGender.TabIndex = 23
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 24)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(53, 12)
        Me.Label85.TabIndex = 22
        Me.Label85.Text = "外形性别"
        '
        'e_d
        '
        Me.e_d.Location = New System.Drawing.Point(315, 364)
        Me.e_d.Name = "e_d"
        Me.e_d.Size = New System.Drawing.Size(58, 21)
        Me.e_d.TabIndex = 21
        Me.e_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(320, 349)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(53, 12)
        Me.Label80.TabIndex = 20
        Me.Label80.Text = "脸饰(主)"
        '
        'e_p
        '
        Me.e_p.Location = New System.Drawing.Point(139, 364)
        Me.e_p.Name = "e_p"
        Me.e_p.Size = New System.Drawing.Size(58, 21)
        Me.e_p.TabIndex = 19
        Me.e_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(154, 349)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(29, 12)
        Me.Label79.TabIndex = 18
        Me.Label79.Text = "衣服"
        '
        'e_a
        '
        Me.e_a.Location = New System.Drawing.Point(382, 289)
        Me.e_a.Name = "e_a"
        Me.e_a.Size = New System.Drawing.Size(58, 21)
        Me.e_a.TabIndex = 17
        Me.e_a.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(397, 274)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(29, 12)
        Me.Label78.TabIndex = 16
        Me.Label78.Text = "后背"
        '
        'e_t
        '
        Me.e_t.Location = New System.Drawing.Point(71, 289)
        Me.e_t.Name = "e_t"
        Me.e_t.Size = New System.Drawing.Size(58, 21)
        Me.e_t.TabIndex = 15
        Me.e_t.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(86, 274)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(29, 12)
        Me.Label77.TabIndex = 14
        Me.Label77.Text = "脸型"
        '
        'e_i
        '
        Me.e_i.Location = New System.Drawing.Point(438, 199)
        Me.e_i.Name = "e_i"
        Me.e_i.Size = New System.Drawing.Size(58, 21)
        Me.e_i.TabIndex = 13
        Me.e_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(453, 184)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(29, 12)
        Me.Label76.TabIndex = 12
        Me.Label76.Text = "鼻子"
        '
        'e_o
        '
        Me.e_o.Location = New System.Drawing.Point(36, 199)
        Me.e_o.Name = "e_o"
        Me.e_o.Size = New System.Drawing.Size(58, 21)
        Me.e_o.TabIndex = 11
        Me.e_o.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(51, 184)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(29, 12)
        Me.Label75.TabIndex = 10
        Me.Label75.Text = "嘴巴"
        '
        'e_y
        '
        Me.e_y.Location = New System.Drawing.Point(382, 134)
        Me.e_y.Name = "e_y"
        Me.e_y.Size = New System.Drawing.Size(58, 21)
        Me.e_y.TabIndex = 9
        Me.e_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(397, 119)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(29, 12)
        Me.Label74.TabIndex = 8
        Me.Label74.Text = "眉毛"
        '
        'e_u
        '
        Me.e_u.Location = New System.Drawing.Point(71, 134)
        Me.e_u.Name = "e_u"
        Me.e_u.Size = New System.Drawing.Size(58, 21)
        Me.e_u.TabIndex = 7
        Me.e_u.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(86, 119)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(29, 12)
        Me.Label73.TabIndex = 6
        Me.Label73.Text = "眼睛"
        '
        'e_e
        '
        Me.e_e.Location = New System.Drawing.Point(315, 79)
        Me.e_e.Name = "e_e"
        Me.e_e.Size = New System.Drawing.Size(58, 21)
        Me.e_e.TabIndex = 5
        Me.e_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(330, 64)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(29, 12)
        Me.Label72.TabIndex = 4
        Me.Label72.Text = "后发"
        '
        'e_r
        '
        Me.e_r.Location = New System.Drawing.Point(139, 79)
        Me.e_r.Name = "e_r"
        Me.e_r.Size = New System.Drawing.Size(58, 21)
        Me.e_r.TabIndex = 3
        Me.e_r.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(154, 64)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(29, 12)
        Me.Label66.TabIndex = 2
        Me.Label66.Text = "前发"
        '
        'e_w
        '
        Me.e_w.Location = New System.Drawing.Point(228, 39)
        Me.e_w.Name = "e_w"
        Me.e_w.Size = New System.Drawing.Size(58, 21)
        Me.e_w.TabIndex = 1
        Me.e_w.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(243, 24)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(29, 12)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "帽子"
        '
        'cmsEditRelationShip
        '
        Me.cmsEditRelationShip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddRelation, Me.tsmiSep1, Me.tsmiRemoveRelation})
        Me.cmsEditRelationShip.Name = "cmsEditRelationShip"
        Me.cmsEditRelationShip.Size = New System.Drawing.Size(101, 54)
        '
        'tsmiAddRelation
        '
        Me.tsmiAddRelation.Name = "tsmiAddRelation"
        Me.tsmiAddRelation.Size = New System.Drawing.Size(100, 22)
        Me.tsmiAddRelation.Text = "添加"
        '
        'tsmiSep1
        '
        Me.tsmiSep1.Name = "tsmiSep1"
        Me.tsmiSep1.Size = New System.Drawing.Size(97, 6)
        '
        'tsmiRemoveRelation
        '
        Me.tsmiRemoveRelation.Name = "tsmiRemoveRelation"
        Me.tsmiRemoveRelation.Size = New System.Drawing.Size(100, 22)
        Me.tsmiRemoveRelation.Text = "移除"
        '
        'btnApplyAllModify
        '
        Me.btnApplyAllModify.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAllModify.Location = New System.Drawing.Point(741, 487)
        Me.btnApplyAllModify.Name = "btnApplyAllModify"
        Me.btnApplyAllModify.Size = New System.Drawing.Size(130, 28)
        Me.btnApplyAllModify.TabIndex = 14
        Me.btnApplyAllModify.Text = "应用所有修改"
        Me.btnApplyAllModify.UseVisualStyleBackColor = True
        '
        'btnAllExSkill
        '
        Me.btnAllExSkill.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllExSkill.Location = New System.Drawing.Point(607, 487)
        Me.btnAllExSkill.Name = "btnAllExSkill"
        Me.btnAllExSkill.Size = New System.Drawing.Size(127, 28)
        Me.btnAllExSkill.TabIndex = 15
        Me.btnAllExSkill.Text = "全技艺满经验"
        Me.btnAllExSkill.UseVisualStyleBackColor = True
        '
        'flbFunctions_7
        '
        Me.flbFunctions_7.AutoSize = True
        Me.flbFunctions_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_7.Location = New System.Drawing.Point(238, 150)
        Me.flbFunctions_7.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_7.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_7.Name = "flbFunctions_7"
        Me.flbFunctions_7.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_7.SplitMenu = Nothing
        Me.flbFunctions_7.SplitMenuStrip = Nothing
        Me.flbFunctions_7.TabIndex = 11
        Me.flbFunctions_7.Text = "心法8"
        Me.flbFunctions_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_7.UseVisualStyleBackColor = True
        '
        'flbFunctions_6
        '
        Me.flbFunctions_6.AutoSize = True
        Me.flbFunctions_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_6.Location = New System.Drawing.Point(122, 150)
        Me.flbFunctions_6.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_6.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_6.Name = "flbFunctions_6"
        Me.flbFunctions_6.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_6.SplitMenu = Nothing
        Me.flbFunctions_6.SplitMenuStrip = Nothing
        Me.flbFunctions_6.TabIndex = 10
        Me.flbFunctions_6.Text = "心法7"
        Me.flbFunctions_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_6.UseVisualStyleBackColor = True
        '
        'flbSpace
        '
        Me.flbSpace.AutoSize = True
        Me.flbSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbSpace.Location = New System.Drawing.Point(6, 107)
        Me.flbSpace.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbSpace.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbSpace.Name = "flbSpace"
        Me.flbSpace.Size = New System.Drawing.Size(110, 40)
        Me.flbSpace.SplitMenu = Nothing
        Me.flbSpace.SplitMenuStrip = Nothing
        Me.flbSpace.TabIndex = 9
        Me.flbSpace.Text = "身法:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【】"
        Me.flbSpace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbSpace.UseVisualStyleBackColor = True
        '
        'flbFunctions_5
        '
        Me.flbFunctions_5.AutoSize = True
        Me.flbFunctions_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_5.Location = New System.Drawing.Point(238, 107)
        Me.flbFunctions_5.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_5.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_5.Name = "flbFunctions_5"
        Me.flbFunctions_5.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_5.SplitMenu = Nothing
        Me.flbFunctions_5.SplitMenuStrip = Nothing
        Me.flbFunctions_5.TabIndex = 8
        Me.flbFunctions_5.Text = "心法6"
        Me.flbFunctions_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_5.UseVisualStyleBackColor = True
        '
        'flbFunctions_4
        '
        Me.flbFunctions_4.AutoSize = True
        Me.flbFunctions_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_4.Location = New System.Drawing.Point(122, 107)
        Me.flbFunctions_4.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_4.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_4.Name = "flbFunctions_4"
        Me.flbFunctions_4.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_4.SplitMenu = Nothing
        Me.flbFunctions_4.SplitMenuStrip = Nothing
        Me.flbFunctions_4.TabIndex = 7
        Me.flbFunctions_4.Text = "心法5"
        Me.flbFunctions_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_4.UseVisualStyleBackColor = True
        '
        'flbUltimate
        '
        Me.flbUltimate.AutoSize = True
        Me.flbUltimate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbUltimate.Location = New System.Drawing.Point(6, 150)
        Me.flbUltimate.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbUltimate.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbUltimate.Name = "flbUltimate"
        Me.flbUltimate.Size = New System.Drawing.Size(110, 40)
        Me.flbUltimate.SplitMenu = Nothing
        Me.flbUltimate.SplitMenuStrip = Nothing
        Me.flbUltimate.TabIndex = 6
        Me.flbUltimate.Text = "神通:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【】"
        Me.flbUltimate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbUltimate.UseVisualStyleBackColor = True
        '
        'flbFunctions_3
        '
        Me.flbFunctions_3.AutoSize = True
        Me.flbFunctions_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_3.Location = New System.Drawing.Point(238, 64)
        Me.flbFunctions_3.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_3.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_3.Name = "flbFunctions_3"
        Me.flbFunctions_3.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_3.SplitMenu = Nothing
        Me.flbFunctions_3.SplitMenuStrip = Nothing
        Me.flbFunctions_3.TabIndex = 5
        Me.flbFunctions_3.Text = "心法4"
        Me.flbFunctions_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_3.UseVisualStyleBackColor = True
        '
        'flbFunctions_2
        '
        Me.flbFunctions_2.AutoSize = True
        Me.flbFunctions_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_2.Location = New System.Drawing.Point(122, 64)
        Me.flbFunctions_2.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_2.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_2.Name = "flbFunctions_2"
        Me.flbFunctions_2.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_2.SplitMenu = Nothing
        Me.flbFunctions_2.SplitMenuStrip = Nothing
        Me.flbFunctions_2.TabIndex = 4
        Me.flbFunctions_2.Text = "心法3"
        Me.flbFunctions_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_2.UseVisualStyleBackColor = True
        '
        'flbRight
        '
        Me.flbRight.AutoSize = True
        Me.flbRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbRight.Location = New System.Drawing.Point(6, 64)
        Me.flbRight.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbRight.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbRight.Name = "flbRight"
        Me.flbRight.Size = New System.Drawing.Size(110, 40)
        Me.flbRight.SplitMenu = Nothing
        Me.flbRight.SplitMenuStrip = Nothing
        Me.flbRight.TabIndex = 3
        Me.flbRight.Text = "绝技:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【】"
        Me.flbRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbRight.UseVisualStyleBackColor = True
        '
        'flbFunctions_1
        '
        Me.flbFunctions_1.AutoSize = True
        Me.flbFunctions_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_1.Location = New System.Drawing.Point(238, 22)
        Me.flbFunctions_1.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_1.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_1.Name = "flbFunctions_1"
        Me.flbFunctions_1.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_1.SplitMenu = Nothing
        Me.flbFunctions_1.SplitMenuStrip = Nothing
        Me.flbFunctions_1.TabIndex = 2
        Me.flbFunctions_1.Text = "心法2"
        Me.flbFunctions_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_1.UseVisualStyleBackColor = True
        '
        'flbFunctions_0
        '
        Me.flbFunctions_0.AutoSize = True
        Me.flbFunctions_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbFunctions_0.Location = New System.Drawing.Point(122, 21)
        Me.flbFunctions_0.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_0.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbFunctions_0.Name = "flbFunctions_0"
        Me.flbFunctions_0.Size = New System.Drawing.Size(110, 40)
        Me.flbFunctions_0.SplitMenu = Nothing
        Me.flbFunctions_0.SplitMenuStrip = Nothing
        Me.flbFunctions_0.TabIndex = 1
        Me.flbFunctions_0.Text = "心法1"
        Me.flbFunctions_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbFunctions_0.UseVisualStyleBackColor = True
        '
        'flbLeft
        '
        Me.flbLeft.AutoSize = True
        Me.flbLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.flbLeft.Location = New System.Drawing.Point(6, 21)
        Me.flbLeft.MaximumSize = New System.Drawing.Size(110, 40)
        Me.flbLeft.MinimumSize = New System.Drawing.Size(110, 40)
        Me.flbLeft.Name = "flbLeft"
        Me.flbLeft.Size = New System.Drawing.Size(110, 40)
        Me.flbLeft.SplitMenu = Nothing
        Me.flbLeft.SplitMenuStrip = Nothing
        Me.flbLeft.TabIndex = 0
        Me.flbLeft.Text = "武技/灵技:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【】"
        Me.flbLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.flbLeft.UseVisualStyleBackColor = True
        '
        'siSkillInfo
        '
        Me.siSkillInfo.AccModiButtonVisible = False
        Me.siSkillInfo.Enabled = False
        Me.siSkillInfo.Location = New System.Drawing.Point(313, 249)
        Me.siSkillInfo.Name = "siSkillInfo"
        Me.siSkillInfo.Size = New System.Drawing.Size(546, 208)
        Me.siSkillInfo.TabIndex = 1
        '
        'DhProperties3
        '
        Me.DhProperties3.Location = New System.Drawing.Point(58, 116)
        Me.DhProperties3.Margin = New System.Windows.Forms.Padding(0)
        Me.DhProperties3.MaximumSize = New System.Drawing.Size(279, 32)
        Me.DhProperties3.MinimumSize = New System.Drawing.Size(279, 32)
        Me.DhProperties3.Name = "DhProperties3"
        Me.DhProperties3.Size = New System.Drawing.Size(279, 32)
        Me.DhProperties3.TabIndex = 2
        '
        'DhProperties2
        '
        Me.DhProperties2.Location = New System.Drawing.Point(58, 66)
        Me.DhProperties2.Margin = New System.Windows.Forms.Padding(0)
        Me.DhProperties2.MaximumSize = New System.Drawing.Size(279, 32)
        Me.DhProperties2.MinimumSize = New System.Drawing.Size(279, 32)
        Me.DhProperties2.Name = "DhProperties2"
        Me.DhProperties2.Size = New System.Drawing.Size(279, 32)
        Me.DhProperties2.TabIndex = 1
        '
        'DhProperties1
        '
        Me.DhProperties1.Location = New System.Drawing.Point(58, 17)
        Me.DhProperties1.Margin = New System.Windows.Forms.Padding(0)
        Me.DhProperties1.MaximumSize = New System.Drawing.Size(279, 32)
        Me.DhProperties1.MinimumSize = New System.Drawing.Size(279, 32)
        Me.DhProperties1.Name = "DhProperties1"
        Me.DhProperties1.Size = New System.Drawing.Size(279, 32)
        Me.DhProperties1.TabIndex = 0
        '
        'UnitProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.btnAllExSkill)
        Me.Controls.Add(Me.btnApplyAllModify)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "UnitProperties"
        Me.Size = New System.Drawing.Size(871, 514)
        Me.tcMain.ResumeLayout(False)
        Me.tpProperties.ResumeLayout(False)
        Me.gbExtra.ResumeLayout(False)
        Me.gbExtra.PerformLayout()
        Me.gbTeleport.ResumeLayout(False)
        Me.gbTeleport.PerformLayout()
        Me.gbExtendedAddLucks.ResumeLayout(False)
        Me.gbExtendedAddLucks.PerformLayout()
        Me.gbSetting.ResumeLayout(False)
        Me.gbSetting.PerformLayout()
        Me.gbBase.ResumeLayout(False)
        Me.gbBase.PerformLayout()
        Me.gbAddLuck.ResumeLayout(False)
        Me.gbAddLuck.PerformLayout()
        Me.gbLucks.ResumeLayout(False)
        Me.tpItems.ResumeLayout(False)
        Me.tpItems.PerformLayout()
        Me.gbSkillBook.ResumeLayout(False)
        Me.tcItemCata.ResumeLayout(False)
        Me.tpPill.ResumeLayout(False)
        Me.tpBook.ResumeLayout(False)
        Me.tpEquipment.ResumeLayout(False)
        Me.tpMaterial.ResumeLayout(False)
        Me.tpTrail.ResumeLayout(False)
        Me.tpOther.ResumeLayout(False)
        Me.gbInventory.ResumeLayout(False)
        Me.gbInventory.PerformLayout()
        Me.gbStorage.ResumeLayout(False)
        Me.gbStorage.PerformLayout()
        Me.tpRelation.ResumeLayout(False)
        Me.tpRelation.PerformLayout()
        Me.gbRelationTo.ResumeLayout(False)
        Me.gbRelation.ResumeLayout(False)
        Me.gbRelation.PerformLayout()
        Me.gbUnitInfo.ResumeLayout(False)
        Me.gbUnitInfo.PerformLayout()
        Me.tpSkills.ResumeLayout(False)
        Me.tpSkills.PerformLayout()
        Me.gbEquipSkill.ResumeLayout(False)
        Me.gbEquipSkill.PerformLayout()
        Me.tpField.ResumeLayout(False)
        Me.gbDL.ResumeLayout(False)
        Me.gbDL.PerformLayout()
        Me.gbDH.ResumeLayout(False)
        Me.gbDH.PerformLayout()
        Me.tpAppearance.ResumeLayout(False)
        Me.gbBattleAppearance.ResumeLayout(False)
        Me.gbBattleAppearance.PerformLayout()
        Me.gbUnitAppearance.ResumeLayout(False)
        Me.gbUnitAppearance.PerformLayout()
        Me.cmsEditRelationShip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpProperties As System.Windows.Forms.TabPage
    Friend WithEvents tpSkills As System.Windows.Forms.TabPage
    Friend WithEvents tpItems As System.Windows.Forms.TabPage
    Friend WithEvents tpRelation As System.Windows.Forms.TabPage
    Friend WithEvents gbAddLuck As System.Windows.Forms.GroupBox
    Friend WithEvents AddLuckSelectorEight As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorSeven As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorSix As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorFive As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorFour As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorThree As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorTwo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorOne As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AddLuckSelectorZero As System.Windows.Forms.ComboBox
    Friend WithEvents LevelLabel As System.Windows.Forms.Label
    Friend WithEvents gbLucks As System.Windows.Forms.GroupBox
    Friend WithEvents btnReplaceLuck As System.Windows.Forms.Button
    Friend WithEvents btnAddLuck As System.Windows.Forms.Button
    Friend WithEvents cbLucks As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemoveSel As System.Windows.Forms.Button
    Friend WithEvents lbLucks As System.Windows.Forms.ListBox
    Friend WithEvents gbBase As System.Windows.Forms.GroupBox
    Friend WithEvents gbSetting As System.Windows.Forms.GroupBox
    Friend WithEvents tbLastNameOld As System.Windows.Forms.TextBox
    Friend WithEvents tbFirstNameOld As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbLastName As System.Windows.Forms.TextBox
    Friend WithEvents tbFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDisposition As System.Windows.Forms.Label
    Friend WithEvents cbOutTrail2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbOutTrail1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbInTrail As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbTotalAgeMonths As System.Windows.Forms.TextBox
    Friend WithEvents tbAgeMonths As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbComprehension As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tbLuck As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents tbMindMax As System.Windows.Forms.TextBox
    Friend WithEvents tbMind As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents tbSpiritMax As System.Windows.Forms.TextBox
    Friend WithEvents tbSpirit As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tbStaminaMax As System.Windows.Forms.TextBox
    Friend WithEvents tbStamina As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tbEnergyMax As System.Windows.Forms.TextBox
    Friend WithEvents tbEnergy As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbHealthMax As System.Windows.Forms.TextBox
    Friend WithEvents tbHealth As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbMoodMax As System.Windows.Forms.TextBox
    Friend WithEvents tbMood As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbCritDamageResistance As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents tbCritDamage As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents tbMoveSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents tbCritResistance As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents tbCritChance As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents tbRootResistance As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents tbTechniqueResistance As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents tbFootPower As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents tbDefense As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents tbAttack As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents tbMineralMaterial As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents tbHerbMaterial As TextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents tbTalismanCrafting As TextBox
    Friend WithEvents Label51 As Label
    Friend WithEvents tbFengShui As TextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents tbForging As TextBox
    Friend WithEvents Label53 As Label
    Friend WithEvents tbAlchemy As TextBox
    Friend WithEvents Label54 As Label
    Friend WithEvents tbWoodRoot As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents tbEarthRoot As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents tbWindRoot As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents tbThunderRoot As TextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents tbWaterRoot As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents tbFireRoot As TextBox
    Friend WithEvents Label48 As Label
    Friend WithEvents tbFingerTech As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents tbPalmTech As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents tbFistTech As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents tbSwordTech As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents tbSpearTech As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents tbBladeTech As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents gbExtendedAddLucks As GroupBox
    Friend WithEvents btnRemoveSelExtendedAddLuck As Button
    Friend WithEvents btnAddExtendedAddLuck As Button
    Friend WithEvents cbExtendedAddLuck As ComboBox
    Friend WithEvents lbExtendedAddLucks As ListBox
    Friend WithEvents cbEnableExtendedAddLucks As CheckBox
    Friend WithEvents tbTotalAge As TextBox
    Friend WithEvents tbAge As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents root_y As TextBox
    Friend WithEvents root_t As TextBox
    Friend WithEvents Label56 As Label
    Friend WithEvents tpAppearance As TabPage
    Friend WithEvents cbHobby3 As ComboBox
    Friend WithEvents cbHobby2 As ComboBox
    Friend WithEvents cbHobby1 As ComboBox
    Friend WithEvents Label57 As Label
    Friend WithEvents gbExtra As GroupBox
    Friend WithEvents tbDemonAlignment As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents tbRighteousAlignment As TextBox
    Friend WithEvents Label61 As Label
    Friend WithEvents tbReputation As TextBox
    Friend WithEvents Label58 As Label
    Friend WithEvents tbCharm As TextBox
    Friend WithEvents Label59 As Label
    Public WithEvents btnApplyAllModify As Button
    Friend WithEvents gbTeleport As GroupBox
    Friend WithEvents tbCurrY As TextBox
    Friend WithEvents tbCurrX As TextBox
    Friend WithEvents Label62 As Label
    Friend WithEvents cbTeleport As System.Windows.Forms.CheckBox
    Friend WithEvents cbGender As System.Windows.Forms.ComboBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents tbPlayerView As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents cbDifficulty As System.Windows.Forms.ComboBox
    Friend WithEvents tbresurgeCount As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents gbInventory As System.Windows.Forms.GroupBox
    Friend WithEvents gbStorage As System.Windows.Forms.GroupBox
    Friend WithEvents lvStorageItems As System.Windows.Forms.ListView
    Friend WithEvents lvInventoryItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chItemName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chItemCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbLevels As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents tvRelationship As System.Windows.Forms.TreeView
    Friend WithEvents tcItemCata As System.Windows.Forms.TabControl
    Friend WithEvents tpPill As System.Windows.Forms.TabPage
    Friend WithEvents tpBook As System.Windows.Forms.TabPage
    Friend WithEvents tpEquipment As System.Windows.Forms.TabPage
    Friend WithEvents tpMaterial As System.Windows.Forms.TabPage
    Friend WithEvents tpTrail As System.Windows.Forms.TabPage
    Friend WithEvents tpOther As System.Windows.Forms.TabPage
    Friend WithEvents btnAddToInventory As System.Windows.Forms.Button
    Friend WithEvents btnAddToStorage As System.Windows.Forms.Button
    Friend WithEvents gbSkillBook As System.Windows.Forms.GroupBox
    Friend WithEvents btnDumpInventory As System.Windows.Forms.Button
    Friend WithEvents btnDumpStorage As System.Windows.Forms.Button
    Friend WithEvents ItemCategoryList0 As System.Windows.Forms.ListBox
    Friend WithEvents ItemCategoryList1 As System.Windows.Forms.ListBox
    Friend WithEvents ItemCategoryList2 As System.Windows.Forms.ListBox
    Friend WithEvents ItemCategoryList3 As System.Windows.Forms.ListBox
    Friend WithEvents ItemCategoryList4 As System.Windows.Forms.ListBox
    Friend WithEvents ItemCategoryList5 As System.Windows.Forms.ListBox
    Friend WithEvents tbEditInventoryAmount As System.Windows.Forms.TextBox
    Friend WithEvents tbEditStorageAmount As System.Windows.Forms.TextBox
    Friend WithEvents tbAddItemAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents btnRemoveFromInventory As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFromStorage As System.Windows.Forms.Button
    Friend WithEvents gbBattleAppearance As System.Windows.Forms.GroupBox
    Friend WithEvents gbUnitAppearance As System.Windows.Forms.GroupBox
    Friend WithEvents e_w As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents w_t As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents w_e As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents w_w As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents w_r As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents e_d As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents e_p As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents e_a As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents e_t As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
End Class
