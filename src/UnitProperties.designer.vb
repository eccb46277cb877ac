<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpProperties = New System.Windows.Forms.TabPage()
        Me.gbSetting = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbFirstNameOld = New System.Windows.Forms.TextBox()
        Me.tbLastNameOld = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbFirstName = New System.Windows.Forms.TextBox()
        Me.tbLastName = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.tbSchool = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.cbLevels = New System.Windows.Forms.ComboBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.cbGender = New System.Windows.Forms.ComboBox()
        Me.lblDisposition = New System.Windows.Forms.Label()
        Me.q_f = New System.Windows.Forms.ComboBox()
        Me.q_g = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.q_h = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.q_qv_1 = New System.Windows.Forms.ComboBox()
        Me.q_qv_2 = New System.Windows.Forms.ComboBox()
        Me.q_qv_3 = New System.Windows.Forms.ComboBox()
        Me.gbExtra = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.q_o = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.q_p = New System.Windows.Forms.TextBox()
        Me.gbLucks = New System.Windows.Forms.GroupBox()
        Me.lbLucks = New System.Windows.Forms.ListBox()
        Me.cbLucks = New System.Windows.Forms.ComboBox()
        Me.btnAddLuck = New System.Windows.Forms.Button()
        Me.btnReplaceLuck = New System.Windows.Forms.Button()
        Me.btnRemoveSel = New System.Windows.Forms.Button()
        Me.gbAddLuck = New System.Windows.Forms.GroupBox()
        Me.lblLV1 = New System.Windows.Forms.Label()
        Me.cbAddLuck_0 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbAddLuck_1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbAddLuck_2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbAddLuck_3 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbAddLuck_4 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbAddLuck_5 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbAddLuck_6 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbAddLuck_7 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbAddLuck_8 = New System.Windows.Forms.ComboBox()
        Me.gbTalent = New System.Windows.Forms.GroupBox()
        Me.chkIsTalent = New System.Windows.Forms.CheckBox()
        Me.pUnitType = New System.Windows.Forms.Panel()
        Me.rbUnitType_1 = New System.Windows.Forms.RadioButton()
        Me.rbUnitType_2 = New System.Windows.Forms.RadioButton()
        Me.cbTaoistHeart = New System.Windows.Forms.ComboBox()
        Me.cbTaoistHeartGrade = New System.Windows.Forms.ComboBox()
        Me.gbExLuck = New System.Windows.Forms.GroupBox()
        Me.tbEditStatusMonth = New System.Windows.Forms.TextBox()
        Me.lvAddLucks = New System.Windows.Forms.ListView()
        Me.colStatusID = New System.Windows.Forms.ColumnHeader()
        Me.colStatusName = New System.Windows.Forms.ColumnHeader()
        Me.colStatusDuriation = New System.Windows.Forms.ColumnHeader()
        Me.cbAddLucks = New System.Windows.Forms.ComboBox()
        Me.btnAddSelAddLuck = New System.Windows.Forms.Button()
        Me.btnRemoveSelAddLucks = New System.Windows.Forms.Button()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.gbExtendedAddLucks = New System.Windows.Forms.GroupBox()
        Me.cbEnableExtendedAddLucks = New System.Windows.Forms.CheckBox()
        Me.lbExtendedAddLucks = New System.Windows.Forms.ListBox()
        Me.cbExtendedAddLuck = New System.Windows.Forms.ComboBox()
        Me.btnAddExtendedAddLuck = New System.Windows.Forms.Button()
        Me.btnRemoveSelExtendedAddLuck = New System.Windows.Forms.Button()
        Me.gbTaoistTitle = New System.Windows.Forms.GroupBox()
        Me.lbTaoistTitle = New System.Windows.Forms.ListBox()
        Me.cbTaoistTitle = New System.Windows.Forms.ComboBox()
        Me.btnAddTaoistTitle = New System.Windows.Forms.Button()
        Me.btnRemoveTaoistTitle = New System.Windows.Forms.Button()
        Me.gbBase = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.q_y = New System.Windows.Forms.TextBox()
        Me.tbAge = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.q_u = New System.Windows.Forms.TextBox()
        Me.tbTotalAge = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.q_a = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.q_b = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.q_c = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.q_i = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.q_j = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.q_k = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.q_l = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.q_m = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.q_n = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.q_v = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.q_x = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.q_z = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.q_1 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.q_2 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.q_3 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.q_4 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.q_5 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.q_6 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.q_7 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.q_8 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.q_9 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.q_qa = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.q_qc = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.q_qd = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.q_qe = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.q_qf = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.q_qg = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.q_qh = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.q_qi = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.q_qj = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.q_qk = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.q_ql = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.q_qo = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.q_qp = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.q_qq = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.q_qr = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.q_qs = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.q_qt = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.q_qu = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.q_qw = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.q_qx = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.q_qy = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.q_qz = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.q_wq = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.q_ww = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.tpSkills = New System.Windows.Forms.TabPage()
        Me.lbSkills = New System.Windows.Forms.ListBox()
        Me.btnAddSkill = New System.Windows.Forms.Button()
        Me.btnRemoveSelSkill = New System.Windows.Forms.Button()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.siSkillInfo = New SkillInfo()
        Me.btnAllExSkill = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.gbEquipSkill = New System.Windows.Forms.GroupBox()
        Me.flbLeft = New ElriVelSplitButton()
        Me.flbRight = New ElriVelSplitButton()
        Me.flbSpace = New ElriVelSplitButton()
        Me.flbUltimate = New ElriVelSplitButton()
        Me.flbFunctions_0 = New ElriVelSplitButton()
        Me.flbFunctions_1 = New ElriVelSplitButton()
        Me.flbFunctions_2 = New ElriVelSplitButton()
        Me.flbFunctions_3 = New ElriVelSplitButton()
        Me.flbFunctions_4 = New ElriVelSplitButton()
        Me.flbFunctions_5 = New ElriVelSplitButton()
        Me.flbFunctions_6 = New ElriVelSplitButton()
        Me.flbFunctions_7 = New ElriVelSplitButton()
        Me.tpItems = New System.Windows.Forms.TabPage()
        Me.gbSkillBook = New System.Windows.Forms.GroupBox()
        Me.tcItemCata = New System.Windows.Forms.TabControl()
        Me.tpPill = New System.Windows.Forms.TabPage()
        Me.lbItemCata_0 = New System.Windows.Forms.ListBox()
        Me.tpBook = New System.Windows.Forms.TabPage()
        Me.lbItemCata_1 = New System.Windows.Forms.ListBox()
        Me.tpEquipment = New System.Windows.Forms.TabPage()
        Me.lbItemCata_2 = New System.Windows.Forms.ListBox()
        Me.tpMaterial = New System.Windows.Forms.TabPage()
        Me.lbItemCata_3 = New System.Windows.Forms.ListBox()
        Me.tpTrail = New System.Windows.Forms.TabPage()
        Me.lbItemCata_4 = New System.Windows.Forms.ListBox()
        Me.tpOther = New System.Windows.Forms.TabPage()
        Me.lbItemCata_5 = New System.Windows.Forms.ListBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.tbAddItemAmount = New System.Windows.Forms.TextBox()
        Me.btnAddToInventory = New System.Windows.Forms.Button()
        Me.btnAddToStorage = New System.Windows.Forms.Button()
        Me.btnRemoveFromInventory = New System.Windows.Forms.Button()
        Me.btnRemoveFromStorage = New System.Windows.Forms.Button()
        Me.btnAddDH = New System.Windows.Forms.Button()
        Me.btnOneKeyClearStorage = New System.Windows.Forms.Button()
        Me.btnDumpInventory = New System.Windows.Forms.Button()
        Me.btnDumpStorage = New System.Windows.Forms.Button()
        Me.gbInventory = New System.Windows.Forms.GroupBox()
        Me.tbEditInventoryAmount = New System.Windows.Forms.TextBox()
        Me.lvInventoryItems = New System.Windows.Forms.ListView()
        Me.chItemName = New System.Windows.Forms.ColumnHeader()
        Me.chItemCount = New System.Windows.Forms.ColumnHeader()
        Me.gbStorage = New System.Windows.Forms.GroupBox()
        Me.tbEditStorageAmount = New System.Windows.Forms.TextBox()
        Me.lvStorageItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.tpRelation = New System.Windows.Forms.TabPage()
        Me.tvRelationship = New System.Windows.Forms.TreeView()
        Me.gbRelationTo = New System.Windows.Forms.GroupBox()
        Me.gbUnitInfo = New System.Windows.Forms.GroupBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.tbRelationName = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.tbRelationUUID = New System.Windows.Forms.TextBox()
        Me.gbRelation = New System.Windows.Forms.GroupBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.tbRelationValue = New System.Windows.Forms.TextBox()
        Me.btnReplaceUnit = New System.Windows.Forms.Button()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.gbMarkUnit = New System.Windows.Forms.GroupBox()
        Me.lbMarkUnits = New System.Windows.Forms.ListBox()
        Me.btnAddMark = New System.Windows.Forms.Button()
        Me.btnRemoveSelMark = New System.Windows.Forms.Button()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.tpField = New System.Windows.Forms.TabPage()
        Me.gbDH = New System.Windows.Forms.GroupBox()
        Me.DhProperties1 = New DHProperties()
        Me.DhProperties2 = New DHProperties()
        Me.DhProperties3 = New DHProperties()
        Me.gbDL = New System.Windows.Forms.GroupBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.n_r = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.n_t = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.cbSH = New System.Windows.Forms.ComboBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.gbTeleport = New System.Windows.Forms.GroupBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.tbCurrX = New System.Windows.Forms.TextBox()
        Me.tbCurrY = New System.Windows.Forms.TextBox()
        Me.cbTeleport = New System.Windows.Forms.CheckBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.root_t = New System.Windows.Forms.TextBox()
        Me.root_y = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.tbPlayerView = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cbDifficulty = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.pAnimaWeapon = New System.Windows.Forms.Panel()
        Me.rb_animaWeapon_1 = New System.Windows.Forms.RadioButton()
        Me.rb_animaWeapon_2 = New System.Windows.Forms.RadioButton()
        Me.pAnimaDetails = New System.Windows.Forms.Panel()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.tbresurgeCount = New System.Windows.Forms.TextBox()
        Me.cbEyeDamaged = New System.Windows.Forms.CheckBox()
        Me.btnEyeFull = New System.Windows.Forms.Button()
        Me.gbReversed = New System.Windows.Forms.GroupBox()
        Me.btnDumpCurrentUnit = New System.Windows.Forms.Button()
        Me.gbMemReader = New System.Windows.Forms.GroupBox()
        Me.btnDumpCurrNoFormat = New System.Windows.Forms.Button()
        Me.tpAppearance = New System.Windows.Forms.TabPage()
        Me.gbUnitAppearance = New System.Windows.Forms.GroupBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.cbBaseAppearanceGender = New System.Windows.Forms.ComboBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.e_w = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.e_e = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.e_r = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.e_t = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.e_y = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.e_u = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.e_i = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.e_o = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.e_p = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.e_a = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.e_d = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.e_f = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.e_g = New System.Windows.Forms.TextBox()
        Me.gbBattleAppearance = New System.Windows.Forms.GroupBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.cbBattleAppearanceGender = New System.Windows.Forms.ComboBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.w_w = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.w_e = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.w_r = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.w_t = New System.Windows.Forms.TextBox()
        Me.btnApplyAllModify = New System.Windows.Forms.Button()
        Me.cmsEditRelationShip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddRelation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRemoveRelation = New System.Windows.Forms.ToolStripMenuItem()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.tcMain.SuspendLayout()
        Me.tpProperties.SuspendLayout()
        Me.gbSetting.SuspendLayout()
        Me.gbExtra.SuspendLayout()
        Me.gbLucks.SuspendLayout()
        Me.gbAddLuck.SuspendLayout()
        Me.gbTalent.SuspendLayout()
        Me.pUnitType.SuspendLayout()
        Me.gbExLuck.SuspendLayout()
        Me.gbExtendedAddLucks.SuspendLayout()
        Me.gbTaoistTitle.SuspendLayout()
        Me.gbBase.SuspendLayout()
        Me.tpSkills.SuspendLayout()
        Me.gbEquipSkill.SuspendLayout()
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
        Me.gbUnitInfo.SuspendLayout()
        Me.gbRelation.SuspendLayout()
        Me.gbMarkUnit.SuspendLayout()
        Me.tpField.SuspendLayout()
        Me.gbDH.SuspendLayout()
        Me.gbDL.SuspendLayout()
        Me.gbTeleport.SuspendLayout()
        Me.pAnimaWeapon.SuspendLayout()
        Me.pAnimaDetails.SuspendLayout()
        Me.gbReversed.SuspendLayout()
        Me.gbMemReader.SuspendLayout()
        Me.tpAppearance.SuspendLayout()
        Me.gbUnitAppearance.SuspendLayout()
        Me.gbBattleAppearance.SuspendLayout()
        Me.cmsEditRelationShip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpProperties)
        Me.tcMain.Controls.Add(Me.tpSkills)
        Me.tcMain.Controls.Add(Me.tpItems)
        Me.tcMain.Controls.Add(Me.tpRelation)
        Me.tcMain.Controls.Add(Me.tpField)
        Me.tcMain.Controls.Add(Me.tpAppearance)
        Me.tcMain.Location = New System.Drawing.Point(3, 3)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Size = New System.Drawing.Size(894, 566)
        '
        'tpProperties
        '
        Me.tpProperties.Controls.Add(Me.gbSetting)
        Me.tpProperties.Controls.Add(Me.gbExtra)
        Me.tpProperties.Controls.Add(Me.gbLucks)
        Me.tpProperties.Controls.Add(Me.gbAddLuck)
        Me.tpProperties.Controls.Add(Me.gbTalent)
        Me.tpProperties.Controls.Add(Me.gbExLuck)
        Me.tpProperties.Controls.Add(Me.gbExtendedAddLucks)
        Me.tpProperties.Controls.Add(Me.gbTaoistTitle)
        Me.tpProperties.Controls.Add(Me.gbBase)
        Me.tpProperties.Location = New System.Drawing.Point(4, 22)
        Me.tpProperties.Name = "tpProperties"
        Me.tpProperties.Size = New System.Drawing.Size(886, 540)
        Me.tpProperties.Text = "属性"
        '
        'gbSetting
        '
        Me.gbSetting.Controls.Add(Me.Label2)
        Me.gbSetting.Controls.Add(Me.tbFirstNameOld)
        Me.gbSetting.Controls.Add(Me.tbLastNameOld)
        Me.gbSetting.Controls.Add(Me.Label1)
        Me.gbSetting.Controls.Add(Me.tbFirstName)
        Me.gbSetting.Controls.Add(Me.tbLastName)
        Me.gbSetting.Controls.Add(Me.Label94)
        Me.gbSetting.Controls.Add(Me.tbSchool)
        Me.gbSetting.Controls.Add(Me.Label71)
        Me.gbSetting.Controls.Add(Me.cbLevels)
        Me.gbSetting.Controls.Add(Me.Label67)
        Me.gbSetting.Controls.Add(Me.cbGender)
        Me.gbSetting.Controls.Add(Me.lblDisposition)
        Me.gbSetting.Controls.Add(Me.q_f)
        Me.gbSetting.Controls.Add(Me.q_g)
        Me.gbSetting.Controls.Add(Me.Label3)
        Me.gbSetting.Controls.Add(Me.q_h)
        Me.gbSetting.Controls.Add(Me.Label57)
        Me.gbSetting.Controls.Add(Me.q_qv_1)
        Me.gbSetting.Controls.Add(Me.q_qv_2)
        Me.gbSetting.Controls.Add(Me.q_qv_3)
        Me.gbSetting.Location = New System.Drawing.Point(3, 3)
        Me.gbSetting.Name = "gbSetting"
        Me.gbSetting.Size = New System.Drawing.Size(235, 300)
        Me.gbSetting.Text = "基本信息"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.Text = "原名"
        '
        'tbFirstNameOld
        '
        Me.tbFirstNameOld.Location = New System.Drawing.Point(70, 20)
        Me.tbFirstNameOld.Name = "tbFirstNameOld"
        Me.tbFirstNameOld.ReadOnly = True
        Me.tbFirstNameOld.Size = New System.Drawing.Size(75, 21)
        '
        'tbLastNameOld
        '
        Me.tbLastNameOld.Location = New System.Drawing.Point(150, 20)
        Me.tbLastNameOld.Name = "tbLastNameOld"
        Me.tbLastNameOld.ReadOnly = True
        Me.tbLastNameOld.Size = New System.Drawing.Size(75, 21)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.Text = "新名"
        '
        'tbFirstName
        '
        Me.tbFirstName.Location = New System.Drawing.Point(70, 48)
        Me.tbFirstName.Name = "tbFirstName"
        Me.tbFirstName.Size = New System.Drawing.Size(75, 21)
        '
        'tbLastName
        '
        Me.tbLastName.Location = New System.Drawing.Point(150, 48)
        Me.tbLastName.Name = "tbLastName"
        Me.tbLastName.Size = New System.Drawing.Size(75, 21)
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(8, 80)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(29, 12)
        Me.Label94.Text = "宗门"
        '
        'tbSchool
        '
        Me.tbSchool.Location = New System.Drawing.Point(70, 76)
        Me.tbSchool.Name = "tbSchool"
        Me.tbSchool.ReadOnly = True
        Me.tbSchool.Size = New System.Drawing.Size(155, 21)
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(8, 108)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(29, 12)
        Me.Label71.Text = "境界"
        '
        'cbLevels
        '
        Me.cbLevels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLevels.Location = New System.Drawing.Point(70, 104)
        Me.cbLevels.Name = "cbLevels"
        Me.cbLevels.Size = New System.Drawing.Size(155, 20)
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(8, 136)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(29, 12)
        Me.Label67.Text = "性别"
        '
        'cbGender
        '
        Me.cbGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGender.Items.AddRange(New Object() {"男", "女", "其他"})
        Me.cbGender.Location = New System.Drawing.Point(70, 132)
        Me.cbGender.Name = "cbGender"
        Me.cbGender.Size = New System.Drawing.Size(155, 20)
        '
        'lblDisposition
        '
        Me.lblDisposition.AutoSize = True
        Me.lblDisposition.Location = New System.Drawing.Point(8, 164)
        Me.lblDisposition.Name = "lblDisposition"
        Me.lblDisposition.Size = New System.Drawing.Size(59, 12)
        Me.lblDisposition.Text = "内/外性格"
        '
        'q_f
        '
        Me.q_f.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.q_f.Location = New System.Drawing.Point(70, 160)
        Me.q_f.Name = "q_f"
        Me.q_f.Size = New System.Drawing.Size(75, 20)
        '
        'q_g
        '
        Me.q_g.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.q_g.Location = New System.Drawing.Point(150, 160)
        Me.q_g.Name = "q_g"
        Me.q_g.Size = New System.Drawing.Size(75, 20)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.Text = "第三性格"
        '
        'q_h
        '
        Me.q_h.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.q_h.Location = New System.Drawing.Point(70, 188)
        Me.q_h.Name = "q_h"
        Me.q_h.Size = New System.Drawing.Size(155, 20)
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(8, 220)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(29, 12)
        Me.Label57.Text = "爱好"
        '
        'q_qv_1
        '
        Me.q_qv_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.q_qv_1.Location = New System.Drawing.Point(70, 216)
        Me.q_qv_1.Name = "q_qv_1"
        Me.q_qv_1.Size = New System.Drawing.Size(155, 20)
        '
        'q_qv_2
        '
        Me.q_qv_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.q_qv_2.Location = New System.Drawing.Point(70, 244)
        Me.q_qv_2.Name = "q_qv_2"
        Me.q_qv_2.Size = New System.Drawing.Size(155, 20)
        '
        'q_qv_3
        '
        Me.q_qv_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.q_qv_3.Location = New System.Drawing.Point(70, 272)
        Me.q_qv_3.Name = "q_qv_3"
        Me.q_qv_3.Size = New System.Drawing.Size(155, 20)
        '
        'gbExtra
        '
        Me.gbExtra.Controls.Add(Me.Label61)
        Me.gbExtra.Controls.Add(Me.q_o)
        Me.gbExtra.Controls.Add(Me.Label60)
        Me.gbExtra.Controls.Add(Me.q_p)
        Me.gbExtra.Location = New System.Drawing.Point(3, 307)
        Me.gbExtra.Name = "gbExtra"
        Me.gbExtra.Size = New System.Drawing.Size(235, 70)
        Me.gbExtra.Text = "其他属性"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(8, 28)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(11, 12)
        Me.Label61.Text = "o"
        '
        'q_o
        '
        Me.q_o.Location = New System.Drawing.Point(24, 24)
        Me.q_o.Name = "q_o"
        Me.q_o.Size = New System.Drawing.Size(85, 21)
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(120, 28)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(11, 12)
        Me.Label60.Text = "p"
        '
        'q_p
        '
        Me.q_p.Location = New System.Drawing.Point(136, 24)
        Me.q_p.Name = "q_p"
        Me.q_p.Size = New System.Drawing.Size(85, 21)
        '
        'gbLucks
        '
        Me.gbLucks.Controls.Add(Me.lbLucks)
        Me.gbLucks.Controls.Add(Me.cbLucks)
        Me.gbLucks.Controls.Add(Me.btnAddLuck)
        Me.gbLucks.Controls.Add(Me.btnReplaceLuck)
        Me.gbLucks.Controls.Add(Me.btnRemoveSel)
        Me.gbLucks.Location = New System.Drawing.Point(242, 3)
        Me.gbLucks.Name = "gbLucks"
        Me.gbLucks.Size = New System.Drawing.Size(150, 375)
        Me.gbLucks.Text = "先天气运"
        '
        'lbLucks
        '
        Me.lbLucks.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbLucks.ItemHeight = 23
        Me.lbLucks.Location = New System.Drawing.Point(6, 20)
        Me.lbLucks.Name = "lbLucks"
        Me.lbLucks.Size = New System.Drawing.Size(138, 211)
        '
        'cbLucks
        '
        Me.cbLucks.Location = New System.Drawing.Point(6, 237)
        Me.cbLucks.Name = "cbLucks"
        Me.cbLucks.Size = New System.Drawing.Size(138, 20)
        '
        'btnAddLuck
        '
        Me.btnAddLuck.Location = New System.Drawing.Point(6, 263)
        Me.btnAddLuck.Name = "btnAddLuck"
        Me.btnAddLuck.Size = New System.Drawing.Size(138, 26)
        Me.btnAddLuck.Text = "添加气运"
        '
        'btnReplaceLuck
        '
        Me.btnReplaceLuck.Location = New System.Drawing.Point(6, 293)
        Me.btnReplaceLuck.Name = "btnReplaceLuck"
        Me.btnReplaceLuck.Size = New System.Drawing.Size(138, 26)
        Me.btnReplaceLuck.Text = "替换所选"
        '
        'btnRemoveSel
        '
        Me.btnRemoveSel.Location = New System.Drawing.Point(6, 323)
        Me.btnRemoveSel.Name = "btnRemoveSel"
        Me.btnRemoveSel.Size = New System.Drawing.Size(138, 26)
        Me.btnRemoveSel.Text = "移除所选"
        '
        'gbAddLuck
        '
        Me.gbAddLuck.Controls.Add(Me.lblLV1)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_0)
        Me.gbAddLuck.Controls.Add(Me.Label8)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_1)
        Me.gbAddLuck.Controls.Add(Me.Label7)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_2)
        Me.gbAddLuck.Controls.Add(Me.Label5)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_3)
        Me.gbAddLuck.Controls.Add(Me.Label6)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_4)
        Me.gbAddLuck.Controls.Add(Me.Label12)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_5)
        Me.gbAddLuck.Controls.Add(Me.Label11)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_6)
        Me.gbAddLuck.Controls.Add(Me.Label10)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_7)
        Me.gbAddLuck.Controls.Add(Me.Label9)
        Me.gbAddLuck.Controls.Add(Me.cbAddLuck_8)
        Me.gbAddLuck.Location = New System.Drawing.Point(396, 3)
        Me.gbAddLuck.Name = "gbAddLuck"
        Me.gbAddLuck.Size = New System.Drawing.Size(185, 238)
        Me.gbAddLuck.Text = "逆天改命"
        '
        'lblLV1
        '
        Me.lblLV1.AutoSize = True
        Me.lblLV1.Location = New System.Drawing.Point(8, 22)
        Me.lblLV1.Name = "lblLV1"
        Me.lblLV1.Size = New System.Drawing.Size(29, 12)
        Me.lblLV1.Text = "筑基"
        '
        'cbAddLuck_0
        '
        Me.cbAddLuck_0.Enabled = False
        Me.cbAddLuck_0.Location = New System.Drawing.Point(45, 18)
        Me.cbAddLuck_0.Name = "cbAddLuck_0"
        Me.cbAddLuck_0.Size = New System.Drawing.Size(132, 20)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.Text = "金丹"
        '
        'cbAddLuck_1
        '
        Me.cbAddLuck_1.Enabled = False
        Me.cbAddLuck_1.Location = New System.Drawing.Point(45, 42)
        Me.cbAddLuck_1.Name = "cbAddLuck_1"
        Me.cbAddLuck_1.Size = New System.Drawing.Size(132, 20)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.Text = "元婴"
        '
        'cbAddLuck_2
        '
        Me.cbAddLuck_2.Enabled = False
        Me.cbAddLuck_2.Location = New System.Drawing.Point(45, 66)
        Me.cbAddLuck_2.Name = "cbAddLuck_2"
        Me.cbAddLuck_2.Size = New System.Drawing.Size(132, 20)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.Text = "化神"
        '
        'cbAddLuck_3
        '
        Me.cbAddLuck_3.Enabled = False
        Me.cbAddLuck_3.Location = New System.Drawing.Point(45, 90)
        Me.cbAddLuck_3.Name = "cbAddLuck_3"
        Me.cbAddLuck_3.Size = New System.Drawing.Size(132, 20)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.Text = "炼虚"
        '
        'cbAddLuck_4
        '
        Me.cbAddLuck_4.Enabled = False
        Me.cbAddLuck_4.Location = New System.Drawing.Point(45, 114)
        Me.cbAddLuck_4.Name = "cbAddLuck_4"
        Me.cbAddLuck_4.Size = New System.Drawing.Size(132, 20)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 142)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.Text = "合体"
        '
        'cbAddLuck_5
        '
        Me.cbAddLuck_5.Enabled = False
        Me.cbAddLuck_5.Location = New System.Drawing.Point(45, 138)
        Me.cbAddLuck_5.Name = "cbAddLuck_5"
        Me.cbAddLuck_5.Size = New System.Drawing.Size(132, 20)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 166)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.Text = "大乘"
        '
        'cbAddLuck_6
        '
        Me.cbAddLuck_6.Enabled = False
        Me.cbAddLuck_6.Location = New System.Drawing.Point(45, 162)
        Me.cbAddLuck_6.Name = "cbAddLuck_6"
        Me.cbAddLuck_6.Size = New System.Drawing.Size(132, 20)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 190)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.Text = "渡劫"
        '
        'cbAddLuck_7
        '
        Me.cbAddLuck_7.Enabled = False
        Me.cbAddLuck_7.Location = New System.Drawing.Point(45, 186)
        Me.cbAddLuck_7.Name = "cbAddLuck_7"
        Me.cbAddLuck_7.Size = New System.Drawing.Size(132, 20)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 214)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.Text = "飞升"
        '
        'cbAddLuck_8
        '
        Me.cbAddLuck_8.Enabled = False
        Me.cbAddLuck_8.Location = New System.Drawing.Point(45, 210)
        Me.cbAddLuck_8.Name = "cbAddLuck_8"
        Me.cbAddLuck_8.Size = New System.Drawing.Size(132, 20)
        '
        'gbTalent
        '
        Me.gbTalent.Controls.Add(Me.chkIsTalent)
        Me.gbTalent.Controls.Add(Me.pUnitType)
        Me.gbTalent.Controls.Add(Me.cbTaoistHeart)
        Me.gbTalent.Controls.Add(Me.cbTaoistHeartGrade)
        Me.gbTalent.Location = New System.Drawing.Point(396, 245)
        Me.gbTalent.Name = "gbTalent"
        Me.gbTalent.Size = New System.Drawing.Size(185, 128)
        Me.gbTalent.Text = "天骄"
        '
        'chkIsTalent
        '
        Me.chkIsTalent.AutoSize = True
        Me.chkIsTalent.Location = New System.Drawing.Point(8, 20)
        Me.chkIsTalent.Name = "chkIsTalent"
        Me.chkIsTalent.Size = New System.Drawing.Size(48, 16)
        Me.chkIsTalent.Text = "天骄"
        '
        'pUnitType
        '
        Me.pUnitType.Controls.Add(Me.rbUnitType_1)
        Me.pUnitType.Controls.Add(Me.rbUnitType_2)
        Me.pUnitType.Enabled = False
        Me.pUnitType.Location = New System.Drawing.Point(8, 40)
        Me.pUnitType.Name = "pUnitType"
        Me.pUnitType.Size = New System.Drawing.Size(170, 24)
        '
        'rbUnitType_1
        '
        Me.rbUnitType_1.AutoSize = True
        Me.rbUnitType_1.Location = New System.Drawing.Point(0, 4)
        Me.rbUnitType_1.Name = "rbUnitType_1"
        Me.rbUnitType_1.Size = New System.Drawing.Size(54, 16)
        Me.rbUnitType_1.Text = "类型1"
        '
        'rbUnitType_2
        '
        Me.rbUnitType_2.AutoSize = True
        Me.rbUnitType_2.Location = New System.Drawing.Point(62, 4)
        Me.rbUnitType_2.Name = "rbUnitType_2"
        Me.rbUnitType_2.Size = New System.Drawing.Size(90, 16)
        Me.rbUnitType_2.Text = "类型2(逆天)"
        '
        'cbTaoistHeart
        '
        Me.cbTaoistHeart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaoistHeart.Enabled = False
        Me.cbTaoistHeart.Location = New System.Drawing.Point(8, 70)
        Me.cbTaoistHeart.Name = "cbTaoistHeart"
        Me.cbTaoistHeart.Size = New System.Drawing.Size(169, 20)
        '
        'cbTaoistHeartGrade
        '
        Me.cbTaoistHeartGrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaoistHeartGrade.Enabled = False
        Me.cbTaoistHeartGrade.Items.AddRange(New Object() {"无道心", "道心萌芽", "道心渐显", "道心将成", "道心初生", "道心小成", "道心大成"})
        Me.cbTaoistHeartGrade.Location = New System.Drawing.Point(8, 98)
        Me.cbTaoistHeartGrade.Name = "cbTaoistHeartGrade"
        Me.cbTaoistHeartGrade.Size = New System.Drawing.Size(169, 20)
        '
        'gbExLuck
        '
        Me.gbExLuck.Controls.Add(Me.tbEditStatusMonth)
        Me.gbExLuck.Controls.Add(Me.lvAddLucks)
        Me.gbExLuck.Controls.Add(Me.cbAddLucks)
        Me.gbExLuck.Controls.Add(Me.btnAddSelAddLuck)
        Me.gbExLuck.Controls.Add(Me.btnRemoveSelAddLucks)
        Me.gbExLuck.Controls.Add(Me.Label103)
        Me.gbExLuck.Location = New System.Drawing.Point(585, 3)
        Me.gbExLuck.Name = "gbExLuck"
        Me.gbExLuck.Size = New System.Drawing.Size(298, 185)
        Me.gbExLuck.Text = "后天气运"
        '
        'tbEditStatusMonth
        '
        Me.tbEditStatusMonth.Location = New System.Drawing.Point(7, 17)
        Me.tbEditStatusMonth.Name = "tbEditStatusMonth"
        Me.tbEditStatusMonth.Size = New System.Drawing.Size(60, 21)
        Me.tbEditStatusMonth.Visible = False
        '
        'lvAddLucks
        '
        Me.lvAddLucks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colStatusID, Me.colStatusName, Me.colStatusDuriation})
        Me.lvAddLucks.FullRowSelect = True
        Me.lvAddLucks.Location = New System.Drawing.Point(5, 15)
        Me.lvAddLucks.Name = "lvAddLucks"
        Me.lvAddLucks.ShowItemToolTips = True
        Me.lvAddLucks.Size = New System.Drawing.Size(288, 110)
        Me.lvAddLucks.View = System.Windows.Forms.View.Details
        '
        'colStatusID
        '
        Me.colStatusID.Text = "ID"
        Me.colStatusID.Width = 60
        '
        'colStatusName
        '
        Me.colStatusName.Text = "名称"
        Me.colStatusName.Width = 140
        '
        'colStatusDuriation
        '
        Me.colStatusDuriation.Text = "剩余月数"
        Me.colStatusDuriation.Width = 70
        '
        'cbAddLucks
        '
        Me.cbAddLucks.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbAddLucks.Location = New System.Drawing.Point(5, 131)
        Me.cbAddLucks.Name = "cbAddLucks"
        Me.cbAddLucks.Size = New System.Drawing.Size(150, 20)
        '
        'btnAddSelAddLuck
        '
        Me.btnAddSelAddLuck.Location = New System.Drawing.Point(160, 130)
        Me.btnAddSelAddLuck.Name = "btnAddSelAddLuck"
        Me.btnAddSelAddLuck.Size = New System.Drawing.Size(64, 23)
        Me.btnAddSelAddLuck.Text = "添加"
        '
        'btnRemoveSelAddLucks
        '
        Me.btnRemoveSelAddLucks.Location = New System.Drawing.Point(228, 130)
        Me.btnRemoveSelAddLucks.Name = "btnRemoveSelAddLucks"
        Me.btnRemoveSelAddLucks.Size = New System.Drawing.Size(64, 23)
        Me.btnRemoveSelAddLucks.Text = "移除所选"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(5, 160)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(113, 12)
        Me.Label103.Text = "双击剩余月数可修改"
        '
        'gbExtendedAddLucks
        '
        Me.gbExtendedAddLucks.Controls.Add(Me.cbEnableExtendedAddLucks)
        Me.gbExtendedAddLucks.Controls.Add(Me.lbExtendedAddLucks)
        Me.gbExtendedAddLucks.Controls.Add(Me.cbExtendedAddLuck)
        Me.gbExtendedAddLucks.Controls.Add(Me.btnAddExtendedAddLuck)
        Me.gbExtendedAddLucks.Controls.Add(Me.btnRemoveSelExtendedAddLuck)
        Me.gbExtendedAddLucks.Enabled = False
        Me.gbExtendedAddLucks.Location = New System.Drawing.Point(585, 192)
        Me.gbExtendedAddLucks.Name = "gbExtendedAddLucks"
        Me.gbExtendedAddLucks.Size = New System.Drawing.Size(147, 182)
        Me.gbExtendedAddLucks.Text = "额外逆天改命"
        '
        'cbEnableExtendedAddLucks
        '
        Me.cbEnableExtendedAddLucks.AutoSize = True
        Me.cbEnableExtendedAddLucks.Location = New System.Drawing.Point(88, 0)
        Me.cbEnableExtendedAddLucks.Name = "cbEnableExtendedAddLucks"
        Me.cbEnableExtendedAddLucks.Size = New System.Drawing.Size(48, 16)
        Me.cbEnableExtendedAddLucks.Text = "启用"
        '
        'lbExtendedAddLucks
        '
        Me.lbExtendedAddLucks.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbExtendedAddLucks.ItemHeight = 23
        Me.lbExtendedAddLucks.Location = New System.Drawing.Point(6, 20)
        Me.lbExtendedAddLucks.Name = "lbExtendedAddLucks"
        Me.lbExtendedAddLucks.Size = New System.Drawing.Size(135, 96)
        '
        'cbExtendedAddLuck
        '
        Me.cbExtendedAddLuck.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbExtendedAddLuck.Location = New System.Drawing.Point(6, 122)
        Me.cbExtendedAddLuck.Name = "cbExtendedAddLuck"
        Me.cbExtendedAddLuck.Size = New System.Drawing.Size(135, 20)
        '
        'btnAddExtendedAddLuck
        '
        Me.btnAddExtendedAddLuck.Location = New System.Drawing.Point(6, 148)
        Me.btnAddExtendedAddLuck.Name = "btnAddExtendedAddLuck"
        Me.btnAddExtendedAddLuck.Size = New System.Drawing.Size(65, 26)
        Me.btnAddExtendedAddLuck.Text = "添加"
        '
        'btnRemoveSelExtendedAddLuck
        '
        Me.btnRemoveSelExtendedAddLuck.Location = New System.Drawing.Point(76, 148)
        Me.btnRemoveSelExtendedAddLuck.Name = "btnRemoveSelExtendedAddLuck"
        Me.btnRemoveSelExtendedAddLuck.Size = New System.Drawing.Size(65, 26)
        Me.btnRemoveSelExtendedAddLuck.Text = "移除"
        '
        'gbTaoistTitle
        '
        Me.gbTaoistTitle.Controls.Add(Me.lbTaoistTitle)
        Me.gbTaoistTitle.Controls.Add(Me.cbTaoistTitle)
        Me.gbTaoistTitle.Controls.Add(Me.btnAddTaoistTitle)
        Me.gbTaoistTitle.Controls.Add(Me.btnRemoveTaoistTitle)
        Me.gbTaoistTitle.Location = New System.Drawing.Point(736, 192)
        Me.gbTaoistTitle.Name = "gbTaoistTitle"
        Me.gbTaoistTitle.Size = New System.Drawing.Size(147, 182)
        Me.gbTaoistTitle.Text = "称号(双击佩戴)"
        '
        'lbTaoistTitle
        '
        Me.lbTaoistTitle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbTaoistTitle.ItemHeight = 23
        Me.lbTaoistTitle.Location = New System.Drawing.Point(6, 20)
        Me.lbTaoistTitle.Name = "lbTaoistTitle"
        Me.lbTaoistTitle.Size = New System.Drawing.Size(135, 96)
        '
        'cbTaoistTitle
        '
        Me.cbTaoistTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaoistTitle.Location = New System.Drawing.Point(6, 122)
        Me.cbTaoistTitle.Name = "cbTaoistTitle"
        Me.cbTaoistTitle.Size = New System.Drawing.Size(135, 20)
        '
        'btnAddTaoistTitle
        '
        Me.btnAddTaoistTitle.Location = New System.Drawing.Point(6, 148)
        Me.btnAddTaoistTitle.Name = "btnAddTaoistTitle"
        Me.btnAddTaoistTitle.Size = New System.Drawing.Size(65, 26)
        Me.btnAddTaoistTitle.Text = "添加"
        '
        'btnRemoveTaoistTitle
        '
        Me.btnRemoveTaoistTitle.Location = New System.Drawing.Point(76, 148)
        Me.btnRemoveTaoistTitle.Name = "btnRemoveTaoistTitle"
        Me.btnRemoveTaoistTitle.Size = New System.Drawing.Size(65, 26)
        Me.btnRemoveTaoistTitle.Text = "移除"
        '
        'gbBase
        '
        Me.gbBase.Controls.Add(Me.Label4)
        Me.gbBase.Controls.Add(Me.q_y)
        Me.gbBase.Controls.Add(Me.tbAge)
        Me.gbBase.Controls.Add(Me.Label55)
        Me.gbBase.Controls.Add(Me.q_u)
        Me.gbBase.Controls.Add(Me.tbTotalAge)
        Me.gbBase.Controls.Add(Me.Label58)
        Me.gbBase.Controls.Add(Me.q_a)
        Me.gbBase.Controls.Add(Me.Label21)
        Me.gbBase.Controls.Add(Me.q_b)
        Me.gbBase.Controls.Add(Me.Label19)
        Me.gbBase.Controls.Add(Me.q_c)
        Me.gbBase.Controls.Add(Me.Label59)
        Me.gbBase.Controls.Add(Me.q_i)
        Me.gbBase.Controls.Add(Me.Label101)
        Me.gbBase.Controls.Add(Me.q_j)
        Me.gbBase.Controls.Add(Me.Label26)
        Me.gbBase.Controls.Add(Me.q_k)
        Me.gbBase.Controls.Add(Me.Label16)
        Me.gbBase.Controls.Add(Me.q_l)
        Me.gbBase.Controls.Add(Me.Label23)
        Me.gbBase.Controls.Add(Me.q_m)
        Me.gbBase.Controls.Add(Me.Label24)
        Me.gbBase.Controls.Add(Me.q_n)
        Me.gbBase.Controls.Add(Me.Label22)
        Me.gbBase.Controls.Add(Me.q_v)
        Me.gbBase.Controls.Add(Me.Label20)
        Me.gbBase.Controls.Add(Me.q_x)
        Me.gbBase.Controls.Add(Me.Label15)
        Me.gbBase.Controls.Add(Me.q_z)
        Me.gbBase.Controls.Add(Me.Label27)
        Me.gbBase.Controls.Add(Me.q_1)
        Me.gbBase.Controls.Add(Me.Label28)
        Me.gbBase.Controls.Add(Me.q_2)
        Me.gbBase.Controls.Add(Me.Label30)
        Me.gbBase.Controls.Add(Me.q_3)
        Me.gbBase.Controls.Add(Me.Label25)
        Me.gbBase.Controls.Add(Me.q_4)
        Me.gbBase.Controls.Add(Me.Label18)
        Me.gbBase.Controls.Add(Me.q_5)
        Me.gbBase.Controls.Add(Me.Label17)
        Me.gbBase.Controls.Add(Me.q_6)
        Me.gbBase.Controls.Add(Me.Label31)
        Me.gbBase.Controls.Add(Me.q_7)
        Me.gbBase.Controls.Add(Me.Label36)
        Me.gbBase.Controls.Add(Me.q_8)
        Me.gbBase.Controls.Add(Me.Label34)
        Me.gbBase.Controls.Add(Me.q_9)
        Me.gbBase.Controls.Add(Me.Label40)
        Me.gbBase.Controls.Add(Me.q_qa)
        Me.gbBase.Controls.Add(Me.Label13)
        Me.gbBase.Controls.Add(Me.q_qc)
        Me.gbBase.Controls.Add(Me.Label37)
        Me.gbBase.Controls.Add(Me.q_qd)
        Me.gbBase.Controls.Add(Me.Label29)
        Me.gbBase.Controls.Add(Me.q_qe)
        Me.gbBase.Controls.Add(Me.Label39)
        Me.gbBase.Controls.Add(Me.q_qf)
        Me.gbBase.Controls.Add(Me.Label42)
        Me.gbBase.Controls.Add(Me.q_qg)
        Me.gbBase.Controls.Add(Me.Label41)
        Me.gbBase.Controls.Add(Me.q_qh)
        Me.gbBase.Controls.Add(Me.Label45)
        Me.gbBase.Controls.Add(Me.q_qi)
        Me.gbBase.Controls.Add(Me.Label54)
        Me.gbBase.Controls.Add(Me.q_qj)
        Me.gbBase.Controls.Add(Me.Label53)
        Me.gbBase.Controls.Add(Me.q_qk)
        Me.gbBase.Controls.Add(Me.Label52)
        Me.gbBase.Controls.Add(Me.q_ql)
        Me.gbBase.Controls.Add(Me.Label44)
        Me.gbBase.Controls.Add(Me.q_qo)
        Me.gbBase.Controls.Add(Me.Label43)
        Me.gbBase.Controls.Add(Me.q_qp)
        Me.gbBase.Controls.Add(Me.Label35)
        Me.gbBase.Controls.Add(Me.q_qq)
        Me.gbBase.Controls.Add(Me.Label32)
        Me.gbBase.Controls.Add(Me.q_qr)
        Me.gbBase.Controls.Add(Me.Label38)
        Me.gbBase.Controls.Add(Me.q_qs)
        Me.gbBase.Controls.Add(Me.Label48)
        Me.gbBase.Controls.Add(Me.q_qt)
        Me.gbBase.Controls.Add(Me.Label46)
        Me.gbBase.Controls.Add(Me.q_qu)
        Me.gbBase.Controls.Add(Me.Label33)
        Me.gbBase.Controls.Add(Me.q_qw)
        Me.gbBase.Controls.Add(Me.Label14)
        Me.gbBase.Controls.Add(Me.q_qx)
        Me.gbBase.Controls.Add(Me.Label47)
        Me.gbBase.Controls.Add(Me.q_qy)
        Me.gbBase.Controls.Add(Me.Label51)
        Me.gbBase.Controls.Add(Me.q_qz)
        Me.gbBase.Controls.Add(Me.Label50)
        Me.gbBase.Controls.Add(Me.q_wq)
        Me.gbBase.Controls.Add(Me.Label49)
        Me.gbBase.Controls.Add(Me.q_ww)
        Me.gbBase.Controls.Add(Me.Label100)
        Me.gbBase.Location = New System.Drawing.Point(3, 381)
        Me.gbBase.Name = "gbBase"
        Me.gbBase.Size = New System.Drawing.Size(880, 153)
        Me.gbBase.Text = "基础属性"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.Text = "年龄(月)"
        '
        'q_y
        '
        Me.q_y.Location = New System.Drawing.Point(64, 18)
        Me.q_y.Name = "q_y"
        Me.q_y.Size = New System.Drawing.Size(48, 21)
        '
        'tbAge
        '
        Me.tbAge.Location = New System.Drawing.Point(116, 18)
        Me.tbAge.Name = "tbAge"
        Me.tbAge.ReadOnly = True
        Me.tbAge.Size = New System.Drawing.Size(44, 21)
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(166, 22)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(53, 12)
        Me.Label55.Text = "寿元(月)"
        '
        'q_u
        '
        Me.q_u.Location = New System.Drawing.Point(222, 18)
        Me.q_u.Name = "q_u"
        Me.q_u.Size = New System.Drawing.Size(48, 21)
        '
        'tbTotalAge
        '
        Me.tbTotalAge.Location = New System.Drawing.Point(274, 18)
        Me.tbTotalAge.Name = "tbTotalAge"
        Me.tbTotalAge.ReadOnly = True
        Me.tbTotalAge.Size = New System.Drawing.Size(44, 21)
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(324, 22)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(11, 12)
        Me.Label58.Text = "a"
        '
        'q_a
        '
        Me.q_a.Location = New System.Drawing.Point(346, 18)
        Me.q_a.Name = "q_a"
        Me.q_a.Size = New System.Drawing.Size(52, 21)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(403, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(11, 12)
        Me.Label21.Text = "b"
        '
        'q_b
        '
        Me.q_b.Location = New System.Drawing.Point(425, 18)
        Me.q_b.Name = "q_b"
        Me.q_b.Size = New System.Drawing.Size(52, 21)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(482, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(11, 12)
        Me.Label19.Text = "c"
        '
        'q_c
        '
        Me.q_c.Location = New System.Drawing.Point(504, 18)
        Me.q_c.Name = "q_c"
        Me.q_c.Size = New System.Drawing.Size(52, 21)
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(561, 22)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(11, 12)
        Me.Label59.Text = "i"
        '
        'q_i
        '
        Me.q_i.Location = New System.Drawing.Point(583, 18)
        Me.q_i.Name = "q_i"
        Me.q_i.Size = New System.Drawing.Size(52, 21)
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(640, 22)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(11, 12)
        Me.Label101.Text = "j"
        '
        'q_j
        '
        Me.q_j.Location = New System.Drawing.Point(662, 18)
        Me.q_j.Name = "q_j"
        Me.q_j.Size = New System.Drawing.Size(52, 21)
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(719, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(11, 12)
        Me.Label26.Text = "k"
        '
        'q_k
        '
        Me.q_k.Location = New System.Drawing.Point(741, 18)
        Me.q_k.Name = "q_k"
        Me.q_k.Size = New System.Drawing.Size(52, 21)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(798, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(11, 12)
        Me.Label16.Text = "l"
        '
        'q_l
        '
        Me.q_l.Location = New System.Drawing.Point(820, 18)
        Me.q_l.Name = "q_l"
        Me.q_l.Size = New System.Drawing.Size(52, 21)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(11, 12)
        Me.Label23.Text = "m"
        '
        'q_m
        '
        Me.q_m.Location = New System.Drawing.Point(30, 44)
        Me.q_m.Name = "q_m"
        Me.q_m.Size = New System.Drawing.Size(52, 21)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(87, 48)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(11, 12)
        Me.Label24.Text = "n"
        '
        'q_n
        '
        Me.q_n.Location = New System.Drawing.Point(109, 44)
        Me.q_n.Name = "q_n"
        Me.q_n.Size = New System.Drawing.Size(52, 21)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(166, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(11, 12)
        Me.Label22.Text = "v"
        '
        'q_v
        '
        Me.q_v.Location = New System.Drawing.Point(188, 44)
        Me.q_v.Name = "q_v"
        Me.q_v.Size = New System.Drawing.Size(52, 21)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(245, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 12)
        Me.Label20.Text = "x"
        '
        'q_x
        '
        Me.q_x.Location = New System.Drawing.Point(267, 44)
        Me.q_x.Name = "q_x"
        Me.q_x.Size = New System.Drawing.Size(52, 21)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(324, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(11, 12)
        Me.Label15.Text = "z"
        '
        'q_z
        '
        Me.q_z.Location = New System.Drawing.Point(346, 44)
        Me.q_z.Name = "q_z"
        Me.q_z.Size = New System.Drawing.Size(52, 21)
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(403, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(11, 12)
        Me.Label27.Text = "1"
        '
        'q_1
        '
        Me.q_1.Location = New System.Drawing.Point(425, 44)
        Me.q_1.Name = "q_1"
        Me.q_1.Size = New System.Drawing.Size(52, 21)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(482, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(11, 12)
        Me.Label28.Text = "2"
        '
        'q_2
        '
        Me.q_2.Location = New System.Drawing.Point(504, 44)
        Me.q_2.Name = "q_2"
        Me.q_2.Size = New System.Drawing.Size(52, 21)
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(561, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 12)
        Me.Label30.Text = "3"
        '
        'q_3
        '
        Me.q_3.Location = New System.Drawing.Point(583, 44)
        Me.q_3.Name = "q_3"
        Me.q_3.Size = New System.Drawing.Size(52, 21)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(640, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(11, 12)
        Me.Label25.Text = "4"
        '
        'q_4
        '
        Me.q_4.Location = New System.Drawing.Point(662, 44)
        Me.q_4.Name = "q_4"
        Me.q_4.Size = New System.Drawing.Size(52, 21)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(719, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(11, 12)
        Me.Label18.Text = "5"
        '
        'q_5
        '
        Me.q_5.Location = New System.Drawing.Point(741, 44)
        Me.q_5.Name = "q_5"
        Me.q_5.Size = New System.Drawing.Size(52, 21)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(798, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(11, 12)
        Me.Label17.Text = "6"
        '
        'q_6
        '
        Me.q_6.Location = New System.Drawing.Point(820, 44)
        Me.q_6.Name = "q_6"
        Me.q_6.Size = New System.Drawing.Size(52, 21)
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 74)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(11, 12)
        Me.Label31.Text = "7"
        '
        'q_7
        '
        Me.q_7.Location = New System.Drawing.Point(30, 70)
        Me.q_7.Name = "q_7"
        Me.q_7.Size = New System.Drawing.Size(52, 21)
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(87, 74)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(11, 12)
        Me.Label36.Text = "8"
        '
        'q_8
        '
        Me.q_8.Location = New System.Drawing.Point(109, 70)
        Me.q_8.Name = "q_8"
        Me.q_8.Size = New System.Drawing.Size(52, 21)
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(166, 74)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(11, 12)
        Me.Label34.Text = "9"
        '
        'q_9
        '
        Me.q_9.Location = New System.Drawing.Point(188, 70)
        Me.q_9.Name = "q_9"
        Me.q_9.Size = New System.Drawing.Size(52, 21)
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(245, 74)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(17, 12)
        Me.Label40.Text = "qa"
        '
        'q_qa
        '
        Me.q_qa.Location = New System.Drawing.Point(267, 70)
        Me.q_qa.Name = "q_qa"
        Me.q_qa.Size = New System.Drawing.Size(52, 21)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(324, 74)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.Text = "qc"
        '
        'q_qc
        '
        Me.q_qc.Location = New System.Drawing.Point(346, 70)
        Me.q_qc.Name = "q_qc"
        Me.q_qc.Size = New System.Drawing.Size(52, 21)
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(403, 74)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(17, 12)
        Me.Label37.Text = "qd"
        '
        'q_qd
        '
        Me.q_qd.Location = New System.Drawing.Point(425, 70)
        Me.q_qd.Name = "q_qd"
        Me.q_qd.Size = New System.Drawing.Size(52, 21)
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(482, 74)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(17, 12)
        Me.Label29.Text = "qe"
        '
        'q_qe
        '
        Me.q_qe.Location = New System.Drawing.Point(504, 70)
        Me.q_qe.Name = "q_qe"
        Me.q_qe.Size = New System.Drawing.Size(52, 21)
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(561, 74)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(17, 12)
        Me.Label39.Text = "qf"
        '
        'q_qf
        '
        Me.q_qf.Location = New System.Drawing.Point(583, 70)
        Me.q_qf.Name = "q_qf"
        Me.q_qf.Size = New System.Drawing.Size(52, 21)
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(640, 74)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(17, 12)
        Me.Label42.Text = "qg"
        '
        'q_qg
        '
        Me.q_qg.Location = New System.Drawing.Point(662, 70)
        Me.q_qg.Name = "q_qg"
        Me.q_qg.Size = New System.Drawing.Size(52, 21)
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(719, 74)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(17, 12)
        Me.Label41.Text = "qh"
        '
        'q_qh
        '
        Me.q_qh.Location = New System.Drawing.Point(741, 70)
        Me.q_qh.Name = "q_qh"
        Me.q_qh.Size = New System.Drawing.Size(52, 21)
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(798, 74)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(17, 12)
        Me.Label45.Text = "qi"
        '
        'q_qi
        '
        Me.q_qi.Location = New System.Drawing.Point(820, 70)
        Me.q_qi.Name = "q_qi"
        Me.q_qi.Size = New System.Drawing.Size(52, 21)
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(8, 100)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(17, 12)
        Me.Label54.Text = "qj"
        '
        'q_qj
        '
        Me.q_qj.Location = New System.Drawing.Point(30, 96)
        Me.q_qj.Name = "q_qj"
        Me.q_qj.Size = New System.Drawing.Size(52, 21)
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(87, 100)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(17, 12)
        Me.Label53.Text = "qk"
        '
        'q_qk
        '
        Me.q_qk.Location = New System.Drawing.Point(109, 96)
        Me.q_qk.Name = "q_qk"
        Me.q_qk.Size = New System.Drawing.Size(52, 21)
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(166, 100)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(17, 12)
        Me.Label52.Text = "ql"
        '
        'q_ql
        '
        Me.q_ql.Location = New System.Drawing.Point(188, 96)
        Me.q_ql.Name = "q_ql"
        Me.q_ql.Size = New System.Drawing.Size(52, 21)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(245, 100)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(17, 12)
        Me.Label44.Text = "qo"
        '
        'q_qo
        '
        Me.q_qo.Location = New System.Drawing.Point(267, 96)
        Me.q_qo.Name = "q_qo"
        Me.q_qo.Size = New System.Drawing.Size(52, 21)
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(324, 100)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(17, 12)
        Me.Label43.Text = "qp"
        '
        'q_qp
        '
        Me.q_qp.Location = New System.Drawing.Point(346, 96)
        Me.q_qp.Name = "q_qp"
        Me.q_qp.Size = New System.Drawing.Size(52, 21)
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(403, 100)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(17, 12)
        Me.Label35.Text = "qq"
        '
        'q_qq
        '
        Me.q_qq.Location = New System.Drawing.Point(425, 96)
        Me.q_qq.Name = "q_qq"
        Me.q_qq.Size = New System.Drawing.Size(52, 21)
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(482, 100)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(17, 12)
        Me.Label32.Text = "qr"
        '
        'q_qr
        '
        Me.q_qr.Location = New System.Drawing.Point(504, 96)
        Me.q_qr.Name = "q_qr"
        Me.q_qr.Size = New System.Drawing.Size(52, 21)
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(561, 100)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(17, 12)
        Me.Label38.Text = "qs"
        '
        'q_qs
        '
        Me.q_qs.Location = New System.Drawing.Point(583, 96)
        Me.q_qs.Name = "q_qs"
        Me.q_qs.Size = New System.Drawing.Size(52, 21)
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(640, 100)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(17, 12)
        Me.Label48.Text = "qt"
        '
        'q_qt
        '
        Me.q_qt.Location = New System.Drawing.Point(662, 96)
        Me.q_qt.Name = "q_qt"
        Me.q_qt.Size = New System.Drawing.Size(52, 21)
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(719, 100)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(17, 12)
        Me.Label46.Text = "qu"
        '
        'q_qu
        '
        Me.q_qu.Location = New System.Drawing.Point(741, 96)
        Me.q_qu.Name = "q_qu"
        Me.q_qu.Size = New System.Drawing.Size(52, 21)
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(798, 100)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(17, 12)
        Me.Label33.Text = "qw"
        '
        'q_qw
        '
        Me.q_qw.Location = New System.Drawing.Point(820, 96)
        Me.q_qw.Name = "q_qw"
        Me.q_qw.Size = New System.Drawing.Size(52, 21)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 126)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.Text = "qx"
        '
        'q_qx
        '
        Me.q_qx.Location = New System.Drawing.Point(30, 122)
        Me.q_qx.Name = "q_qx"
        Me.q_qx.Size = New System.Drawing.Size(52, 21)
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(87, 126)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(17, 12)
        Me.Label47.Text = "qy"
        '
        'q_qy
        '
        Me.q_qy.Location = New System.Drawing.Point(109, 122)
        Me.q_qy.Name = "q_qy"
        Me.q_qy.Size = New System.Drawing.Size(52, 21)
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(166, 126)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(17, 12)
        Me.Label51.Text = "qz"
        '
        'q_qz
        '
        Me.q_qz.Location = New System.Drawing.Point(188, 122)
        Me.q_qz.Name = "q_qz"
        Me.q_qz.Size = New System.Drawing.Size(52, 21)
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(245, 126)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(17, 12)
        Me.Label50.Text = "wq"
        '
        'q_wq
        '
        Me.q_wq.Location = New System.Drawing.Point(267, 122)
        Me.q_wq.Name = "q_wq"
        Me.q_wq.Size = New System.Drawing.Size(52, 21)
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(324, 126)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(17, 12)
        Me.Label49.Text = "ww"
        '
        'q_ww
        '
        Me.q_ww.Location = New System.Drawing.Point(346, 122)
        Me.q_ww.Name = "q_ww"
        Me.q_ww.Size = New System.Drawing.Size(52, 21)
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(403, 126)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(161, 12)
        Me.Label100.Text = "灰框为折合年数(年龄、寿元)"
        '
        'tpSkills
        '
        Me.tpSkills.Controls.Add(Me.lbSkills)
        Me.tpSkills.Controls.Add(Me.btnAddSkill)
        Me.tpSkills.Controls.Add(Me.btnRemoveSelSkill)
        Me.tpSkills.Controls.Add(Me.Label93)
        Me.tpSkills.Controls.Add(Me.siSkillInfo)
        Me.tpSkills.Controls.Add(Me.btnAllExSkill)
        Me.tpSkills.Controls.Add(Me.Button1)
        Me.tpSkills.Controls.Add(Me.Button2)
        Me.tpSkills.Controls.Add(Me.gbEquipSkill)
        Me.tpSkills.Location = New System.Drawing.Point(4, 22)
        Me.tpSkills.Name = "tpSkills"
        Me.tpSkills.Size = New System.Drawing.Size(886, 540)
        Me.tpSkills.Text = "功法"
        '
        'lbSkills
        '
        Me.lbSkills.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbSkills.ItemHeight = 23
        Me.lbSkills.Location = New System.Drawing.Point(6, 6)
        Me.lbSkills.Name = "lbSkills"
        Me.lbSkills.Size = New System.Drawing.Size(320, 234)
        '
        'btnAddSkill
        '
        Me.btnAddSkill.Location = New System.Drawing.Point(6, 246)
        Me.btnAddSkill.Name = "btnAddSkill"
        Me.btnAddSkill.Size = New System.Drawing.Size(157, 28)
        Me.btnAddSkill.Text = "学习新功法"
        '
        'btnRemoveSelSkill
        '
        Me.btnRemoveSelSkill.Location = New System.Drawing.Point(169, 246)
        Me.btnRemoveSelSkill.Name = "btnRemoveSelSkill"
        Me.btnRemoveSelSkill.Size = New System.Drawing.Size(157, 28)
        Me.btnRemoveSelSkill.Text = "移除所选功法"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(6, 284)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(149, 12)
        Me.Label93.Text = "双击列表中的功法进行编辑"
        '
        'siSkillInfo
        '
        Me.siSkillInfo.Location = New System.Drawing.Point(334, 3)
        Me.siSkillInfo.Name = "siSkillInfo"
        Me.siSkillInfo.Size = New System.Drawing.Size(546, 208)
        '
        'btnAllExSkill
        '
        Me.btnAllExSkill.Location = New System.Drawing.Point(334, 216)
        Me.btnAllExSkill.Name = "btnAllExSkill"
        Me.btnAllExSkill.Size = New System.Drawing.Size(180, 28)
        Me.btnAllExSkill.Text = "一键激活全技艺满经验"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(517, 216)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(180, 28)
        Me.Button1.Text = "输出功法数据"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(700, 216)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(180, 28)
        Me.Button2.Text = "输出关系数据"
        '
        'gbEquipSkill
        '
        Me.gbEquipSkill.Controls.Add(Me.flbLeft)
        Me.gbEquipSkill.Controls.Add(Me.flbRight)
        Me.gbEquipSkill.Controls.Add(Me.flbSpace)
        Me.gbEquipSkill.Controls.Add(Me.flbUltimate)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_0)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_1)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_2)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_3)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_4)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_5)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_6)
        Me.gbEquipSkill.Controls.Add(Me.flbFunctions_7)
        Me.gbEquipSkill.Location = New System.Drawing.Point(6, 304)
        Me.gbEquipSkill.Name = "gbEquipSkill"
        Me.gbEquipSkill.Size = New System.Drawing.Size(874, 230)
        Me.gbEquipSkill.Text = "功法装配(右键选择)"
        '
        'flbLeft
        '
        Me.flbLeft.Location = New System.Drawing.Point(8, 20)
        Me.flbLeft.Name = "flbLeft"
        Me.flbLeft.Size = New System.Drawing.Size(282, 46)
        Me.flbLeft.Text = "武技/灵技"
        '
        'flbRight
        '
        Me.flbRight.Location = New System.Drawing.Point(8, 70)
        Me.flbRight.Name = "flbRight"
        Me.flbRight.Size = New System.Drawing.Size(282, 46)
        Me.flbRight.Text = "绝技"
        '
        'flbSpace
        '
        Me.flbSpace.Location = New System.Drawing.Point(8, 120)
        Me.flbSpace.Name = "flbSpace"
        Me.flbSpace.Size = New System.Drawing.Size(282, 46)
        Me.flbSpace.Text = "身法"
        '
        'flbUltimate
        '
        Me.flbUltimate.Location = New System.Drawing.Point(8, 170)
        Me.flbUltimate.Name = "flbUltimate"
        Me.flbUltimate.Size = New System.Drawing.Size(282, 46)
        Me.flbUltimate.Text = "神通"
        '
        'flbFunctions_0
        '
        Me.flbFunctions_0.Location = New System.Drawing.Point(296, 20)
        Me.flbFunctions_0.Name = "flbFunctions_0"
        Me.flbFunctions_0.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_0.Text = "心法1"
        '
        'flbFunctions_1
        '
        Me.flbFunctions_1.Location = New System.Drawing.Point(296, 70)
        Me.flbFunctions_1.Name = "flbFunctions_1"
        Me.flbFunctions_1.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_1.Text = "心法2"
        '
        'flbFunctions_2
        '
        Me.flbFunctions_2.Location = New System.Drawing.Point(296, 120)
        Me.flbFunctions_2.Name = "flbFunctions_2"
        Me.flbFunctions_2.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_2.Text = "心法3"
        '
        'flbFunctions_3
        '
        Me.flbFunctions_3.Location = New System.Drawing.Point(296, 170)
        Me.flbFunctions_3.Name = "flbFunctions_3"
        Me.flbFunctions_3.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_3.Text = "心法4"
        '
        'flbFunctions_4
        '
        Me.flbFunctions_4.Location = New System.Drawing.Point(584, 20)
        Me.flbFunctions_4.Name = "flbFunctions_4"
        Me.flbFunctions_4.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_4.Text = "心法5"
        '
        'flbFunctions_5
        '
        Me.flbFunctions_5.Location = New System.Drawing.Point(584, 70)
        Me.flbFunctions_5.Name = "flbFunctions_5"
        Me.flbFunctions_5.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_5.Text = "心法6"
        '
        'flbFunctions_6
        '
        Me.flbFunctions_6.Location = New System.Drawing.Point(584, 120)
        Me.flbFunctions_6.Name = "flbFunctions_6"
        Me.flbFunctions_6.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_6.Text = "心法7"
        '
        'flbFunctions_7
        '
        Me.flbFunctions_7.Location = New System.Drawing.Point(584, 170)
        Me.flbFunctions_7.Name = "flbFunctions_7"
        Me.flbFunctions_7.Size = New System.Drawing.Size(282, 46)
        Me.flbFunctions_7.Text = "心法8"
        '
        'tpItems
        '
        Me.tpItems.Controls.Add(Me.gbSkillBook)
        Me.tpItems.Controls.Add(Me.Label64)
        Me.tpItems.Controls.Add(Me.tbAddItemAmount)
        Me.tpItems.Controls.Add(Me.btnAddToInventory)
        Me.tpItems.Controls.Add(Me.btnAddToStorage)
        Me.tpItems.Controls.Add(Me.btnRemoveFromInventory)
        Me.tpItems.Controls.Add(Me.btnRemoveFromStorage)
        Me.tpItems.Controls.Add(Me.btnAddDH)
        Me.tpItems.Controls.Add(Me.btnOneKeyClearStorage)
        Me.tpItems.Controls.Add(Me.btnDumpInventory)
        Me.tpItems.Controls.Add(Me.btnDumpStorage)
        Me.tpItems.Controls.Add(Me.gbInventory)
        Me.tpItems.Controls.Add(Me.gbStorage)
        Me.tpItems.Location = New System.Drawing.Point(4, 22)
        Me.tpItems.Name = "tpItems"
        Me.tpItems.Size = New System.Drawing.Size(886, 540)
        Me.tpItems.Text = "物品"
        '
        'gbSkillBook
        '
        Me.gbSkillBook.Controls.Add(Me.tcItemCata)
        Me.gbSkillBook.Location = New System.Drawing.Point(6, 6)
        Me.gbSkillBook.Name = "gbSkillBook"
        Me.gbSkillBook.Size = New System.Drawing.Size(340, 528)
        Me.gbSkillBook.Text = "物品库"
        '
        'tcItemCata
        '
        Me.tcItemCata.Controls.Add(Me.tpPill)
        Me.tcItemCata.Controls.Add(Me.tpBook)
        Me.tcItemCata.Controls.Add(Me.tpEquipment)
        Me.tcItemCata.Controls.Add(Me.tpMaterial)
        Me.tcItemCata.Controls.Add(Me.tpTrail)
        Me.tcItemCata.Controls.Add(Me.tpOther)
        Me.tcItemCata.Location = New System.Drawing.Point(6, 20)
        Me.tcItemCata.Name = "tcItemCata"
        Me.tcItemCata.Size = New System.Drawing.Size(328, 502)
        '
        'tpPill
        '
        Me.tpPill.Controls.Add(Me.lbItemCata_0)
        Me.tpPill.Location = New System.Drawing.Point(4, 22)
        Me.tpPill.Name = "tpPill"
        Me.tpPill.Size = New System.Drawing.Size(320, 476)
        Me.tpPill.Text = "丹药"
        '
        'lbItemCata_0
        '
        Me.lbItemCata_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbItemCata_0.Location = New System.Drawing.Point(0, 0)
        Me.lbItemCata_0.Name = "lbItemCata_0"
        Me.lbItemCata_0.Size = New System.Drawing.Size(320, 476)
        '
        'tpBook
        '
        Me.tpBook.Controls.Add(Me.lbItemCata_1)
        Me.tpBook.Location = New System.Drawing.Point(4, 22)
        Me.tpBook.Name = "tpBook"
        Me.tpBook.Size = New System.Drawing.Size(320, 476)
        Me.tpBook.Text = "书籍"
        '
        'lbItemCata_1
        '
        Me.lbItemCata_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbItemCata_1.Location = New System.Drawing.Point(0, 0)
        Me.lbItemCata_1.Name = "lbItemCata_1"
        Me.lbItemCata_1.Size = New System.Drawing.Size(320, 476)
        '
        'tpEquipment
        '
        Me.tpEquipment.Controls.Add(Me.lbItemCata_2)
        Me.tpEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tpEquipment.Name = "tpEquipment"
        Me.tpEquipment.Size = New System.Drawing.Size(320, 476)
        Me.tpEquipment.Text = "装备"
        '
        'lbItemCata_2
        '
        Me.lbItemCata_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbItemCata_2.Location = New System.Drawing.Point(0, 0)
        Me.lbItemCata_2.Name = "lbItemCata_2"
        Me.lbItemCata_2.Size = New System.Drawing.Size(320, 476)
        '
        'tpMaterial
        '
        Me.tpMaterial.Controls.Add(Me.lbItemCata_3)
        Me.tpMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tpMaterial.Name = "tpMaterial"
        Me.tpMaterial.Size = New System.Drawing.Size(320, 476)
        Me.tpMaterial.Text = "材料"
        '
        'lbItemCata_3
        '
        Me.lbItemCata_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbItemCata_3.Location = New System.Drawing.Point(0, 0)
        Me.lbItemCata_3.Name = "lbItemCata_3"
        Me.lbItemCata_3.Size = New System.Drawing.Size(320, 476)
        '
        'tpTrail
        '
        Me.tpTrail.Controls.Add(Me.lbItemCata_4)
        Me.tpTrail.Location = New System.Drawing.Point(4, 22)
        Me.tpTrail.Name = "tpTrail"
        Me.tpTrail.Size = New System.Drawing.Size(320, 476)
        Me.tpTrail.Text = "道具"
        '
        'lbItemCata_4
        '
        Me.lbItemCata_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbItemCata_4.Location = New System.Drawing.Point(0, 0)
        Me.lbItemCata_4.Name = "lbItemCata_4"
        Me.lbItemCata_4.Size = New System.Drawing.Size(320, 476)
        '
        'tpOther
        '
        Me.tpOther.Controls.Add(Me.lbItemCata_5)
        Me.tpOther.Location = New System.Drawing.Point(4, 22)
        Me.tpOther.Name = "tpOther"
        Me.tpOther.Size = New System.Drawing.Size(320, 476)
        Me.tpOther.Text = "其他"
        '
        'lbItemCata_5
        '
        Me.lbItemCata_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbItemCata_5.Location = New System.Drawing.Point(0, 0)
        Me.lbItemCata_5.Name = "lbItemCata_5"
        Me.lbItemCata_5.Size = New System.Drawing.Size(320, 476)
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(352, 14)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(29, 12)
        Me.Label64.Text = "数量"
        '
        'tbAddItemAmount
        '
        Me.tbAddItemAmount.Location = New System.Drawing.Point(390, 10)
        Me.tbAddItemAmount.Name = "tbAddItemAmount"
        Me.tbAddItemAmount.Size = New System.Drawing.Size(136, 21)
        '
        'btnAddToInventory
        '
        Me.btnAddToInventory.Location = New System.Drawing.Point(352, 40)
        Me.btnAddToInventory.Name = "btnAddToInventory"
        Me.btnAddToInventory.Size = New System.Drawing.Size(174, 28)
        Me.btnAddToInventory.Text = "添加到背包"
        '
        'btnAddToStorage
        '
        Me.btnAddToStorage.Location = New System.Drawing.Point(352, 72)
        Me.btnAddToStorage.Name = "btnAddToStorage"
        Me.btnAddToStorage.Size = New System.Drawing.Size(174, 28)
        Me.btnAddToStorage.Text = "添加到仓库"
        '
        'btnRemoveFromInventory
        '
        Me.btnRemoveFromInventory.Location = New System.Drawing.Point(352, 110)
        Me.btnRemoveFromInventory.Name = "btnRemoveFromInventory"
        Me.btnRemoveFromInventory.Size = New System.Drawing.Size(174, 28)
        Me.btnRemoveFromInventory.Text = "从背包移除所选"
        '
        'btnRemoveFromStorage
        '
        Me.btnRemoveFromStorage.Location = New System.Drawing.Point(352, 142)
        Me.btnRemoveFromStorage.Name = "btnRemoveFromStorage"
        Me.btnRemoveFromStorage.Size = New System.Drawing.Size(174, 28)
        Me.btnRemoveFromStorage.Text = "从仓库移除所选"
        '
        'btnAddDH
        '
        Me.btnAddDH.Location = New System.Drawing.Point(352, 180)
        Me.btnAddDH.Name = "btnAddDH"
        Me.btnAddDH.Size = New System.Drawing.Size(174, 28)
        Me.btnAddDH.Text = "添加道魂"
        '
        'btnOneKeyClearStorage
        '
        Me.btnOneKeyClearStorage.Location = New System.Drawing.Point(352, 212)
        Me.btnOneKeyClearStorage.Name = "btnOneKeyClearStorage"
        Me.btnOneKeyClearStorage.Size = New System.Drawing.Size(174, 28)
        Me.btnOneKeyClearStorage.Text = "一键清空仓库"
        '
        'btnDumpInventory
        '
        Me.btnDumpInventory.Location = New System.Drawing.Point(352, 250)
        Me.btnDumpInventory.Name = "btnDumpInventory"
        Me.btnDumpInventory.Size = New System.Drawing.Size(174, 28)
        Me.btnDumpInventory.Text = "输出背包数据"
        '
        'btnDumpStorage
        '
        Me.btnDumpStorage.Location = New System.Drawing.Point(352, 282)
        Me.btnDumpStorage.Name = "btnDumpStorage"
        Me.btnDumpStorage.Size = New System.Drawing.Size(174, 28)
        Me.btnDumpStorage.Text = "输出仓库数据"
        '
        'gbInventory
        '
        Me.gbInventory.Controls.Add(Me.tbEditInventoryAmount)
        Me.gbInventory.Controls.Add(Me.lvInventoryItems)
        Me.gbInventory.Location = New System.Drawing.Point(532, 6)
        Me.gbInventory.Name = "gbInventory"
        Me.gbInventory.Size = New System.Drawing.Size(348, 262)
        Me.gbInventory.Text = "背包: 双击数量即可修改"
        '
        'tbEditInventoryAmount
        '
        Me.tbEditInventoryAmount.Location = New System.Drawing.Point(7, 17)
        Me.tbEditInventoryAmount.Name = "tbEditInventoryAmount"
        Me.tbEditInventoryAmount.Size = New System.Drawing.Size(60, 21)
        Me.tbEditInventoryAmount.Visible = False
        '
        'lvInventoryItems
        '
        Me.lvInventoryItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chItemName, Me.chItemCount})
        Me.lvInventoryItems.FullRowSelect = True
        Me.lvInventoryItems.Location = New System.Drawing.Point(5, 15)
        Me.lvInventoryItems.Name = "lvInventoryItems"
        Me.lvInventoryItems.OwnerDraw = True
        Me.lvInventoryItems.Size = New System.Drawing.Size(338, 241)
        Me.lvInventoryItems.View = System.Windows.Forms.View.Details
        '
        'chItemName
        '
        Me.chItemName.Text = "物品"
        Me.chItemName.Width = 230
        '
        'chItemCount
        '
        Me.chItemCount.Text = "数量"
        Me.chItemCount.Width = 80
        '
        'gbStorage
        '
        Me.gbStorage.Controls.Add(Me.tbEditStorageAmount)
        Me.gbStorage.Controls.Add(Me.lvStorageItems)
        Me.gbStorage.Location = New System.Drawing.Point(532, 272)
        Me.gbStorage.Name = "gbStorage"
        Me.gbStorage.Size = New System.Drawing.Size(348, 262)
        Me.gbStorage.Text = "仓库: 双击数量即可修改"
        '
        'tbEditStorageAmount
        '
        Me.tbEditStorageAmount.Location = New System.Drawing.Point(7, 17)
        Me.tbEditStorageAmount.Name = "tbEditStorageAmount"
        Me.tbEditStorageAmount.Size = New System.Drawing.Size(60, 21)
        Me.tbEditStorageAmount.Visible = False
        '
        'lvStorageItems
        '
        Me.lvStorageItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvStorageItems.FullRowSelect = True
        Me.lvStorageItems.Location = New System.Drawing.Point(5, 15)
        Me.lvStorageItems.Name = "lvStorageItems"
        Me.lvStorageItems.OwnerDraw = True
        Me.lvStorageItems.Size = New System.Drawing.Size(338, 241)
        Me.lvStorageItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "物品"
        Me.ColumnHeader1.Width = 230
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "数量"
        Me.ColumnHeader2.Width = 80
        '
        'tpRelation
        '
        Me.tpRelation.Controls.Add(Me.tvRelationship)
        Me.tpRelation.Controls.Add(Me.gbRelationTo)
        Me.tpRelation.Controls.Add(Me.Label90)
        Me.tpRelation.Controls.Add(Me.Label91)
        Me.tpRelation.Controls.Add(Me.gbMarkUnit)
        Me.tpRelation.Controls.Add(Me.Label102)
        Me.tpRelation.Controls.Add(Me.Label104)
        Me.tpRelation.Location = New System.Drawing.Point(4, 22)
        Me.tpRelation.Name = "tpRelation"
        Me.tpRelation.Size = New System.Drawing.Size(886, 540)
        Me.tpRelation.Text = "关系"
        '
        'tvRelationship
        '
        Me.tvRelationship.Location = New System.Drawing.Point(6, 6)
        Me.tvRelationship.Name = "tvRelationship"
        Me.tvRelationship.Size = New System.Drawing.Size(360, 528)
        '
        'gbRelationTo
        '
        Me.gbRelationTo.Controls.Add(Me.gbUnitInfo)
        Me.gbRelationTo.Controls.Add(Me.gbRelation)
        Me.gbRelationTo.Location = New System.Drawing.Point(372, 6)
        Me.gbRelationTo.Name = "gbRelationTo"
        Me.gbRelationTo.Size = New System.Drawing.Size(250, 196)
        Me.gbRelationTo.Text = "关系对象"
        '
        'gbUnitInfo
        '
        Me.gbUnitInfo.Controls.Add(Me.Label88)
        Me.gbUnitInfo.Controls.Add(Me.tbRelationName)
        Me.gbUnitInfo.Controls.Add(Me.Label87)
        Me.gbUnitInfo.Controls.Add(Me.tbRelationUUID)
        Me.gbUnitInfo.Location = New System.Drawing.Point(6, 20)
        Me.gbUnitInfo.Name = "gbUnitInfo"
        Me.gbUnitInfo.Size = New System.Drawing.Size(238, 80)
        Me.gbUnitInfo.Text = "角色"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(8, 24)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(29, 12)
        Me.Label88.Text = "名字"
        '
        'tbRelationName
        '
        Me.tbRelationName.Location = New System.Drawing.Point(50, 20)
        Me.tbRelationName.Name = "tbRelationName"
        Me.tbRelationName.ReadOnly = True
        Me.tbRelationName.Size = New System.Drawing.Size(180, 21)
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(8, 52)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(29, 12)
        Me.Label87.Text = "UUID"
        '
        'tbRelationUUID
        '
        Me.tbRelationUUID.Location = New System.Drawing.Point(50, 48)
        Me.tbRelationUUID.Name = "tbRelationUUID"
        Me.tbRelationUUID.ReadOnly = True
        Me.tbRelationUUID.Size = New System.Drawing.Size(180, 21)
        '
        'gbRelation
        '
        Me.gbRelation.Controls.Add(Me.Label89)
        Me.gbRelation.Controls.Add(Me.tbRelationValue)
        Me.gbRelation.Controls.Add(Me.btnReplaceUnit)
        Me.gbRelation.Location = New System.Drawing.Point(6, 106)
        Me.gbRelation.Name = "gbRelation"
        Me.gbRelation.Size = New System.Drawing.Size(238, 82)
        Me.gbRelation.Text = "关系"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(8, 24)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(29, 12)
        Me.Label89.Text = "数值"
        '
        'tbRelationValue
        '
        Me.tbRelationValue.Enabled = False
        Me.tbRelationValue.Location = New System.Drawing.Point(50, 20)
        Me.tbRelationValue.Name = "tbRelationValue"
        Me.tbRelationValue.Size = New System.Drawing.Size(180, 21)
        '
        'btnReplaceUnit
        '
        Me.btnReplaceUnit.Enabled = False
        Me.btnReplaceUnit.Location = New System.Drawing.Point(50, 47)
        Me.btnReplaceUnit.Name = "btnReplaceUnit"
        Me.btnReplaceUnit.Size = New System.Drawing.Size(180, 28)
        Me.btnReplaceUnit.Text = "更换角色"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(372, 210)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(245, 12)
        Me.Label90.Text = "右键关系分类可添加关系，右键关系人可移除"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(372, 230)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(149, 12)
        Me.Label91.Text = "双击关系人可打开其编辑页"
        '
        'gbMarkUnit
        '
        Me.gbMarkUnit.Controls.Add(Me.lbMarkUnits)
        Me.gbMarkUnit.Controls.Add(Me.btnAddMark)
        Me.gbMarkUnit.Controls.Add(Me.btnRemoveSelMark)
        Me.gbMarkUnit.Enabled = False
        Me.gbMarkUnit.Location = New System.Drawing.Point(628, 6)
        Me.gbMarkUnit.Name = "gbMarkUnit"
        Me.gbMarkUnit.Size = New System.Drawing.Size(252, 300)
        Me.gbMarkUnit.Text = "标记角色"
        '
        'lbMarkUnits
        '
        Me.lbMarkUnits.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lbMarkUnits.ItemHeight = 23
        Me.lbMarkUnits.Location = New System.Drawing.Point(6, 20)
        Me.lbMarkUnits.Name = "lbMarkUnits"
        Me.lbMarkUnits.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbMarkUnits.Size = New System.Drawing.Size(240, 234)
        '
        'btnAddMark
        '
        Me.btnAddMark.Location = New System.Drawing.Point(6, 262)
        Me.btnAddMark.Name = "btnAddMark"
        Me.btnAddMark.Size = New System.Drawing.Size(117, 28)
        Me.btnAddMark.Text = "添加标记"
        '
        'btnRemoveSelMark
        '
        Me.btnRemoveSelMark.Location = New System.Drawing.Point(129, 262)
        Me.btnRemoveSelMark.Name = "btnRemoveSelMark"
        Me.btnRemoveSelMark.Size = New System.Drawing.Size(117, 28)
        Me.btnRemoveSelMark.Text = "移除所选"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(628, 314)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(125, 12)
        Me.Label102.Text = "标记角色仅玩家可编辑"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(628, 334)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(197, 12)
        Me.Label104.Text = "标记写入世界数据，应用修改后生效"
        '
        'tpField
        '
        Me.tpField.Controls.Add(Me.gbDH)
        Me.tpField.Controls.Add(Me.gbDL)
        Me.tpField.Controls.Add(Me.Label99)
        Me.tpField.Controls.Add(Me.Label97)
        Me.tpField.Controls.Add(Me.cbSH)
        Me.tpField.Controls.Add(Me.Label98)
        Me.tpField.Controls.Add(Me.gbTeleport)
        Me.tpField.Controls.Add(Me.Label68)
        Me.tpField.Controls.Add(Me.tbPlayerView)
        Me.tpField.Controls.Add(Me.Label69)
        Me.tpField.Controls.Add(Me.cbDifficulty)
        Me.tpField.Controls.Add(Me.Label106)
        Me.tpField.Controls.Add(Me.pAnimaWeapon)
        Me.tpField.Controls.Add(Me.pAnimaDetails)
        Me.tpField.Controls.Add(Me.gbReversed)
        Me.tpField.Controls.Add(Me.gbMemReader)
        Me.tpField.Location = New System.Drawing.Point(4, 22)
        Me.tpField.Name = "tpField"
        Me.tpField.Size = New System.Drawing.Size(886, 540)
        Me.tpField.Text = "道魂/体质/传送/世界"
        '
        'gbDH
        '
        Me.gbDH.Controls.Add(Me.DhProperties1)
        Me.gbDH.Controls.Add(Me.DhProperties2)
        Me.gbDH.Controls.Add(Me.DhProperties3)
        Me.gbDH.Location = New System.Drawing.Point(6, 6)
        Me.gbDH.Name = "gbDH"
        Me.gbDH.Size = New System.Drawing.Size(300, 142)
        Me.gbDH.Text = "道魂"
        '
        'DhProperties1
        '
        Me.DhProperties1.Location = New System.Drawing.Point(10, 20)
        Me.DhProperties1.Name = "DhProperties1"
        Me.DhProperties1.Size = New System.Drawing.Size(279, 36)
        '
        'DhProperties2
        '
        Me.DhProperties2.Location = New System.Drawing.Point(10, 60)
        Me.DhProperties2.Name = "DhProperties2"
        Me.DhProperties2.Size = New System.Drawing.Size(279, 36)
        '
        'DhProperties3
        '
        Me.DhProperties3.Location = New System.Drawing.Point(10, 100)
        Me.DhProperties3.Name = "DhProperties3"
        Me.DhProperties3.Size = New System.Drawing.Size(279, 36)
        '
        'gbDL
        '
        Me.gbDL.Controls.Add(Me.Label95)
        Me.gbDL.Controls.Add(Me.n_r)
        Me.gbDL.Controls.Add(Me.Label96)
        Me.gbDL.Controls.Add(Me.n_t)
        Me.gbDL.Location = New System.Drawing.Point(6, 152)
        Me.gbDL.Name = "gbDL"
        Me.gbDL.Size = New System.Drawing.Size(300, 54)
        Me.gbDL.Text = "道魂点数"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(10, 24)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(53, 12)
        Me.Label95.Text = "道魂点数"
        '
        'n_r
        '
        Me.n_r.Location = New System.Drawing.Point(70, 20)
        Me.n_r.Name = "n_r"
        Me.n_r.Size = New System.Drawing.Size(70, 21)
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(150, 24)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(29, 12)
        Me.Label96.Text = "上限"
        '
        'n_t
        '
        Me.n_t.Location = New System.Drawing.Point(185, 20)
        Me.n_t.Name = "n_t"
        Me.n_t.Size = New System.Drawing.Size(70, 21)
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(6, 212)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(173, 12)
        Me.Label99.Text = "境界达到飞升后期方可编辑道魂"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(6, 242)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(29, 12)
        Me.Label97.Text = "体质"
        '
        'cbSH
        '
        Me.cbSH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSH.Location = New System.Drawing.Point(46, 238)
        Me.cbSH.Name = "cbSH"
        Me.cbSH.Size = New System.Drawing.Size(150, 20)
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(6, 266)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(173, 12)
        Me.Label98.Text = "境界达到渡劫后期方可修改体质"
        '
        'gbTeleport
        '
        Me.gbTeleport.Controls.Add(Me.Label62)
        Me.gbTeleport.Controls.Add(Me.tbCurrX)
        Me.gbTeleport.Controls.Add(Me.tbCurrY)
        Me.gbTeleport.Controls.Add(Me.cbTeleport)
        Me.gbTeleport.Controls.Add(Me.Label56)
        Me.gbTeleport.Controls.Add(Me.root_t)
        Me.gbTeleport.Controls.Add(Me.root_y)
        Me.gbTeleport.Location = New System.Drawing.Point(6, 290)
        Me.gbTeleport.Name = "gbTeleport"
        Me.gbTeleport.Size = New System.Drawing.Size(300, 110)
        Me.gbTeleport.Text = "传送"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(10, 24)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(53, 12)
        Me.Label62.Text = "当前位置"
        '
        'tbCurrX
        '
        Me.tbCurrX.Location = New System.Drawing.Point(70, 20)
        Me.tbCurrX.Name = "tbCurrX"
        Me.tbCurrX.ReadOnly = True
        Me.tbCurrX.Size = New System.Drawing.Size(70, 21)
        '
        'tbCurrY
        '
        Me.tbCurrY.Location = New System.Drawing.Point(145, 20)
        Me.tbCurrY.Name = "tbCurrY"
        Me.tbCurrY.ReadOnly = True
        Me.tbCurrY.Size = New System.Drawing.Size(70, 21)
        '
        'cbTeleport
        '
        Me.cbTeleport.AutoSize = True
        Me.cbTeleport.Location = New System.Drawing.Point(10, 50)
        Me.cbTeleport.Name = "cbTeleport"
        Me.cbTeleport.Size = New System.Drawing.Size(108, 16)
        Me.cbTeleport.Text = "传送到目标位置"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 80)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(53, 12)
        Me.Label56.Text = "目标位置"
        '
        'root_t
        '
        Me.root_t.Enabled = False
        Me.root_t.Location = New System.Drawing.Point(70, 76)
        Me.root_t.Name = "root_t"
        Me.root_t.Size = New System.Drawing.Size(70, 21)
        '
        'root_y
        '
        Me.root_y.Enabled = False
        Me.root_y.Location = New System.Drawing.Point(145, 76)
        Me.root_y.Name = "root_y"
        Me.root_y.Size = New System.Drawing.Size(70, 21)
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(320, 10)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(29, 12)
        Me.Label68.Text = "视野"
        '
        'tbPlayerView
        '
        Me.tbPlayerView.Location = New System.Drawing.Point(380, 6)
        Me.tbPlayerView.Name = "tbPlayerView"
        Me.tbPlayerView.Size = New System.Drawing.Size(100, 21)
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(320, 38)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(29, 12)
        Me.Label69.Text = "难度"
        '
        'cbDifficulty
        '
        Me.cbDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDifficulty.Items.AddRange(New Object() {"简单", "普通", "困难", "极难"})
        Me.cbDifficulty.Location = New System.Drawing.Point(380, 34)
        Me.cbDifficulty.Name = "cbDifficulty"
        Me.cbDifficulty.Size = New System.Drawing.Size(100, 20)
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(320, 68)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(41, 12)
        Me.Label106.Text = "魂导器"
        '
        'pAnimaWeapon
        '
        Me.pAnimaWeapon.Controls.Add(Me.rb_animaWeapon_1)
        Me.pAnimaWeapon.Controls.Add(Me.rb_animaWeapon_2)
        Me.pAnimaWeapon.Location = New System.Drawing.Point(380, 62)
        Me.pAnimaWeapon.Name = "pAnimaWeapon"
        Me.pAnimaWeapon.Size = New System.Drawing.Size(200, 24)
        '
        'rb_animaWeapon_1
        '
        Me.rb_animaWeapon_1.AutoSize = True
        Me.rb_animaWeapon_1.Location = New System.Drawing.Point(0, 4)
        Me.rb_animaWeapon_1.Name = "rb_animaWeapon_1"
        Me.rb_animaWeapon_1.Size = New System.Drawing.Size(48, 16)
        Me.rb_animaWeapon_1.Text = "复活"
        '
        'rb_animaWeapon_2
        '
        Me.rb_animaWeapon_2.AutoSize = True
        Me.rb_animaWeapon_2.Location = New System.Drawing.Point(80, 4)
        Me.rb_animaWeapon_2.Name = "rb_animaWeapon_2"
        Me.rb_animaWeapon_2.Size = New System.Drawing.Size(48, 16)
        Me.rb_animaWeapon_2.Text = "神眼"
        '
        'pAnimaDetails
        '
        Me.pAnimaDetails.Controls.Add(Me.Label70)
        Me.pAnimaDetails.Controls.Add(Me.tbresurgeCount)
        Me.pAnimaDetails.Controls.Add(Me.cbEyeDamaged)
        Me.pAnimaDetails.Controls.Add(Me.btnEyeFull)
        Me.pAnimaDetails.Location = New System.Drawing.Point(320, 92)
        Me.pAnimaDetails.Name = "pAnimaDetails"
        Me.pAnimaDetails.Size = New System.Drawing.Size(300, 60)
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(0, 6)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(53, 12)
        Me.Label70.Text = "复活次数"
        '
        'tbresurgeCount
        '
        Me.tbresurgeCount.Location = New System.Drawing.Point(60, 2)
        Me.tbresurgeCount.Name = "tbresurgeCount"
        Me.tbresurgeCount.Size = New System.Drawing.Size(80, 21)
        '
        'cbEyeDamaged
        '
        Me.cbEyeDamaged.AutoSize = True
        Me.cbEyeDamaged.Location = New System.Drawing.Point(0, 36)
        Me.cbEyeDamaged.Name = "cbEyeDamaged"
        Me.cbEyeDamaged.Size = New System.Drawing.Size(72, 16)
        Me.cbEyeDamaged.Text = "神眼受损"
        '
        'btnEyeFull
        '
        Me.btnEyeFull.Location = New System.Drawing.Point(100, 31)
        Me.btnEyeFull.Name = "btnEyeFull"
        Me.btnEyeFull.Size = New System.Drawing.Size(100, 25)
        Me.btnEyeFull.Text = "神眼充满"
        '
        'gbReversed
        '
        Me.gbReversed.Controls.Add(Me.btnDumpCurrentUnit)
        Me.gbReversed.Location = New System.Drawing.Point(320, 170)
        Me.gbReversed.Name = "gbReversed"
        Me.gbReversed.Size = New System.Drawing.Size(260, 62)
        Me.gbReversed.Text = "数据查看"
        '
        'btnDumpCurrentUnit
        '
        Me.btnDumpCurrentUnit.Location = New System.Drawing.Point(10, 22)
        Me.btnDumpCurrentUnit.Name = "btnDumpCurrentUnit"
        Me.btnDumpCurrentUnit.Size = New System.Drawing.Size(240, 28)
        Me.btnDumpCurrentUnit.Text = "输出当前角色数据"
        '
        'gbMemReader
        '
        Me.gbMemReader.Controls.Add(Me.btnDumpCurrNoFormat)
        Me.gbMemReader.Location = New System.Drawing.Point(320, 238)
        Me.gbMemReader.Name = "gbMemReader"
        Me.gbMemReader.Size = New System.Drawing.Size(260, 62)
        Me.gbMemReader.Text = "原始数据"
        '
        'btnDumpCurrNoFormat
        '
        Me.btnDumpCurrNoFormat.Location = New System.Drawing.Point(10, 22)
        Me.btnDumpCurrNoFormat.Name = "btnDumpCurrNoFormat"
        Me.btnDumpCurrNoFormat.Size = New System.Drawing.Size(240, 28)
        Me.btnDumpCurrNoFormat.Text = "输出当前角色数据(无格式)"
        '
        'tpAppearance
        '
        Me.tpAppearance.Controls.Add(Me.gbUnitAppearance)
        Me.tpAppearance.Controls.Add(Me.gbBattleAppearance)
        Me.tpAppearance.Location = New System.Drawing.Point(4, 22)
        Me.tpAppearance.Name = "tpAppearance"
        Me.tpAppearance.Size = New System.Drawing.Size(886, 540)
        Me.tpAppearance.Text = "外观"
        '
        'gbUnitAppearance
        '
        Me.gbUnitAppearance.Controls.Add(Me.Label85)
        Me.gbUnitAppearance.Controls.Add(Me.cbBaseAppearanceGender)
        Me.gbUnitAppearance.Controls.Add(Me.Label65)
        Me.gbUnitAppearance.Controls.Add(Me.e_w)
        Me.gbUnitAppearance.Controls.Add(Me.Label72)
        Me.gbUnitAppearance.Controls.Add(Me.e_e)
        Me.gbUnitAppearance.Controls.Add(Me.Label66)
        Me.gbUnitAppearance.Controls.Add(Me.e_r)
        Me.gbUnitAppearance.Controls.Add(Me.Label77)
        Me.gbUnitAppearance.Controls.Add(Me.e_t)
        Me.gbUnitAppearance.Controls.Add(Me.Label74)
        Me.gbUnitAppearance.Controls.Add(Me.e_y)
        Me.gbUnitAppearance.Controls.Add(Me.Label73)
        Me.gbUnitAppearance.Controls.Add(Me.e_u)
        Me.gbUnitAppearance.Controls.Add(Me.Label76)
        Me.gbUnitAppearance.Controls.Add(Me.e_i)
        Me.gbUnitAppearance.Controls.Add(Me.Label75)
        Me.gbUnitAppearance.Controls.Add(Me.e_o)
        Me.gbUnitAppearance.Controls.Add(Me.Label79)
        Me.gbUnitAppearance.Controls.Add(Me.e_p)
        Me.gbUnitAppearance.Controls.Add(Me.Label78)
        Me.gbUnitAppearance.Controls.Add(Me.e_a)
        Me.gbUnitAppearance.Controls.Add(Me.Label80)
        Me.gbUnitAppearance.Controls.Add(Me.e_d)
        Me.gbUnitAppearance.Controls.Add(Me.Label63)
        Me.gbUnitAppearance.Controls.Add(Me.e_f)
        Me.gbUnitAppearance.Controls.Add(Me.Label92)
        Me.gbUnitAppearance.Controls.Add(Me.e_g)
        Me.gbUnitAppearance.Location = New System.Drawing.Point(6, 6)
        Me.gbUnitAppearance.Name = "gbUnitAppearance"
        Me.gbUnitAppearance.Size = New System.Drawing.Size(434, 174)
        Me.gbUnitAppearance.Text = "外观"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(8, 24)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(29, 12)
        Me.Label85.Text = "性别"
        '
        'cbBaseAppearanceGender
        '
        Me.cbBaseAppearanceGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaseAppearanceGender.Items.AddRange(New Object() {"男", "女"})
        Me.cbBaseAppearanceGender.Location = New System.Drawing.Point(50, 20)
        Me.cbBaseAppearanceGender.Name = "cbBaseAppearanceGender"
        Me.cbBaseAppearanceGender.Size = New System.Drawing.Size(100, 20)
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(8, 54)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(11, 12)
        Me.Label65.Text = "w"
        '
        'e_w
        '
        Me.e_w.Location = New System.Drawing.Point(28, 50)
        Me.e_w.Name = "e_w"
        Me.e_w.Size = New System.Drawing.Size(78, 21)
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(114, 54)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(11, 12)
        Me.Label72.Text = "e"
        '
        'e_e
        '
        Me.e_e.Location = New System.Drawing.Point(134, 50)
        Me.e_e.Name = "e_e"
        Me.e_e.Size = New System.Drawing.Size(78, 21)
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(220, 54)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(11, 12)
        Me.Label66.Text = "r"
        '
        'e_r
        '
        Me.e_r.Location = New System.Drawing.Point(240, 50)
        Me.e_r.Name = "e_r"
        Me.e_r.Size = New System.Drawing.Size(78, 21)
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(326, 54)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(11, 12)
        Me.Label77.Text = "t"
        '
        'e_t
        '
        Me.e_t.Location = New System.Drawing.Point(346, 50)
        Me.e_t.Name = "e_t"
        Me.e_t.Size = New System.Drawing.Size(78, 21)
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(8, 82)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(11, 12)
        Me.Label74.Text = "y"
        '
        'e_y
        '
        Me.e_y.Location = New System.Drawing.Point(28, 78)
        Me.e_y.Name = "e_y"
        Me.e_y.Size = New System.Drawing.Size(78, 21)
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(114, 82)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(11, 12)
        Me.Label73.Text = "u"
        '
        'e_u
        '
        Me.e_u.Location = New System.Drawing.Point(134, 78)
        Me.e_u.Name = "e_u"
        Me.e_u.Size = New System.Drawing.Size(78, 21)
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(220, 82)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(11, 12)
        Me.Label76.Text = "i"
        '
        'e_i
        '
        Me.e_i.Location = New System.Drawing.Point(240, 78)
        Me.e_i.Name = "e_i"
        Me.e_i.Size = New System.Drawing.Size(78, 21)
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(326, 82)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(11, 12)
        Me.Label75.Text = "o"
        '
        'e_o
        '
        Me.e_o.Location = New System.Drawing.Point(346, 78)
        Me.e_o.Name = "e_o"
        Me.e_o.Size = New System.Drawing.Size(78, 21)
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(8, 110)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(11, 12)
        Me.Label79.Text = "p"
        '
        'e_p
        '
        Me.e_p.Location = New System.Drawing.Point(28, 106)
        Me.e_p.Name = "e_p"
        Me.e_p.Size = New System.Drawing.Size(78, 21)
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(114, 110)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(11, 12)
        Me.Label78.Text = "a"
        '
        'e_a
        '
        Me.e_a.Location = New System.Drawing.Point(134, 106)
        Me.e_a.Name = "e_a"
        Me.e_a.Size = New System.Drawing.Size(78, 21)
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(220, 110)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(11, 12)
        Me.Label80.Text = "d"
        '
        'e_d
        '
        Me.e_d.Location = New System.Drawing.Point(240, 106)
        Me.e_d.Name = "e_d"
        Me.e_d.Size = New System.Drawing.Size(78, 21)
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(326, 110)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(11, 12)
        Me.Label63.Text = "f"
        '
        'e_f
        '
        Me.e_f.Location = New System.Drawing.Point(346, 106)
        Me.e_f.Name = "e_f"
        Me.e_f.Size = New System.Drawing.Size(78, 21)
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(8, 138)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(11, 12)
        Me.Label92.Text = "g"
        '
        'e_g
        '
        Me.e_g.Location = New System.Drawing.Point(28, 134)
        Me.e_g.Name = "e_g"
        Me.e_g.Size = New System.Drawing.Size(78, 21)
        '
        'gbBattleAppearance
        '
        Me.gbBattleAppearance.Controls.Add(Me.Label86)
        Me.gbBattleAppearance.Controls.Add(Me.cbBattleAppearanceGender)
        Me.gbBattleAppearance.Controls.Add(Me.Label82)
        Me.gbBattleAppearance.Controls.Add(Me.w_w)
        Me.gbBattleAppearance.Controls.Add(Me.Label83)
        Me.gbBattleAppearance.Controls.Add(Me.w_e)
        Me.gbBattleAppearance.Controls.Add(Me.Label81)
        Me.gbBattleAppearance.Controls.Add(Me.w_r)
        Me.gbBattleAppearance.Controls.Add(Me.Label84)
        Me.gbBattleAppearance.Controls.Add(Me.w_t)
        Me.gbBattleAppearance.Location = New System.Drawing.Point(446, 6)
        Me.gbBattleAppearance.Name = "gbBattleAppearance"
        Me.gbBattleAppearance.Size = New System.Drawing.Size(434, 174)
        Me.gbBattleAppearance.Text = "战斗外观"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(8, 24)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(29, 12)
        Me.Label86.Text = "性别"
        '
        'cbBattleAppearanceGender
        '
        Me.cbBattleAppearanceGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBattleAppearanceGender.Items.AddRange(New Object() {"男", "女"})
        Me.cbBattleAppearanceGender.Location = New System.Drawing.Point(50, 20)
        Me.cbBattleAppearanceGender.Name = "cbBattleAppearanceGender"
        Me.cbBattleAppearanceGender.Size = New System.Drawing.Size(100, 20)
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(8, 54)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(11, 12)
        Me.Label82.Text = "w"
        '
        'w_w
        '
        Me.w_w.Location = New System.Drawing.Point(28, 50)
        Me.w_w.Name = "w_w"
        Me.w_w.Size = New System.Drawing.Size(78, 21)
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(114, 54)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(11, 12)
        Me.Label83.Text = "e"
        '
        'w_e
        '
        Me.w_e.Location = New System.Drawing.Point(134, 50)
        Me.w_e.Name = "w_e"
        Me.w_e.Size = New System.Drawing.Size(78, 21)
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(220, 54)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(11, 12)
        Me.Label81.Text = "r"
        '
        'w_r
        '
        Me.w_r.Location = New System.Drawing.Point(240, 50)
        Me.w_r.Name = "w_r"
        Me.w_r.Size = New System.Drawing.Size(78, 21)
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(326, 54)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(11, 12)
        Me.Label84.Text = "t"
        '
        'w_t
        '
        Me.w_t.Location = New System.Drawing.Point(346, 50)
        Me.w_t.Name = "w_t"
        Me.w_t.Size = New System.Drawing.Size(78, 21)
        '
        'btnApplyAllModify
        '
        Me.btnApplyAllModify.Location = New System.Drawing.Point(747, 573)
        Me.btnApplyAllModify.Name = "btnApplyAllModify"
        Me.btnApplyAllModify.Size = New System.Drawing.Size(150, 30)
        Me.btnApplyAllModify.Text = "应用所有修改"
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
        'UnitProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.btnApplyAllModify)
        Me.Name = "UnitProperties"
        Me.Size = New System.Drawing.Size(900, 606)
        Me.tcMain.ResumeLayout(False)
        Me.tpProperties.ResumeLayout(False)
        Me.tpProperties.PerformLayout()
        Me.gbSetting.ResumeLayout(False)
        Me.gbSetting.PerformLayout()
        Me.gbExtra.ResumeLayout(False)
        Me.gbExtra.PerformLayout()
        Me.gbLucks.ResumeLayout(False)
        Me.gbLucks.PerformLayout()
        Me.gbAddLuck.ResumeLayout(False)
        Me.gbAddLuck.PerformLayout()
        Me.gbTalent.ResumeLayout(False)
        Me.gbTalent.PerformLayout()
        Me.pUnitType.ResumeLayout(False)
        Me.pUnitType.PerformLayout()
        Me.gbExLuck.ResumeLayout(False)
        Me.gbExLuck.PerformLayout()
        Me.gbExtendedAddLucks.ResumeLayout(False)
        Me.gbExtendedAddLucks.PerformLayout()
        Me.gbTaoistTitle.ResumeLayout(False)
        Me.gbTaoistTitle.PerformLayout()
        Me.gbBase.ResumeLayout(False)
        Me.gbBase.PerformLayout()
        Me.tpSkills.ResumeLayout(False)
        Me.tpSkills.PerformLayout()
        Me.gbEquipSkill.ResumeLayout(False)
        Me.gbEquipSkill.PerformLayout()
        Me.tpItems.ResumeLayout(False)
        Me.tpItems.PerformLayout()
        Me.gbSkillBook.ResumeLayout(False)
        Me.gbSkillBook.PerformLayout()
        Me.tcItemCata.ResumeLayout(False)
        Me.tpPill.ResumeLayout(False)
        Me.tpPill.PerformLayout()
        Me.tpBook.ResumeLayout(False)
        Me.tpBook.PerformLayout()
        Me.tpEquipment.ResumeLayout(False)
        Me.tpEquipment.PerformLayout()
        Me.tpMaterial.ResumeLayout(False)
        Me.tpMaterial.PerformLayout()
        Me.tpTrail.ResumeLayout(False)
        Me.tpTrail.PerformLayout()
        Me.tpOther.ResumeLayout(False)
        Me.tpOther.PerformLayout()
        Me.gbInventory.ResumeLayout(False)
        Me.gbInventory.PerformLayout()
        Me.gbStorage.ResumeLayout(False)
        Me.gbStorage.PerformLayout()
        Me.tpRelation.ResumeLayout(False)
        Me.tpRelation.PerformLayout()
        Me.gbRelationTo.ResumeLayout(False)
        Me.gbRelationTo.PerformLayout()
        Me.gbUnitInfo.ResumeLayout(False)
        Me.gbUnitInfo.PerformLayout()
        Me.gbRelation.ResumeLayout(False)
        Me.gbRelation.PerformLayout()
        Me.gbMarkUnit.ResumeLayout(False)
        Me.gbMarkUnit.PerformLayout()
        Me.tpField.ResumeLayout(False)
        Me.tpField.PerformLayout()
        Me.gbDH.ResumeLayout(False)
        Me.gbDH.PerformLayout()
        Me.gbDL.ResumeLayout(False)
        Me.gbDL.PerformLayout()
        Me.gbTeleport.ResumeLayout(False)
        Me.gbTeleport.PerformLayout()
        Me.pAnimaWeapon.ResumeLayout(False)
        Me.pAnimaWeapon.PerformLayout()
        Me.pAnimaDetails.ResumeLayout(False)
        Me.pAnimaDetails.PerformLayout()
        Me.gbReversed.ResumeLayout(False)
        Me.gbReversed.PerformLayout()
        Me.gbMemReader.ResumeLayout(False)
        Me.gbMemReader.PerformLayout()
        Me.tpAppearance.ResumeLayout(False)
        Me.tpAppearance.PerformLayout()
        Me.gbUnitAppearance.ResumeLayout(False)
        Me.gbUnitAppearance.PerformLayout()
        Me.gbBattleAppearance.ResumeLayout(False)
        Me.gbBattleAppearance.PerformLayout()
        Me.cmsEditRelationShip.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpProperties As System.Windows.Forms.TabPage
    Friend WithEvents tpSkills As System.Windows.Forms.TabPage
    Friend WithEvents tpItems As System.Windows.Forms.TabPage
    Friend WithEvents tpRelation As System.Windows.Forms.TabPage
    Friend WithEvents gbAddLuck As System.Windows.Forms.GroupBox
    Friend WithEvents cbAddLuck_8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbAddLuck_0 As System.Windows.Forms.ComboBox
    Friend WithEvents lblLV1 As System.Windows.Forms.Label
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
    Friend WithEvents q_h As System.Windows.Forms.ComboBox
    Friend WithEvents q_g As System.Windows.Forms.ComboBox
    Friend WithEvents q_f As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents q_u As System.Windows.Forms.TextBox
    Friend WithEvents q_y As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents q_k As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents q_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents q_m As System.Windows.Forms.TextBox
    Friend WithEvents q_n As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents q_b As System.Windows.Forms.TextBox
    Friend WithEvents q_v As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents q_c As System.Windows.Forms.TextBox
    Friend WithEvents q_x As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents q_6 As System.Windows.Forms.TextBox
    Friend WithEvents q_5 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents q_z As System.Windows.Forms.TextBox
    Friend WithEvents q_l As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents q_qc As System.Windows.Forms.TextBox
    Friend WithEvents q_qx As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents q_qq As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents q_8 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents q_qw As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents q_9 As System.Windows.Forms.TextBox
End Class
