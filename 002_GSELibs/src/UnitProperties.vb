' Declares the state, events and WithEvents controls of a Windows Forms user control part marked
' as designer-generated. The state is a ModifiedData reference, a list of JObject, two ItemInfo
' lists, a SysInfo, list view hit-test state and relationship tree nodes. No logic is declared
' here, so these fields only gain values, and the three events only fire, through code in other
' parts of the partial class. Because the controls are WithEvents, any Handles clause in the class
' binds to them by these exact names, so renaming a field breaks that binding.
Imports System.ComponentModel
Imports GSE.Libs.Common
Imports Newtonsoft.Json.Linq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class UnitProperties
    Inherits System.Windows.Forms.UserControl

#Region " Declaration "

    '数据引用
    Private PlayerInfo As ModifiedData
    ''' <summary>
    ''' The list holds references to Newtonsoft.Json JObject instances. Edits made through an
    ''' element change that same object for every other holder of the reference.
    ''' </summary>
    Private JInfo As List(Of JObject)

    '仓库物品信息
    ''' <summary>
    ''' This list and the JArray above are two separate fields; nothing declared here keeps them in
    ''' step, so a change to one does not change the other.
    ''' </summary>
    Private _StorageIteminfoClasses As List(Of ItemInfo)

    '背包物品信息
    ''' <summary>
    ''' Same pairing as the storage fields: the JArray and this list stay separate unless code
    ''' updates both.
    ''' </summary>
    Private _InventoryIteminfoClasses As List(Of ItemInfo)

    '全局设置
    Private _GBInfo As SysInfo

    '初始化状态

    '是否处于初始化状态

    Private _Lv_HitInfo As ListViewHitTestInfo
    ''' <summary>
    ''' An Integer field starts at 0 until assigned, and 0 is also a valid list index. So 0 alone
    ''' does not show that no row is being edited.
    ''' </summary>
    Private _Lv_ModiIndex As Integer

    '关系信息
    Private _RelationShip As RelationShip



    ''' <summary>
    ''' A String field starts as Nothing, not an empty string, until assigned.
    ''' </summary>
    Private _School_Id As String

    ''' <summary>
    ''' It is typed as the general Form, so only Form members are reachable through it without a
    ''' cast.
    ''' </summary>
    Private _Mainwin As Form


    ''' <summary>
    ''' Both TreeNode fields start as Nothing, so readers must handle that before dereferencing
    ''' them.
    ''' </summary>
    Private _Editing_Relationship_Node As TreeNode

    Private _Effect_Relationship_RootNode As TreeNode

    'SkillControl变量区

    Public Event OnNameChanges As OnNameChangesEventHandler
    ''' <summary>
    ''' Each event's handler list is empty until a handler is added. RaiseEvent with no handlers
    ''' attached does nothing and raises no error.
    ''' </summary>
    Public Event OnUnitEditCallFromRelationShip As OnUnitEditCallFromRelationShipEventHandler
    Public Event OnTargetUnitEdited As OnTargetUnitEditedEventHandler
#End Region

    ''' <summary>
    ''' It is declared without an initial value, so it stays Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control from here on is a WithEvents field, so handlers attach to it by name through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents e_i As TextBox
    Friend WithEvents Label76 As Label
    Friend WithEvents e_o As TextBox
    Friend WithEvents Label75 As Label
    Friend WithEvents e_y As TextBox
    Friend WithEvents Label74 As Label
    Friend WithEvents e_u As TextBox
    Friend WithEvents Label73 As Label
    Friend WithEvents e_e As TextBox
    Friend WithEvents Label72 As Label
    Friend WithEvents e_r As TextBox
    Friend WithEvents Label66 As Label
    Friend WithEvents cbBattleAppearanceGender As ComboBox
    Friend WithEvents Label86 As Label
    Friend WithEvents cbBaseAppearanceGender As ComboBox
    Friend WithEvents Label85 As Label
    Friend WithEvents cmsEditRelationShip As ContextMenuStrip
    Friend WithEvents tsmiAddRelation As ToolStripMenuItem
    Friend WithEvents tsmiSep1 As ToolStripSeparator
    Friend WithEvents tsmiRemoveRelation As ToolStripMenuItem
    Friend WithEvents gbRelationTo As GroupBox
    Friend WithEvents gbUnitInfo As GroupBox
    Friend WithEvents tbRelationName As TextBox
    Friend WithEvents Label88 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents tbRelationUUID As TextBox
    Friend WithEvents gbRelation As GroupBox
    Friend WithEvents tbRelationValue As TextBox
    Friend WithEvents Label89 As Label
    Friend WithEvents btnReplaceUnit As Button
    Friend WithEvents Label90 As Label
    Friend WithEvents Label91 As Label
    Friend WithEvents lbSkills As ListBox
    Friend WithEvents siSkillInfo As SkillInfo
    Friend WithEvents e_g As TextBox
    Friend WithEvents Label92 As Label
    Friend WithEvents e_f As TextBox
    Friend WithEvents Label63 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label93 As Label
    Friend WithEvents btnAddSkill As Button
    Friend WithEvents btnRemoveSelSkill As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents gbEquipSkill As GroupBox
    ''' <summary>
    ''' There are twelve ElriVelSplitButton fields in this run. The numbered ones are declared in
    ''' descending suffix order, interleaved with the named ones.
    ''' </summary>
    Friend WithEvents flbLeft As ElriVelSplitButton
    Friend WithEvents flbFunctions_7 As ElriVelSplitButton
    Friend WithEvents flbFunctions_6 As ElriVelSplitButton
    Friend WithEvents flbSpace As ElriVelSplitButton
    Friend WithEvents flbFunctions_5 As ElriVelSplitButton
    Friend WithEvents flbFunctions_4 As ElriVelSplitButton
    Friend WithEvents flbUltimate As ElriVelSplitButton
    Friend WithEvents flbFunctions_3 As ElriVelSplitButton
    Friend WithEvents flbFunctions_2 As ElriVelSplitButton
    Friend WithEvents flbRight As ElriVelSplitButton
    Friend WithEvents flbFunctions_1 As ElriVelSplitButton
    Friend WithEvents flbFunctions_0 As ElriVelSplitButton
    Friend WithEvents btnAllExSkill As Button
    Friend WithEvents tbSchool As TextBox
    Friend WithEvents Label94 As Label
    Friend WithEvents btnAddDH As Button
    Friend WithEvents btnOneKeyClearStorage As Button
    Friend WithEvents tpField As TabPage
    Friend WithEvents gbDH As GroupBox
    ''' <summary>
    ''' Three DHProperties fields are numbered 1 to 3 but declared in reverse order.
    ''' </summary>
    Friend WithEvents DhProperties3 As DHProperties
    Friend WithEvents DhProperties2 As DHProperties
    Friend WithEvents DhProperties1 As DHProperties
    Friend WithEvents gbDL As GroupBox
    ''' <summary>
    ''' Keep the leading underscores on these two text box names, because Handles clauses refer to
    ''' them as written.
    ''' </summary>
    Friend WithEvents _tbDhMax As TextBox
    Friend WithEvents _tbDhPoint As TextBox
    Friend WithEvents Label96 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label99 As Label
    Friend WithEvents Label98 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents cbSH As ComboBox
    Friend WithEvents Label100 As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents tbDaoPoint As TextBox
End Class
