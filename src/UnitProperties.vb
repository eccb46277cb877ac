' Holds the fields, properties, constructor and events of a WinForms user control that edits one
' unit's properties, with its controls declared for use by designer-generated layout code. The
' constructor builds the controls first, then stores the unit ID, tab name, the SysInfo object
' passed to it and the player flag in the backing fields of read-only properties. The other fields
' hold edit state, starting values and lookup tables for the control's handlers, such as the
' inventory size, item lists, Taoist titles, skill data and the status list. Two events are
' declared for code that hosts the control to handle.
Imports Newtonsoft.Json.Linq

Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Controls declared WithEvents can have handlers attached through Handles clauses, which are
    ''' connected again whenever a control field is assigned.
    ''' </summary>
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents cbSH As System.Windows.Forms.ComboBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents q_j As System.Windows.Forms.TextBox
    Friend WithEvents gbMarkUnit As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemoveSelMark As System.Windows.Forms.Button
    Friend WithEvents btnAddMark As System.Windows.Forms.Button
    Friend WithEvents lbMarkUnits As System.Windows.Forms.ListBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents gbReversed As System.Windows.Forms.GroupBox
    Friend WithEvents gbExLuck As System.Windows.Forms.GroupBox
    Friend WithEvents btnDumpCurrentUnit As System.Windows.Forms.Button
    Friend WithEvents btnRemoveSelAddLucks As System.Windows.Forms.Button
    Friend WithEvents btnAddSelAddLuck As System.Windows.Forms.Button
    Friend WithEvents cbAddLucks As System.Windows.Forms.ComboBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents gbTalent As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsTalent As System.Windows.Forms.CheckBox
    Friend WithEvents cbTaoistHeartGrade As System.Windows.Forms.ComboBox
    Friend WithEvents cbTaoistHeart As System.Windows.Forms.ComboBox
    Friend WithEvents gbTaoistTitle As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemoveTaoistTitle As System.Windows.Forms.Button
    Friend WithEvents lbTaoistTitle As System.Windows.Forms.ListBox
    Friend WithEvents btnAddTaoistTitle As System.Windows.Forms.Button
    Friend WithEvents cbTaoistTitle As System.Windows.Forms.ComboBox
    Friend WithEvents pAnimaWeapon As System.Windows.Forms.Panel
    Friend WithEvents rb_animaWeapon_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_animaWeapon_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents pAnimaDetails As System.Windows.Forms.Panel
    Friend WithEvents cbEyeDamaged As System.Windows.Forms.CheckBox
    Friend WithEvents btnEyeFull As System.Windows.Forms.Button
    Friend WithEvents tbresurgeCount As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents lvAddLucks As System.Windows.Forms.ListView
    Friend WithEvents colStatusID As ColumnHeader
    Friend WithEvents colStatusName As ColumnHeader
    Friend WithEvents colStatusDuriation As ColumnHeader
    Friend WithEvents tbEditStatusMonth As TextBox
    Friend WithEvents TT As ToolTip
    Friend WithEvents btnDumpCurrNoFormat As Button
    Friend WithEvents gbMemReader As GroupBox
    Friend WithEvents pUnitType As Panel
    Friend WithEvents rbUnitType_2 As RadioButton
    Friend WithEvents rbUnitType_1 As RadioButton

#Region " Form Events  "

    ''' <summary>
    ''' Backing value of TalentType, which starts at 0; the property exposes it read-only.
    ''' </summary>
    Dim _TalentType As Integer = 0

    ''' <summary>
    ''' A read-only auto-property; VB generates the backing field _UnitIdentity, which the
    ''' constructor assigns.
    ''' </summary>
    Public ReadOnly Property UnitIdentity As String

    Public ReadOnly Property TabName As String

    Public ReadOnly Property IsPlayer As Boolean

    Public ReadOnly Property IsTalent As Boolean

    Public ReadOnly Property TalentType As Integer
        Get
            Return _TalentType
        End Get
    End Property

    ''' <summary>
    ''' Created empty with the control, so callers can add entries without first checking for
    ''' Nothing.
    ''' </summary>
    Public Property NameChangeInfo As Dictionary(Of String, String) = New Dictionary(Of String, String)

    ''' <summary>
    ''' Callers can only read this; only code inside the class can set it through its generated
    ''' field _Changed.
    ''' </summary>
    Public ReadOnly Property Changed As Boolean

    ''' <param name="UnitID">单位的ID</param>
    ''' <param name="UnitName">单位槽页名（本参数可由数据替代）</param>
    ''' <param name="MainInfo">单位信息</param>
    ''' <param name="Player">本单位是否玩家</param>
    Public Sub New(UnitID As String, UnitName As String, ByRef MainInfo As SysInfo, Optional Player As Boolean = False)

        InitializeComponent()

        ' Writing the generated backing fields is how these read-only auto-properties get their
        ' values; InitializeComponent runs first, so the controls exist before the constructor
        ' ends.
        Me._UnitIdentity = UnitID
        Me._GBInfo = MainInfo
        Me._IsPlayer = Player
        Me._TabName = UnitName

    End Sub

    ''' <summary>
    ''' 单位槽页Identity事件
    ''' </summary>
    ''' <param name="OriginalUnitID">原有单位ID</param>
    ''' <param name="CurrentUnitID">待更新单位ID</param>
    ''' <param name="OriginalUnitName">原有单位名</param>
    ''' <param name="CurrentUnitName">待更新单位名</param>
    Public Event OnNameChanges As OnNameChangesEventHandler

    ''' <summary>
    ''' 从人物关系表发起的对编辑器单位改动事件
    ''' </summary>
    ''' <param name="UnitID">单位ID</param>
    ''' <param name="Name">单位名</param>
    Public Event OnUnitEditCallFromRelationShip As OnUnitEditCallFromRelationShipEventHandler

#End Region

#Region " 特殊状态标记  "

    ''' <summary>
    ''' 魂导器手臂位: 0 = 左手， 1 = 右手， 2 = 双臂
    ''' </summary>
    Dim animaWeapon As Integer = 0

    ''' <summary>
    ''' 指示上一个弹出的附加幸运，用于防止用户在当前附加幸运没有关闭时点击其它附加幸运导致的问题; 
    ''' 默认为 -2: 表示是第一次载入，这时可以不检查Grb和Sdlg的confirmed; 
    ''' 设置为 -1 表示没有或已弹窗处理好了；
    ''' 不等于这两个值时，需要检查confirmed并以EX附加幸运的属性初始化这里的数据以避免已经改掉的附加幸运还要重新再改一次
    ''' </summary>
    Dim LastPopedExLuckIdx As Integer = -2

