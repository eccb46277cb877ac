<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewSchoolProperties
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnApplyModify = New System.Windows.Forms.Button()
        Me.gbBaseInfo = New System.Windows.Forms.GroupBox()
        Me.gbResource = New System.Windows.Forms.GroupBox()
        Me.tbReputation = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbFate = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbStand = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbMine = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbMedicina = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbProsperous = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbManor = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Item2_Type2 = New System.Windows.Forms.ComboBox()
        Me.Item2_Type1 = New System.Windows.Forms.ComboBox()
        Me.Item1_Type2 = New System.Windows.Forms.ComboBox()
        Me.Item1_Type1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbLoyal = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbSchoolFixedName = New System.Windows.Forms.TextBox()
        Me.tbSchoolFixedName_Modified = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbSchoolFixedAreaName_Modified = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbSchoolFixedAreaName = New System.Windows.Forms.TextBox()
        Me.tbSchoolSysName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbEx = New System.Windows.Forms.GroupBox()
        Me.cbDefaultDepartment = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAddPlayerAllLover = New System.Windows.Forms.Button()
        Me.tcRoot = New System.Windows.Forms.TabControl()
        Me.tpSchoolUnits = New System.Windows.Forms.TabPage()
        Me.olvSchoolUnitList = New BrightIdeasSoftware.ObjectListView()
        Me.olvcolRole = New BrightIdeasSoftware.OLVColumn()
        Me.olvcolPost = New BrightIdeasSoftware.OLVColumn()
        Me.olvcolDisplayName = New BrightIdeasSoftware.OLVColumn()
        Me.olvcolGender = New BrightIdeasSoftware.OLVColumn()
        Me.olvcolLevel = New BrightIdeasSoftware.OLVColumn()
        Me.olvcolIsLover = New BrightIdeasSoftware.OLVColumn()
        Me.olvcolGenius = New BrightIdeasSoftware.OLVColumn()
        Me.btnDumper = New System.Windows.Forms.Button()
        Me.btnDumperOrg = New System.Windows.Forms.Button()
        Me.btnDump1003 = New System.Windows.Forms.Button()
        Me.btnTestDeleteElder = New System.Windows.Forms.Button()
        Me.btnMergeTesting = New System.Windows.Forms.Button()
        Me.btnTestSlogan = New System.Windows.Forms.Button()
        Me.gbBaseInfo.SuspendLayout()
        Me.gbResource.SuspendLayout()
        Me.gbEx.SuspendLayout()
        Me.tcRoot.SuspendLayout()
        Me.tpSchoolUnits.SuspendLayout()
        CType(Me.olvSchoolUnitList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnApplyModify
        '
        Me.btnApplyModify.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyModify.Location = New System.Drawing.Point(738, 483)
        Me.btnApplyModify.Name = "btnApplyModify"
        Me.btnApplyModify.Size = New System.Drawing.Size(130, 28)
        Me.btnApplyModify.TabIndex = 15
        Me.btnApplyModify.Text = "应用宗门修改"
        Me.btnApplyModify.UseVisualStyleBackColor = True
        '
        'gbBaseInfo
        '
        Me.gbBaseInfo.Controls.Add(Me.gbResource)
        Me.gbBaseInfo.Controls.Add(Me.tbSchoolFixedName)
        Me.gbBaseInfo.Controls.Add(Me.tbSchoolFixedName_Modified)
        Me.gbBaseInfo.Controls.Add(Me.Label1)
        Me.gbBaseInfo.Controls.Add(Me.tbSchoolFixedAreaName_Modified)
        Me.gbBaseInfo.Controls.Add(Me.Label10)
        Me.gbBaseInfo.Controls.Add(Me.Label9)
        Me.gbBaseInfo.Controls.Add(Me.tbSchoolFixedAreaName)
        Me.gbBaseInfo.Controls.Add(Me.tbSchoolSysName)
        Me.gbBaseInfo.Controls.Add(Me.Label3)
        Me.gbBaseInfo.Location = New System.Drawing.Point(3, 3)
        Me.gbBaseInfo.Name = "gbBaseInfo"
        Me.gbBaseInfo.Size = New System.Drawing.Size(864, 97)
        Me.gbBaseInfo.TabIndex = 16
        Me.gbBaseInfo.TabStop = False
        Me.gbBaseInfo.Text = "基本信息"
        '
        'gbResource
        '
        Me.gbResource.Controls.Add(Me.tbReputation)
        Me.gbResource.Controls.Add(Me.Label15)
        Me.gbResource.Controls.Add(Me.cbFate)
        Me.gbResource.Controls.Add(Me.Label14)
        Me.gbResource.Controls.Add(Me.cbStand)
        Me.gbResource.Controls.Add(Me.Label13)
        Me.gbResource.Controls.Add(Me.tbMine)
        Me.gbResource.Controls.Add(Me.Label12)
        Me.gbResource.Controls.Add(Me.tbMedicina)
        Me.gbResource.Controls.Add(Me.Label11)
        Me.gbResource.Controls.Add(Me.tbProsperous)
        Me.gbResource.Controls.Add(Me.Label8)
        Me.gbResource.Controls.Add(Me.tbManor)
        Me.gbResource.Controls.Add(Me.Label7)
        Me.gbResource.Controls.Add(Me.Item2_Type2)
        Me.gbResource.Controls.Add(Me.Item2_Type1)
        Me.gbResource.Controls.Add(Me.Item1_Type2)
        Me.gbResource.Controls.Add(Me.Item1_Type1)
        Me.gbResource.Controls.Add(Me.Label6)
        Me.gbResource.Controls.Add(Me.Label5)
        Me.gbResource.Controls.Add(Me.tbLoyal)
        Me.gbResource.Controls.Add(Me.Label4)
        Me.gbResource.Location = New System.Drawing.Point(232, 8)
        Me.gbResource.Name = "gbResource"
        Me.gbResource.Size = New System.Drawing.Size(625, 82)
        Me.gbResource.TabIndex = 15
        Me.gbResource.TabStop = False
        '
        'tbReputation
        '
        Me.tbReputation.Location = New System.Drawing.Point(283, 10)
        Me.tbReputation.Name = "tbReputation"
        Me.tbReputation.Size = New System.Drawing.Size(37, 21)
        Me.tbReputation.TabIndex = 21
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(249, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "荣誉"
        '
        'cbFate
        '
        Me.cbFate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFate.FormattingEnabled = True
        Me.cbFate.Location = New System.Drawing.Point(537, 56)
        Me.cbFate.Name = "cbFate"
        Me.cbFate.Size = New System.Drawing.Size(82, 20)
        Me.cbFate.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(502, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "灵阁"
        '
        'cbStand
        '
        Me.cbStand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStand.FormattingEnabled = True
        Me.cbStand.Items.AddRange(New Object() {"正", "魔"})
        Me.cbStand.Location = New System.Drawing.Point(537, 34)
        Me.cbStand.Name = "cbStand"
        Me.cbStand.Size = New System.Drawing.Size(82, 20)
        Me.cbStand.TabIndex = 17
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(503, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "立场"
        '
        'tbMine
        '
        Me.tbMine.Location = New System.Drawing.Point(437, 10)
        Me.tbMine.Name = "tbMine"
        Me.tbMine.Size = New System.Drawing.Size(37, 21)
        Me.tbMine.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(403, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "矿材"
        '
        'tbMedicina
        '
        Me.tbMedicina.Location = New System.Drawing.Point(360, 10)
        Me.tbMedicina.Name = "tbMedicina"
        Me.tbMedicina.Size = New System.Drawing.Size(37, 21)
        Me.tbMedicina.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(326, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "药材"
        '
        'tbProsperous
        '
        Me.tbProsperous.Location = New System.Drawing.Point(121, 10)
        Me.tbProsperous.Name = "tbProsperous"
        Me.tbProsperous.Size = New System.Drawing.Size(37, 21)
        Me.tbProsperous.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(169, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "安定"
        '
        'tbManor
        '
        Me.tbManor.Location = New System.Drawing.Point(204, 10)
        Me.tbManor.Name = "tbManor"
        Me.tbManor.Size = New System.Drawing.Size(37, 21)
        Me.tbManor.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(87, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "繁荣"
        '
        'Item2_Type2
        '
        Me.Item2_Type2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Item2_Type2.FormattingEnabled = True
        Me.Item2_Type2.Location = New System.Drawing.Point(272, 57)
        Me.Item2_Type2.Name = "Item2_Type2"
        Me.Item2_Type2.Size = New System.Drawing.Size(224, 20)
        Me.Item2_Type2.TabIndex = 7
        '
        'Item2_Type1
        '
        Me.Item2_Type1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Item2_Type1.FormattingEnabled = True
        Me.Item2_Type1.Location = New System.Drawing.Point(42, 57)
        Me.Item2_Type1.Name = "Item2_Type1"
        Me.Item2_Type1.Size = New System.Drawing.Size(224, 20)
        Me.Item2_Type1.TabIndex = 6
        '
        'Item1_Type2
        '
        Me.Item1_Type2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Item1_Type2.FormattingEnabled = True
        Me.Item1_Type2.Location = New System.Drawing.Point(272, 34)
        Me.Item1_Type2.Name = "Item1_Type2"
        Me.Item1_Type2.Size = New System.Drawing.Size(224, 20)
        Me.Item1_Type2.TabIndex = 5
        '
        'Item1_Type1
        '
        Me.Item1_Type1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Item1_Type1.FormattingEnabled = True
        Me.Item1_Type1.Location = New System.Drawing.Point(42, 34)
        Me.Item1_Type1.Name = "Item1_Type1"
        Me.Item1_Type1.Size = New System.Drawing.Size(224, 20)
        Me.Item1_Type1.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "门规"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "特性"
        '
        'tbLoyal
        '
        Me.tbLoyal.Location = New System.Drawing.Point(42, 10)
        Me.tbLoyal.Name = "tbLoyal"
        Me.tbLoyal.Size = New System.Drawing.Size(37, 21)
        Me.tbLoyal.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "忠诚"
        '
        'tbSchoolFixedName
        '
        Me.tbSchoolFixedName.Location = New System.Drawing.Point(153, 34)
        Me.tbSchoolFixedName.Name = "tbSchoolFixedName"
        Me.tbSchoolFixedName.ReadOnly = True
        Me.tbSchoolFixedName.Size = New System.Drawing.Size(73, 21)
        Me.tbSchoolFixedName.TabIndex = 13
        Me.tbSchoolFixedName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tbSchoolFixedName.Visible = False
        '
        'tbSchoolFixedName_Modified
        '
        Me.tbSchoolFixedName_Modified.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbSchoolFixedName_Modified.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tbSchoolFixedName_Modified.ForeColor = System.Drawing.Color.Blue
        Me.tbSchoolFixedName_Modified.Location = New System.Drawing.Point(153, 57)
        Me.tbSchoolFixedName_Modified.Name = "tbSchoolFixedName_Modified"
        Me.tbSchoolFixedName_Modified.Size = New System.Drawing.Size(73, 21)
        Me.tbSchoolFixedName_Modified.TabIndex = 12
        Me.tbSchoolFixedName_Modified.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "修改为:"
        Me.Label1.Visible = False
        '
        'tbSchoolFixedAreaName_Modified
        '
        Me.tbSchoolFixedAreaName_Modified.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbSchoolFixedAreaName_Modified.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tbSchoolFixedAreaName_Modified.ForeColor = System.Drawing.Color.Blue
        Me.tbSchoolFixedAreaName_Modified.Location = New System.Drawing.Point(79, 57)
        Me.tbSchoolFixedAreaName_Modified.Name = "tbSchoolFixedAreaName_Modified"
        Me.tbSchoolFixedAreaName_Modified.Size = New System.Drawing.Size(73, 21)
        Me.tbSchoolFixedAreaName_Modified.TabIndex = 10
        Me.tbSchoolFixedAreaName_Modified.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(59, 12)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "自订名称:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 12)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "默认名称:"
        '
        'tbSchoolFixedAreaName
        '
        Me.tbSchoolFixedAreaName.Location = New System.Drawing.Point(79, 34)
        Me.tbSchoolFixedAreaName.Name = "tbSchoolFixedAreaName"
        Me.tbSchoolFixedAreaName.ReadOnly = True
        Me.tbSchoolFixedAreaName.Size = New System.Drawing.Size(73, 21)
        Me.tbSchoolFixedAreaName.TabIndex = 7
        Me.tbSchoolFixedAreaName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tbSchoolFixedAreaName.Visible = False
        '
        'tbSchoolSysName
        '
        Me.tbSchoolSysName.Location = New System.Drawing.Point(79, 12)
        Me.tbSchoolSysName.Name = "tbSchoolSysName"
        Me.tbSchoolSysName.ReadOnly = True
        Me.tbSchoolSysName.Size = New System.Drawing.Size(147, 21)
        Me.tbSchoolSysName.TabIndex = 6
        Me.tbSchoolSysName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(14, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "如修改,左为分舵名,右为宗派名"
        '
        'gbEx
        '
        Me.gbEx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbEx.Controls.Add(Me.cbDefaultDepartment)
        Me.gbEx.Controls.Add(Me.Label2)
        Me.gbEx.Controls.Add(Me.btnAddPlayerAllLover)
        Me.gbEx.Location = New System.Drawing.Point(731, 6)
        Me.gbEx.Name = "gbEx"
        Me.gbEx.Size = New System.Drawing.Size(122, 342)
        Me.gbEx.TabIndex = 18
        Me.gbEx.TabStop = False
        Me.gbEx.Text = "特殊操作"
        '
        'cbDefaultDepartment
        '
        Me.cbDefaultDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDefaultDepartment.FormattingEnabled = True
        Me.cbDefaultDepartment.Items.AddRange(New Object() {"招贤堂", "巡查堂", "外务堂", "贮宝堂", "修筑堂"})
        Me.cbDefaultDepartment.Location = New System.Drawing.Point(36, 317)
        Me.cbDefaultDepartment.Name = "cbDefaultDepartment"
        Me.cbDefaultDepartment.Size = New System.Drawing.Size(80, 20)
        Me.cbDefaultDepartment.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 321)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "堂口"
        '
        'btnAddPlayerAllLover
        '
        Me.btnAddPlayerAllLover.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPlayerAllLover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddPlayerAllLover.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnAddPlayerAllLover.Location = New System.Drawing.Point(6, 267)
        Me.btnAddPlayerAllLover.Name = "btnAddPlayerAllLover"
        Me.btnAddPlayerAllLover.Size = New System.Drawing.Size(110, 46)
        Me.btnAddPlayerAllLover.TabIndex = 0
        Me.btnAddPlayerAllLover.Text = "一键添加主角所有道侣到宗门"
        Me.btnAddPlayerAllLover.UseVisualStyleBackColor = True
        '
        'tcRoot
        '
        Me.tcRoot.Controls.Add(Me.tpSchoolUnits)
        Me.tcRoot.Location = New System.Drawing.Point(3, 102)
        Me.tcRoot.Name = "tcRoot"
        Me.tcRoot.SelectedIndex = 0
        Me.tcRoot.Size = New System.Drawing.Size(866, 379)
        Me.tcRoot.TabIndex = 19
        '
        'tpSchoolUnits
        '
        Me.tpSchoolUnits.Controls.Add(Me.olvSchoolUnitList)
        Me.tpSchoolUnits.Controls.Add(Me.gbEx)
        Me.tpSchoolUnits.Location = New System.Drawing.Point(4, 22)
        Me.tpSchoolUnits.Name = "tpSchoolUnits"
        Me.tpSchoolUnits.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSchoolUnits.Size = New System.Drawing.Size(858, 353)
        Me.tpSchoolUnits.TabIndex = 0
        Me.tpSchoolUnits.Text = "人员"
        Me.tpSchoolUnits.UseVisualStyleBackColor = True
        '
        'olvSchoolUnitList
        '
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolRole)
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolPost)
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolDisplayName)
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolGender)
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolLevel)
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolIsLover)
        Me.olvSchoolUnitList.AllColumns.Add(Me.olvcolGenius)
        Me.olvSchoolUnitList.CellEditUseWholeCell = False
        Me.olvSchoolUnitList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.olvcolRole, Me.olvcolPost, Me.olvcolDisplayName, Me.olvcolGender, Me.olvcolLevel, Me.olvcolIsLover, Me.olvcolGenius})
        Me.olvSchoolUnitList.Cursor = System.Windows.Forms.Cursors.Default
        Me.olvSchoolUnitList.FullRowSelect = True
        Me.olvSchoolUnitList.GridLines = True
        Me.olvSchoolUnitList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.olvSchoolUnitList.HideSelection = False
        Me.olvSchoolUnitList.Location = New System.Drawing.Point(6, 6)
        Me.olvSchoolUnitList.Name = "olvSchoolUnitList"
        Me.olvSchoolUnitList.RowHeight = 28
        Me.olvSchoolUnitList.SelectColumnsOnRightClick = False
        Me.olvSchoolUnitList.SelectColumnsOnRightClickBehaviour = BrightIdeasSoftware.ObjectListView.ColumnSelectBehaviour.None
        Me.olvSchoolUnitList.Size = New System.Drawing.Size(718, 341)
        Me.olvSchoolUnitList.TabIndex = 19
        Me.olvSchoolUnitList.UseCompatibleStateImageBehavior = False
        Me.olvSchoolUnitList.View = System.Windows.Forms.View.Details
        '
        'olvcolRole
        '
        Me.olvcolRole.AspectName = "Role"
        Me.olvcolRole.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolRole.IsEditable = False
        Me.olvcolRole.IsVisible = False
        Me.olvcolRole.ShowTextInHeader = False
        Me.olvcolRole.Text = "身份"
        Me.olvcolRole.Width = 0
        '
        'olvcolPost
        '
        Me.olvcolPost.AspectName = "Post"
        Me.olvcolPost.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolPost.IsEditable = False
        Me.olvcolPost.Sortable = False
        Me.olvcolPost.Text = "堂口"
        Me.olvcolPost.Width = 158
        '
        'olvcolDisplayName
        '
        Me.olvcolDisplayName.AspectName = "DisplayName"
        Me.olvcolDisplayName.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolDisplayName.IsEditable = False
        Me.olvcolDisplayName.Sortable = False
        Me.olvcolDisplayName.Text = "角色名(双击可跳转至修改)"
        Me.olvcolDisplayName.Width = 194
        '
        'olvcolGender
        '
        Me.olvcolGender.AspectName = "Gender"
        Me.olvcolGender.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolGender.Text = "性别"
        Me.olvcolGender.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'olvcolLevel
        '
        Me.olvcolLevel.AspectName = "Grade"
        Me.olvcolLevel.HeaderTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolLevel.Text = "境界"
        Me.olvcolLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolLevel.Width = 94
        '
        'olvcolIsLover
        '
        Me.olvcolIsLover.AspectName = "IsLover"
        Me.olvcolIsLover.Text = "主角道侣"
        Me.olvcolIsLover.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvcolIsLover.Width = 120
        '
        'olvcolGenius
        '
        Me.olvcolGenius.AspectName = "UUID"
        Me.olvcolGenius.Text = "天骄?"
        Me.olvcolGenius.Width = 0
        '
        'btnDumper
        '
        Me.btnDumper.Location = New System.Drawing.Point(622, 483)
        Me.btnDumper.Name = "btnDumper"
        Me.btnDumper.Size = New System.Drawing.Size(109, 28)
        Me.btnDumper.TabIndex = 20
        Me.btnDumper.Text = "Dump CusToken"
        Me.btnDumper.UseVisualStyleBackColor = True
        Me.btnDumper.Visible = False
        '
        'btnDumperOrg
        '
        Me.btnDumperOrg.Location = New System.Drawing.Point(507, 483)
        Me.btnDumperOrg.Name = "btnDumperOrg"
        Me.btnDumperOrg.Size = New System.Drawing.Size(109, 28)
        Me.btnDumperOrg.TabIndex = 21
        Me.btnDumperOrg.Text = "Dump OrgToken"
        Me.btnDumperOrg.UseVisualStyleBackColor = True
        Me.btnDumperOrg.Visible = False
        '
        'btnDump1003
        '
        Me.btnDump1003.Location = New System.Drawing.Point(284, 483)
        Me.btnDump1003.Name = "btnDump1003"
        Me.btnDump1003.Size = New System.Drawing.Size(109, 28)
        Me.btnDump1003.TabIndex = 22
        Me.btnDump1003.Text = "Dump 1003"
        Me.btnDump1003.UseVisualStyleBackColor = True
        Me.btnDump1003.Visible = False
        '
        'btnTestDeleteElder
        '
        Me.btnTestDeleteElder.Enabled = False
        Me.btnTestDeleteElder.Location = New System.Drawing.Point(161, 483)
        Me.btnTestDeleteElder.Name = "btnTestDeleteElder"
        Me.btnTestDeleteElder.Size = New System.Drawing.Size(117, 28)
        Me.btnTestDeleteElder.TabIndex = 23
        Me.btnTestDeleteElder.Text = "Del Elder"
        Me.btnTestDeleteElder.UseVisualStyleBackColor = True
        Me.btnTestDeleteElder.Visible = False
        '
        'btnMergeTesting
        '
        Me.btnMergeTesting.Location = New System.Drawing.Point(399, 483)
        Me.btnMergeTesting.Name = "btnMergeTesting"
        Me.btnMergeTesting.Size = New System.Drawing.Size(102, 28)
        Me.btnMergeTesting.TabIndex = 24
        Me.btnMergeTesting.Text = "Test Merge"
        Me.btnMergeTesting.UseVisualStyleBackColor = True
        Me.btnMergeTesting.Visible = False
        '
        'btnTestSlogan
        '
        Me.btnTestSlogan.Location = New System.Drawing.Point(52, 483)
        Me.btnTestSlogan.Name = "btnTestSlogan"
        Me.btnTestSlogan.Size = New System.Drawing.Size(103, 28)
        Me.btnTestSlogan.TabIndex = 25
        Me.btnTestSlogan.Text = "TestGetSlogan"
        Me.btnTestSlogan.UseVisualStyleBackColor = True
        Me.btnTestSlogan.Visible = False
        '
        'NewSchoolProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnTestSlogan)
        Me.Controls.Add(Me.btnMergeTesting)
        Me.Controls.Add(Me.btnTestDeleteElder)
        Me.Controls.Add(Me.btnDump1003)
        Me.Controls.Add(Me.btnDumperOrg)
        Me.Controls.Add(Me.btnDumper)
        Me.Controls.Add(Me.tcRoot)
        Me.Controls.Add(Me.gbBaseInfo)
        Me.Controls.Add(Me.btnApplyModify)
        Me.Name = "NewSchoolProperties"
        Me.Size = New System.Drawing.Size(871, 514)
        Me.gbBaseInfo.ResumeLayout(False)
        Me.gbBaseInfo.PerformLayout()
        Me.gbResource.ResumeLayout(False)
        Me.gbResource.PerformLayout()
        Me.gbEx.ResumeLayout(False)
        Me.gbEx.PerformLayout()
        Me.tcRoot.ResumeLayout(False)
        Me.tpSchoolUnits.ResumeLayout(False)
        CType(Me.olvSchoolUnitList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnApplyModify As Button
    Friend WithEvents gbBaseInfo As GroupBox
    Friend WithEvents gbEx As GroupBox
    Friend WithEvents btnAddPlayerAllLover As Button
    Friend WithEvents tcRoot As TabControl
    Friend WithEvents tpSchoolUnits As TabPage
    Friend WithEvents tbSchoolSysName As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents tbSchoolFixedAreaName As TextBox
    Friend WithEvents btnDumper As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents tbSchoolFixedAreaName_Modified As TextBox
    Friend WithEvents btnDumperOrg As Button
    Friend WithEvents olvSchoolUnitList As BrightIdeasSoftware.ObjectListView
    Friend WithEvents olvcolRole As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvcolDisplayName As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvcolPost As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvcolGender As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvcolLevel As BrightIdeasSoftware.OLVColumn
    Friend WithEvents olvcolGenius As BrightIdeasSoftware.OLVColumn
    Friend WithEvents tbSchoolFixedName As TextBox
    Friend WithEvents tbSchoolFixedName_Modified As TextBox
    Friend WithEvents btnDump1003 As Button
    Friend WithEvents btnTestDeleteElder As Button
    Friend WithEvents cbDefaultDepartment As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnMergeTesting As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents olvcolIsLover As BrightIdeasSoftware.OLVColumn
    Friend WithEvents gbResource As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents tbLoyal As TextBox
    Friend WithEvents Item1_Type1 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Item2_Type1 As ComboBox
    Friend WithEvents Item1_Type2 As ComboBox
    Friend WithEvents Item2_Type2 As ComboBox
    Friend WithEvents btnTestSlogan As Button
    Friend WithEvents tbMine As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents tbMedicina As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents tbProsperous As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents tbManor As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents cbFate As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents cbStand As ComboBox
    Friend WithEvents tbReputation As TextBox
    Friend WithEvents Label15 As Label
End Class