#End Region

#Region " Status控件  "

    Dim _Status_ifNoAsk As Boolean = False
    Dim ifRevive As Boolean = False
    ''' <summary>
    ''' Starts as an empty list rather than Nothing.
    ''' </summary>
    Dim _StatusInfo As StatusInfoList = New StatusInfoList()

#End Region

    Dim _IfSetAsTalented As Boolean = False
    Dim _IfSetAsNormal As Boolean = False
    Dim _TaoistTitles As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' -1 is never a valid index into _TaoistTitles, which starts empty, so it can mark that no
    ''' entry is equipped.
    ''' </summary>
    Dim _TaoistTitleEquiped As Integer = -1
    Dim _StorageIteminfo As JArray = New JArray()
    Dim _InventoryIteminfo As JArray = New JArray()
    ''' <summary>
    ''' Each of these two lists holds three control names in the same area order: storage,
    ''' inventory, then status/add-luck. So index 2 names tbEditStatusMonth here and lvAddLucks
    ''' below.
    ''' </summary>
    Dim _Lv_Editor_Sender_Names As List(Of String) = New List(Of String) From {"tbEditStorageAmount", "tbEditInventoryAmount", "tbEditStatusMonth"}
    Dim _Lv_List_Sender_Names As List(Of String) = New List(Of String) From {"lvStorageItems", "lvInventoryItems", "lvAddLucks"}
    Dim _InitState As Boolean = False
    ''' <summary>
    ''' Arrays of control names that a handler can match against a sender's Name; this one holds the
    ''' first and last name text boxes.
    ''' </summary>
    Dim _Numeric_Restrict_Ignore As String() = {"tbFirstName", "tbLastName"}
    Dim _Age_Real As String() = {"tbAge", "tbTotalAge"}
    Dim _Restrict_200 As String() = {"q_4", "q_k", "root_t", "root_y"}
    Dim _Calc_Age As String() = {"q_y", "q_u"}

#Region " 极限参数  "

    ''' <summary>
    ''' Starts at Integer.MaxValue (2147483647), so no luck value is capped unless this is lowered.
    ''' </summary>
    Dim LuckLimit As Integer = Integer.MaxValue

#End Region

    Dim _IsOnInit As Boolean = False
    Dim _Is_InStorage As Boolean = False
    Dim _Is_InInventory As Boolean = False
    Dim _Is_DHEnabled As Boolean = False
    Dim _Is_SHEnabled As Boolean = False
    ''' <summary>
    ''' With String.Format(_SkillNotice, "A", "B", "C"), the result is "A", a line break, then
    ''' "【B】【C】".
    ''' </summary>
    Dim _SkillNotice As String = "{0}" & Environment.NewLine & "【{1}】【{2}】"
    ''' <summary>
    ''' Formatting with 12 and 40 gives "背包(12/40): 双击数量即可修改".
    ''' </summary>
    Dim _InvNotice As String = "背包({0}/{1}): 双击数量即可修改"
    Dim _Currencies As List(Of Integer) = New List(Of Integer) From {10001, 10011, 10041}
    Dim _CurrencyCount As Integer = 0
    ''' <summary>
    ''' Bag slots of a unit without a storage ring.
    ''' </summary>
    Const _BaseInvSize As Integer = 40
    ''' <summary>
    ''' Starts at the 40 base slots of _BaseInvSize.
    ''' </summary>
    Dim _TotalInvSize As Integer = _BaseInvSize
    Dim _School_Id As String
    ''' <summary>
    ''' Each original index is paired with a flag: grade with _Grade_Changed, SH with _SH_Changed.
    ''' They start at 0 and False.
    ''' </summary>
    Dim _Orginal_Grade_Index As Integer = 0
    Dim _Grade_Changed As Boolean = False
    Dim _Orginal_SH_Index As Integer = 0
    Dim _SH_Changed As Boolean = False
    Dim _EquipedSkills As SkillHelper.SkillEquipedInfo = New SkillHelper.SkillEquipedInfo()
    Dim _LastEditSkillIdx As Integer = 0
    Dim _Marks_Units As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Both dictionaries are keyed by string and start empty.
    ''' </summary>
    Dim _UnitSkillInfos As Dictionary(Of String, SkillHelper.SkillDetail) = New Dictionary(Of String, SkillHelper.SkillDetail)
    Dim _SkillMenus As Dictionary(Of String, ContextMenuStrip) = New Dictionary(Of String, ContextMenuStrip)

End Class
