Imports System.ComponentModel

''' <summary>
''' Two kinds of write-only properties live here. Event properties keep their script text in private
''' fields of this object. Option and caption properties store nothing and write straight through to
''' DataTable.
''' </summary>
<CodeCategoryAttribute("Table")> _
Friend Class DataTableProperty

    ''' <summary>
    ''' Target of every forwarding setter below. It is shared, not created here: the instance passed
    ''' to the constructor or assigned directly is the one that gets changed.
    ''' </summary>
    Friend DataTable As DataTable


    ''' <summary>
    ''' dt is stored as given with no null check, so a Nothing table fails later at the first
    ''' forwarding setter, not here.
    ''' </summary>
    Sub New(ByVal dt As DataTable)
        ' Reassigning DataTable later sends every forwarding setter to the new table. Event
        ' scripts already stored in the p_ fields stay with this object and are unaffected.
        DataTable = dt
    End Sub

    ''' <summary>
    ''' Leaves DataTable as Nothing. The option setters, Caption and AsmCrcString all dereference
    ''' DataTable, so they throw NullReferenceException until DataTable is assigned. The
    ''' event-script setters only write private fields and work either way.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Runs once per process, before the first instance is created or any shared member is touched,
    ''' whichever constructor is used. Any setup the forwarding setters depend on from
    ''' Evvivia_core.Startup() is therefore in place by the time DataTable is first written.
    ''' </summary>
    Shared Sub New()
        ' This call runs inside a Shared Sub New, so an exception from Startup surfaces as a
        ' TypeInitializationException. .NET does not rerun a failed type initializer, so every
        ' later use of DataTableProperty in the same application domain fails the same way.
        Global.Evvivia_core.Startup()
    End Sub

    ''' <summary>
    ''' Browsable(False) hides this from the grid, so it is set only from code. The value goes
    ''' straight to DataTable.Caption and no copy is kept here.
    ''' </summary>
    <Browsable(False)> Public WriteOnly Property Caption() As String
        Set(ByVal Value As String)
            ' The property has no getter, so the caption cannot be read back through this object.
            ' Code that needs the current caption must read DataTable.Caption, which holds the
            ' only copy.
            DataTable.Caption = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid and forwarded unchanged to DataTable.AsmCrcString; nothing is stored or
    ''' checked here.
    ''' </summary>
    <Browsable(False)> Public WriteOnly Property AsmCrcString() As String
        Set(ByVal Value As String)
            ' Nothing is kept here, so pointing DataTable at another table afterwards does not
            ' carry this string over. It stays on whichever table was current when the setter ran.
            DataTable.AsmCrcString = Value
        End Set
    End Property


#Region "编辑事件"


    ''' <summary>
    ''' 单元格进入编辑状态之前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("进入单元格，准备编辑的时候执行。"), _
    HelpID("0605"), _
    PropertyOrder(1)> Public WriteOnly Property PrepareEdit() As EventString
        Set(ByVal Value As EventString)
            ' Each event setter replaces the previous script outright, so the last assignment
            ' wins. Nothing is stored as it is passed, with no check.
            p_PrepareEdit = Value
        End Set
    End Property
    ''' <summary>
    ''' No constructor initialises this or any other p_ field, so each event script is Nothing until
    ''' its setter is called. Assigning Nothing later puts the field back to that state.
    ''' </summary>
    Private p_PrepareEdit As EventString

    ''' <summary>
    ''' 真正编辑单元格的时候执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。"), _
    HelpID("0615"), _
    PropertyOrder(2)> Public WriteOnly Property StartEdit() As EventString
        Set(ByVal Value As EventString)
            ' Order 2 places StartEdit after PrepareEdit (1) and before ValidateEdit (3). This
            ' follows the sequence the descriptions give: enter the cell, really start editing,
            ' validate, then finish.
            p_StartEdit = Value
        End Set
    End Property
    ''' <summary>
    ''' This field is separate from p_PrepareEdit. The script for entering a cell and the script for
    ''' the first real edit action are therefore stored and replaced independently.
    ''' </summary>
    Private p_StartEdit As EventString

    ''' <summary>
    ''' 单元格真正初始化编辑器的时候执行，此时Editor已经初始化了，可以设置Editor的属性。
    ''' </summary>
    <IsEventProperty(True), _
    PropertyOrder(2.1), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。"), _
     Browsable(False)> Public WriteOnly Property SetupEditor() As EventString
        Set(ByVal Value As EventString)
            ' Browsable(False) keeps this out of the property grid even though it has a category,
            ' an editor and order 2.1. Only code can set it.
            p_SetupEditor = Value
        End Set
    End Property
    ''' <summary>
    ''' This field is written exactly as the visible edit events are. A script assigned from code
    ''' lands here the same way it would for PrepareEdit or StartEdit.
    ''' </summary>
    Private p_SetupEditor As EventString


    ''' <summary>
    ''' 结束编辑单元格之前执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("结束编辑单元格前执行，通常用于验证输入的内容。"), _
    PropertyOrder(3), _
    HelpID("0617")> Public WriteOnly Property ValidateEdit() As EventString
        Set(ByVal Value As EventString)
            ' ValidateEdit is described as running before an edit ends and AfterEdit as running
            ' after it ends. Their orders 3 and 4 keep them in that sequence in the list.
            p_ValidateEdit = Value
        End Set
    End Property
    Private p_ValidateEdit As EventString

    ''' <summary>
    ''' 结束编辑单元格之后执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。"), _
    PropertyOrder(4), _
    HelpID("0616")> Public WriteOnly Property AfterEdit() As EventString
        Set(ByVal Value As EventString)
            p_AfterEdit = Value
        End Set
    End Property
    Private p_AfterEdit As EventString

    ''' <summary>
    ''' PropertyOrder accepts fractions so entries can be slotted in without renumbering. Here 4.1
    ''' places ChangeEdit after AfterEdit (4) and before KeyPressEdit (4.2) and KeyDownEdit (4.3).
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("编辑框中内容发生变化时执行。"), _
    PropertyOrder(4.1), _
    HelpID("0619")> Public WriteOnly Property ChangeEdit() As EventString
        Set(ByVal Value As EventString)
            ' ChangeEdit is described as running whenever the editor's content changes. Unlike
            ' ValidateEdit, its script may therefore run several times within a single edit.
            p_ChangeEdit = Value
        End Set
    End Property
    Private p_ChangeEdit As EventString

    ''' <summary>
    ''' 压下字符键盘时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("在编辑框(Editor)输入一字符键时执行。"), _
    PropertyOrder(4.2), _
    HelpID("0620")> Public WriteOnly Property KeyPressEdit() As EventString
        Set(ByVal Value As EventString)
            ' KeyPressEdit is described as running for character keys. KeyDownEdit and KeyUpEdit,
            ' at 4.3 and 4.4, cover any key pressed or released while editing.
            p_KeyPressEdit = Value
        End Set
    End Property
    Private p_KeyPressEdit As EventString


    ''' <summary>
    ''' KeyDownEdit and KeyUpEdit belong to edit mode and sit in A.编辑. The KeyDown and KeyUp
    ''' properties in M.鼠标与键盘 are separate settings with separate fields, and setting one pair
    ''' leaves the other untouched.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("在编辑状态时，按下一按键时执行。"), _
    PropertyOrder(4.3), _
    HelpID("0622")> Public WriteOnly Property KeyDownEdit() As EventString
        Set(ByVal Value As EventString)
            p_KeyDownEdit = Value
        End Set
    End Property
    Private p_KeyDownEdit As EventString

    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("在编辑状态时，松开一按键时执行。"), _
    PropertyOrder(4.4), _
    HelpID("0623")> Public WriteOnly Property KeyUpEdit() As EventString
        Set(ByVal Value As EventString)
            p_KeyUpEdit = Value
        End Set
    End Property
    Private p_KeyUpEdit As EventString

    ''' <summary>
    ''' CellButtonClick has the highest order in A.编辑 (4.5), so it is listed last in the edit group.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("A.编辑"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("单击单元格按钮后执行。"), _
    PropertyOrder(4.5), _
    HelpID("0642")> Public WriteOnly Property CellButtonClick() As EventString
        Set(ByVal Value As EventString)
            p_CellButtonClick = Value
        End Set
    End Property
    Private p_CellButtonClick As EventString

#End Region

#Region "数据事件"

    ''' <summary>
    ''' 单元格内容变化前执行，通常用于验证该列内容是否有效。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("B.数据"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("某一列的内容变化前执行，通常用户验证该列内容。"), _
    PropertyOrder(5), _
    System.ComponentModel.DisplayName("DataColChanging"), _
    HelpID("0624")> Public WriteOnly Property DataColChanging() As EventString
        Set(ByVal Value As EventString)
            ' DisplayName sets the grid label explicitly, and here it equals the property name.
            ' Renaming the property alone therefore leaves the label as DataColChanging.
            p_DataColChanging = Value
        End Set
    End Property
    Private p_DataColChanging As EventString

    ''' <summary>
    ''' 单元格变化后执行，用于执行一些特定动作，例如其他列计算。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("B.数据"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。"), _
    PropertyOrder(6), _
    System.ComponentModel.DisplayName("DataColChanged"), _
    HelpID("0625")> Public WriteOnly Property DataColChanged() As EventString
        Set(ByVal Value As EventString)
            ' DataColChanging (5) and DataColChanged (6) form a before and after pair around a
            ' change to a column's value. Following their descriptions, checking input goes in the
            ' first and follow-up calculation in the second.
            p_DataColChanged = Value
        End Set
    End Property
    Private p_DataColChanged As EventString

    ''' <summary>
    ''' BeforeSaveDataRow has no DisplayName, so its label falls back to the property name. Order
    ''' 6.1 lists it after the two column-change events in B.数据.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("B.数据"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。"), _
    PropertyOrder(6.1), _
    HelpID("0628")> Public WriteOnly Property BeforeSaveDataRow() As EventString
        Set(ByVal Value As EventString)
            p_BeforeSaveDataRow = Value
        End Set
    End Property
    Private p_BeforeSaveDataRow As EventString


#End Region

#Region "增加行事件"

    ''' <summary>
    ''' The letter before each category name (A. to N.) fixes the order of the groups, because the
    ''' property grid sorts category names as text. Without the prefixes the groups would sort by
    ''' the Chinese wording instead.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("C.增加行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("增加行之前执行。"), _
    PropertyOrder(8.1), _
    HelpID("0629")> Public WriteOnly Property BeforeAddDataRow() As EventString
        Set(ByVal Value As EventString)
            ' Within C.增加行 the orders are 8.1, 9 and 10. BeforeAddDataRow, DataRowAdding and
            ' DataRowAdded are therefore listed in the order their descriptions say they run.
            p_BeforeAddDataRow = Value
        End Set
    End Property
    Private p_BeforeAddDataRow As EventString

    ''' <summary>
    ''' 增加一行的时候执行；
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("C.增加行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。"), _
    PropertyOrder(9), _
    HelpID("0630")> Public WriteOnly Property DataRowAdding() As EventString
        Set(ByVal Value As EventString)
            ' The script stored here runs while the new row is still detached. Code that needs the
            ' row to be in the table belongs in DataRowAdded.
            p_DataRowAdding = Value
        End Set
    End Property
    Private p_DataRowAdding As EventString


    ''' <summary>
    ''' 增加新行之后执行，上一事件执行时行还没有增加到表中，该事件执行时行才真在增加到表中
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("C.增加行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。"), _
    PropertyOrder(10), _
    HelpID("0631")> Public WriteOnly Property DataRowAdded() As EventString
        Set(ByVal Value As EventString)
            p_DataRowAdded = Value
        End Set
    End Property
    Private p_DataRowAdded As EventString


#End Region

#Region "删除行事件"

    ''' <summary>
    ''' D.删除行 follows the same three-step shape as adding a row: BeforeDeleteDataRow at 10.1,
    ''' DataRowDeleting at 11 and DataRowDeleted at 12. Each has its own field.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("D.删除行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("删除行之前执行。"), _
    PropertyOrder(10.1), _
    HelpID("0632")> Public WriteOnly Property BeforeDeleteDataRow() As EventString
        Set(ByVal Value As EventString)
            p_BeforeDeleteDataRow = Value
        End Set
    End Property
    Private p_BeforeDeleteDataRow As EventString


    ''' <summary>
    ''' 删除行时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("D.删除行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("删除某一行时执行。"), _
    PropertyOrder(11), _
    HelpID("0633")> Public WriteOnly Property DataRowDeleting() As EventString
        Set(ByVal Value As EventString)
            p_DataRowDeleting = Value
        End Set
    End Property
    Private p_DataRowDeleting As EventString

    ''' <summary>
    ''' 行被删除后执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("D.删除行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("删除某一行之后执行。"), _
    PropertyOrder(12), _
    HelpID("0634")> Public WriteOnly Property DataRowDeleted() As EventString
        Set(ByVal Value As EventString)
            p_DataRowDeleted = Value
        End Set
    End Property
    Private p_DataRowDeleted As EventString


#End Region

#Region "锁定行事件"


    ''' <summary>
    ''' E.锁定行 has a before and after pair for locking (13, 14) and another for unlocking (15, 16).
    ''' The four scripts live in four separate fields, so setting the lock pair leaves the unlock
    ''' pair unchanged.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("E.锁定行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("锁定行之前执行。"), _
    PropertyOrder(13), _
    HelpID("0635")> Public WriteOnly Property BeforeLockDataRow() As EventString
        Set(ByVal Value As EventString)
            p_BeforeLockDataRow = Value
        End Set
    End Property
    Private p_BeforeLockDataRow As EventString


    ''' <summary>
    ''' 锁定行时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("E.锁定行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("锁定行之后执行。"), _
    PropertyOrder(14), _
    HelpID("0636")> Public WriteOnly Property AfterLockDataRow() As EventString
        Set(ByVal Value As EventString)
            p_AfterLockDataRow = Value
        End Set
    End Property
    Private p_AfterLockDataRow As EventString

    <IsEventProperty(True), _
    System.ComponentModel.Category("E.锁定行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("取消锁定行之前执行。"), _
    PropertyOrder(15), _
    HelpID("0637")> Public WriteOnly Property BeforeUnlockDataRow() As EventString
        Set(ByVal Value As EventString)
            p_BeforeUnlockDataRow = Value
        End Set
    End Property
    Private p_BeforeUnlockDataRow As EventString

    ''' <summary>
    ''' 解锁行时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("E.锁定行"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("取消锁定行之后执行。"), _
    PropertyOrder(16), _
    HelpID("0638")> Public WriteOnly Property AfterUnlockDataRow() As EventString
        Set(ByVal Value As EventString)
            p_AfterUnlockDataRow = Value
        End Set
    End Property
    Private p_AfterUnlockDataRow As EventString

#End Region


#Region "选择事件"


    ''' <summary>
    ''' The four selection fields are declared together ahead of their properties. Each is written
    ''' by exactly one setter below, though not always by the one whose name it shares.
    ''' </summary>
    Private p_CurrentChanged As EventString
    Private p_PositionChanged As EventString
    Private p_OnSelChanged As EventString
    Private p_AfterSelChanged As EventString


    ''' <summary>
    ''' The descriptions tie CurrentChanged to the Current property and PositionChanged to Position.
    ''' They are separate settings with separate fields, so a script meant for both has to be
    ''' assigned to each.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("F.选择"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("选择不同记录后执行，也就是Current属性发生变化后执行。"), _
    PropertyOrder(14), _
    HelpID("0641")> Public WriteOnly Property CurrentChanged() As EventString
        Set(ByVal Value As EventString)
            p_CurrentChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 选择不同行的时候执行(Position属性发生变化的时候执行)
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("F.选择"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("选择不同行后执行，也就是Position属性发生变化后执行"), _
    PropertyOrder(15), _
    HelpID("0640")> Public WriteOnly Property PositionChanged() As EventString
        Set(ByVal Value As EventString)
            p_PositionChanged = Value
        End Set
    End Property


    ''' <summary>
    ''' 选择不同的的单元格前发生(表的RowSel、ColSel)发生变化前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("F.选择"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。"), _
    PropertyOrder(16), _
    HelpID("0644")> Public WriteOnly Property BeforeSelChange() As EventString
        Set(ByVal Value As EventString)
            ' BeforeSelChange stores into p_OnSelChanged, not a field named after the property.
            ' Anything reading this script must use p_OnSelChanged, so keep the pairing intact
            ' when renaming either side.
            p_OnSelChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 选择不同的的单元格后执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("F.选择"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。"), _
    PropertyOrder(16.1), _
    HelpID("0645")> Public WriteOnly Property AfterSelChange() As EventString
        Set(ByVal Value As EventString)
            ' AfterSelChange stores into p_AfterSelChanged, ending in "Changed" rather than
            ' "Change".
            p_AfterSelChanged = Value
        End Set
    End Property


    ''' <summary>
    ''' These fields follow the same naming split as the cell-selection pair. The before field ends
    ''' in Change, while p_AfterSelRangeChanged ends in Changed, even though both properties end in
    ''' Change.
    ''' </summary>
    Private p_BeforeSelRangeChange As EventString
    Private p_AfterSelRangeChanged As EventString

    ''' <summary>
    ''' 选择不同的的区域前发生发生(表的TopRow、LeftCol、BottomRow、RightCol等）发生变化前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("F.选择"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。"), _
    PropertyOrder(17), _
    HelpID("0646")> Public WriteOnly Property BeforeSelRangeChange() As EventString
        Set(ByVal Value As EventString)
            p_BeforeSelRangeChange = Value
        End Set
    End Property

    ''' <summary>
    ''' 选择不同的的区域后执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("F.选择"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。"), _
    PropertyOrder(17.1), _
    HelpID("0647")> Public WriteOnly Property AfterSelRangeChange() As EventString
        Set(ByVal Value As EventString)
            p_AfterSelRangeChanged = Value
        End Set
    End Property
#End Region

#Region "复选事件"

    ''' <summary>
    ''' The two checkbox fields are declared ahead of their properties, and each is written only by
    ''' its matching setter below.
    ''' </summary>
    Private p_BeforeCheckedRow As EventString
    Private p_AfterCheckedRow As EventString


    ''' <summary>
    ''' G.复选 uses orders 19 and 19.1. BeforeCheckRow is described as running before a row's checkbox
    ''' state changes, and AfterCheckRow as running after.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("G.复选"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("修改行复选框状态前执行。"), _
    PropertyOrder(19), _
    HelpID("1639")> Public WriteOnly Property BeforeCheckRow() As EventString
        Set(ByVal Value As EventString)
            ' BeforeCheckRow and AfterCheckRow store into p_BeforeCheckedRow and
            ' p_AfterCheckedRow; the field names do not match the property names.
            p_BeforeCheckedRow = Value
        End Set
    End Property

    <IsEventProperty(True), _
    System.ComponentModel.Category("G.复选"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("修改行复选框状态后执行。"), _
    PropertyOrder(19.1), _
    HelpID("1640")> Public WriteOnly Property AfterCheckRow() As EventString
        Set(ByVal Value As EventString)
            p_AfterCheckedRow = Value
        End Set
    End Property


#End Region

#Region "调整事件"

    ''' <summary>
    ''' The fields are declared Before then After, while the properties below appear in the reverse
    ''' order. The order of field declarations has no effect in VB.
    ''' </summary>
    Private p_BeforeMoveRow As EventString
    Private p_AfterMoveRow As EventString

    ''' <summary>
    ''' AfterMoveRow is declared before BeforeMoveRow, but BeforeMoveRow carries 17.9 against 18, so
    ''' it is listed first. The grid order follows PropertyOrder, not the order of declaration.
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("移动行后执行。"), _
    PropertyOrder(18), _
    HelpID("1847")> Public WriteOnly Property AfterMoveRow() As EventString
        Set(ByVal Value As EventString)
            p_AfterMoveRow = Value
        End Set
    End Property

    ''' <summary>
    ''' 移动行前时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("移动行前执行。"), _
    PropertyOrder(17.9), _
    HelpID("2271")> Public WriteOnly Property BeforeMoveRow() As EventString
        Set(ByVal Value As EventString)
            p_BeforeMoveRow = Value
        End Set
    End Property

    ''' <summary>
    ''' The column-drag pair follows the move-row pair in H.调整, at orders 19 and 20.
    ''' </summary>
    Private p_BeforeDragColumn As EventString
    Private p_AfterDragColumn As EventString

    ''' <summary>
    ''' 移动列前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("拖动列之前发生。"), _
    PropertyOrder(19), _
    HelpID("0648")> Public WriteOnly Property BeforeDragColumn() As EventString
        Set(ByVal Value As EventString)
            p_BeforeDragColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 移动列后执行；
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("拖动列之后发生。"), _
    PropertyOrder(20), _
    HelpID("0649")> Public WriteOnly Property AfterDragColumn() As EventString
        Set(ByVal Value As EventString)
            p_AfterDragColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' These fields hold the before and after scripts for changing the frozen area. Their
    ''' properties use orders 21 and 22.
    ''' </summary>
    Private p_BeforeFreezeColumn As EventString
    Private p_AfterFreezeColumn As EventString

    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("调整冻结区之前发生。"), _
    PropertyOrder(21), _
    HelpID("0650")> Public WriteOnly Property BeforeFreezeColumn() As EventString
        Set(ByVal Value As EventString)
            p_BeforeFreezeColumn = Value
        End Set
    End Property

    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("调整冻结区之后发生。"), _
    PropertyOrder(22), _
    HelpID("0651")> Public WriteOnly Property AfterFreezeColumn() As EventString
        Set(ByVal Value As EventString)
            p_AfterFreezeColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' Going by the summaries, the Before script of this pair is tied to the width while it is
    ''' changing and the After script to the final width. Each has its own field.
    ''' </summary>
    Private p_BeforeResizeColumn As EventString
    Private p_AfterResizeColumn As EventString


    ''' <summary>
    ''' 调整列宽时发生(值发生变化时）
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("调整列宽之前发生。"), _
    PropertyOrder(23), _
    HelpID("0652")> Public WriteOnly Property BeforeResizeColumn() As EventString
        Set(ByVal Value As EventString)
            p_BeforeResizeColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 调整列宽时发生(终态）
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("调整列宽之后发生。"), _
    PropertyOrder(24), _
    HelpID("0653")> Public WriteOnly Property AfterResizeColumn() As EventString
        Set(ByVal Value As EventString)
            p_AfterResizeColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' This is the row-height counterpart of the column-resize pair. Its orders, 25 and 26, are the
    ''' last in H.调整.
    ''' </summary>
    Private p_BeforeResizeRow As EventString
    Private p_AfterResizeRow As EventString

    ''' <summary>
    ''' 调整行高时发生(值发生变化时）
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("调整行高之前发生。"), _
    PropertyOrder(25), _
    HelpID("0654")> Public WriteOnly Property BeforeResizeRow() As EventString
        Set(ByVal Value As EventString)
            p_BeforeResizeRow = Value
        End Set
    End Property

    ''' <summary>
    ''' 调整行高时发生(终态）
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("H.调整"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("调整行高之后发生。"), _
    PropertyOrder(26), _
    HelpID("0655")> Public WriteOnly Property AfterResizeRow() As EventString
        Set(ByVal Value As EventString)
            p_AfterResizeRow = Value
        End Set
    End Property


#End Region

#Region "绘制事件"

    ''' <summary>
    ''' The DrawCell script runs once for every cell painted, so whatever is stored here sits on the
    ''' drawing path and should stay short.
    ''' </summary>
    Private p_DrawCell As EventString
    ''' <summary>
    ''' 绘制单元格的时候执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("I.绘制"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。"), _
    PropertyOrder(28), _
    HelpID("0656")> Public WriteOnly Property DrawCell() As EventString
        Set(ByVal Value As EventString)
            ' Assigning only stores the script in p_DrawCell; this setter does no other work on
            ' it.
            p_DrawCell = Value
        End Set
    End Property



#End Region

#Region "行高事件"

    ''' <summary>
    ''' Although this region is separate, the category is "I.绘制", so BeforeDrawRow appears in the
    ''' same grid group as DrawCell, directly after it (28.1 after 28).
    ''' </summary>
    Private p_BeforeDrawRow As EventString

    ''' <summary>
    ''' 绘制某一行之前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("I.绘制"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("绘制某一行之前执行，通常用于动态设置行高。"), _
    PropertyOrder(28.1), _
    HelpID("1952")> Public WriteOnly Property BeforeDrawRow() As EventString
        Set(ByVal Value As EventString)
            ' BeforeDrawRow is described as the place to set row heights before a row is drawn.
            ' Its script is therefore tied to drawing just as DrawCell's is.
            p_BeforeDrawRow = Value
        End Set
    End Property


#End Region

#Region "加载事件"

    ''' <summary>
    ''' The load pair in J.加载 uses orders 29 and 30, and each field is declared just before its
    ''' property.
    ''' </summary>
    Private p_BeforeLoad As EventString
    ''' <summary>
    ''' 加载数据前执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("J.加载"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("重新加载数据之前执行。"), _
    PropertyOrder(29), _
    HelpID("2057")> Public WriteOnly Property BeforeLoad() As EventString
        Set(ByVal Value As EventString)
            p_BeforeLoad = Value
        End Set
    End Property


    Private p_AfterLoad As EventString

    ''' <summary>
    ''' 加载数据后执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("J.加载"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("重新加载数据之后执行。"), _
    PropertyOrder(30), _
    HelpID("2058")> Public WriteOnly Property AfterLoad() As EventString
        Set(ByVal Value As EventString)
            p_AfterLoad = Value
        End Set
    End Property


#End Region

#Region "筛选事件"

    ''' <summary>
    ''' The filter pair in K.筛选 uses orders 31 and 32 and follows the same before and after pattern
    ''' as loading and sorting.
    ''' </summary>
    Private p_BeforeFilter As EventString

    ''' <summary>
    ''' 筛选前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("K.筛选"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("筛选数据之前执行。"), _
    PropertyOrder(31), _
    HelpID("2059")> Public WriteOnly Property BeforeFilter() As EventString
        Set(ByVal Value As EventString)
            p_BeforeFilter = Value
        End Set
    End Property


    Private p_AfterFilter As EventString

    ''' <summary>
    ''' 筛选后执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("K.筛选"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("筛选数据之后执行。"), _
    PropertyOrder(32), _
    HelpID("2060")> Public WriteOnly Property AfterFilter() As EventString
        Set(ByVal Value As EventString)
            p_AfterFilter = Value
        End Set
    End Property


#End Region

#Region "排序事件"

    ''' <summary>
    ''' The sort pair in L.排序 uses orders 33 and 34, with separate fields for the before and after
    ''' scripts.
    ''' </summary>
    Private p_BeforeSort As EventString

    ''' <summary>
    ''' 进行排序之前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("L.排序"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("数据排序之前执行。"), _
    PropertyOrder(33), _
    HelpID("2061")> Public WriteOnly Property BeforeSort() As EventString
        Set(ByVal Value As EventString)
            p_BeforeSort = Value
        End Set
    End Property


    Private p_AfterSort As EventString
    ''' <summary>
    ''' 完成排序后执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("L.排序"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("数据排序之后执行。"), _
    PropertyOrder(34), _
    HelpID("2062")> Public WriteOnly Property AfterSort() As EventString
        Set(ByVal Value As EventString)
            p_AfterSort = Value
        End Set
    End Property


#End Region

#Region "鼠标与键盘事件"

    ''' <summary>
    ''' Double click and single click are two separate settings, kept in p_DoubleClick and p_Click.
    ''' One script never serves both, so each must be assigned on its own.
    ''' </summary>
    Private p_DoubleClick As EventString

    ''' <summary>
    ''' 双击单元格后执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("M.鼠标与键盘"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("双击单元格后执行。"), _
    PropertyOrder(37), _
     HelpID("1499")> _
    Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal Value As EventString)
            p_DoubleClick = Value
        End Set
    End Property


    Private p_Click As EventString

    ''' <summary>
    ''' 单击单元格后执行
    ''' </summary>
    <PropertyOrder(37), _
     IsEventProperty(True), _
    System.ComponentModel.Category("M.鼠标与键盘"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("单击单元格后执行。"), _
      HelpID("")> _
    Public WriteOnly Property Click() As EventString
        Set(ByVal Value As EventString)
            p_Click = Value
        End Set
    End Property

    ''' <summary>
    ''' 压下按键时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("M.鼠标与键盘"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("压下按键时执行"), _
    PropertyOrder(38), _
    HelpID("1642")> Public WriteOnly Property KeyDown() As EventString
        Set(ByVal Value As EventString)
            ' p_KeyDown is declared after this property. VB lets a member be used before its
            ' declaration, so the setter compiles whatever the order.
            p_KeyDown = Value
        End Set
    End Property
    Private p_KeyDown As EventString


    ''' <summary>
    ''' 松开按键时执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("M.鼠标与键盘"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("松开按键执行"), _
    PropertyOrder(39), _
    HelpID("1643")> Public WriteOnly Property KeyUp() As EventString
        Set(ByVal Value As EventString)
            p_KeyUp = Value
        End Set
    End Property
    Private p_KeyUp As EventString

#End Region

#Region "杂项"

    ''' <summary>
    ''' AfterLoadTableSetting is described as the place to set table and column properties once the
    ''' table settings are loaded. Order 35 puts it first in N.杂项.
    ''' </summary>
    Private p_AfterLoadTableSetting As EventString

    ''' <summary>
    ''' 加载表设置后执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("N.杂项"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("加载表设置后执行，可以在此处添加代码，对表和列的属性进行设置。"), _
    PropertyOrder(35), _
    HelpID("0661")> Public WriteOnly Property AfterLoadTableSetting() As EventString
        Set(ByVal Value As EventString)
            p_AfterLoadTableSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' BeforeAttachFile is described as running when a file is added to an image column or a file
    ''' column. Its script is kept in its own field.
    ''' </summary>
    Private p_BeforeAttachFile As EventString

    ''' <summary>
    ''' 向图片列或文件列添加文件的时候执行。
    ''' </summary>
    <PropertyOrder(35.1), _
    IsEventProperty(True), _
    System.ComponentModel.Category("N.杂项"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("向图片列或文件列添加文件的时候执行。"), _
    HelpID("2210")> Public WriteOnly Property BeforeAttachFile() As EventString
        Set(ByVal Value As EventString)
            p_BeforeAttachFile = Value
        End Set
    End Property


    ''' <summary>
    ''' Its description says the script may block the context menu or change which menu is shown.
    ''' This class only stores that script.
    ''' </summary>
    Private p_BeforeShowContextMenu As EventString
    ''' <summary>
    ''' 显示右键菜单之前执行。
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("N.杂项"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。"), _
     PropertyOrder(36), _
     HelpID("0662")> Public WriteOnly Property BeforeShowContextMenu() As EventString
        Set(ByVal Value As EventString)
            p_BeforeShowContextMenu = Value
        End Set
    End Property


    ''' <summary>
    ''' AfterScroll has order 40, the highest in N.杂项, so it is listed last in that group.
    ''' </summary>
    Private p_AfterScroll As EventString
    ''' <summary>
    ''' 滚动表格后执行
    ''' </summary>
    <IsEventProperty(True), _
    System.ComponentModel.Category("N.杂项"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     Description("滚动表格后执行"), _
    PropertyOrder(40), _
    HelpID("2357")> Public WriteOnly Property AfterScroll() As EventString
        Set(ByVal Value As EventString)
            p_AfterScroll = Value
        End Set
    End Property

#End Region


#Region " 属性属性 "

    ''' <summary>
    ''' DefaultValue is only metadata for the grid: it decides which value is shown as unchanged and
    ''' what Reset goes back to. It never pushes True to DataTable, so the table's own initial value
    ''' has to agree with it for the grid to display correctly.
    ''' </summary>
    <System.ComponentModel.Category("鼠标"), _
    System.ComponentModel.Description("是否可以利用鼠标拖动列标题来调整列位置。"), _
     System.ComponentModel.DisplayName("允许拖动列"), _
     PropertyOrder(2), _
     DefaultValue(True)> Public WriteOnly Property AllowDragColumn() As Boolean
        Set(ByVal Value As Boolean)
            ' Unlike the event setters, each option setter writes through at once, so a change
            ' reaches the table immediately. A later reassignment of DataTable does not carry the
            ' change over, because nothing is kept here to replay.
            DataTable.AllowDragColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' This option controls dragging the freeze boundary with the mouse. The BeforeFreezeColumn and
    ''' AfterFreezeColumn scripts are stored separately and are neither set nor cleared here.
    ''' </summary>
    <System.ComponentModel.Category("鼠标"), _
    System.ComponentModel.Description("是否可以利用鼠标拖动来调整冻结列数。"), _
    System.ComponentModel.DisplayName("允许冻结列"), _
     PropertyOrder(3), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowFreezeColumn() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowFreezeColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' This flag is forwarded alone; it does not touch the BeforeResizeColumn or AfterResizeColumn
    ''' scripts held in this object.
    ''' </summary>
    <System.ComponentModel.Category("鼠标"), _
    System.ComponentModel.Description("是否可以利用鼠标拖动来调整列宽。"), _
    System.ComponentModel.DisplayName("允许调整列宽"), _
    PropertyOrder(4), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowResizeColumn() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowResizeColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' AllowResizeRow and AllowResizeSingleRow are independent flags, each forwarded one to one.
    ''' Setting one here leaves the other as it was.
    ''' </summary>
    <System.ComponentModel.Category("鼠标"), _
     System.ComponentModel.Description("是否可以利用鼠标拖动来调整行高。"), _
     System.ComponentModel.DisplayName("允许调整行高"), _
     PropertyOrder(5), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowResizeRow() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowResizeRow = Value
        End Set
    End Property


    ''' <summary>
    ''' Unlike its neighbours, this option is marked as defaulting to False.
    ''' </summary>
    <System.ComponentModel.Category("鼠标"), _
     System.ComponentModel.Description("用鼠标调整行高时，是否可以分别调整没每一行的高度。"), _
     System.ComponentModel.DisplayName("允许分别调整行高"), _
     PropertyOrder(6), _
     System.ComponentModel.DefaultValue(False)> Public WriteOnly Property AllowResizeSingleRow() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowResizeSingleRow = Value
        End Set
    End Property

    ''' <summary>
    ''' AllowEdit, AllowAddNew, AllowDelete and AllowLockRow carry only a DisplayName and no
    ''' Description attribute, so their label is all the metadata they give the grid.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.DisplayName("允许编辑"), _
     PropertyOrder(6), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowEdit() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowEdit = Value
        End Set
    End Property


    <System.ComponentModel.Category("操作"), _
    System.ComponentModel.DisplayName("允许增加行"), _
    PropertyOrder(7), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowAddNew() As Boolean
        Set(ByVal Value As Boolean)
            ' Only the flag is forwarded; the add-row event scripts in C.增加行 stay stored here
            ' whatever value is set.
            DataTable.AllowAddNew = Value
        End Set
    End Property


    ''' <summary>
    ''' AutoAddNew is described as adding a row when Enter is pressed in the last cell. It defaults
    ''' to False while AllowAddNew defaults to True, and each is forwarded on its own.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
    System.ComponentModel.Description("在最后一个单元格按回车时，是否自动增加一行"), _
    System.ComponentModel.DisplayName("自动增加行"), _
    PropertyOrder(7.1), _
     System.ComponentModel.DefaultValue(False)> Public WriteOnly Property AutoAddNew() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AutoAddNew = Value
        End Set
    End Property

    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.DisplayName("允许删除行"), _
     PropertyOrder(8), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowDelete() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowDelete = Value
        End Set
    End Property


    ''' <summary>
    ''' Locking and unlocking are two flags, AllowLockRow and AllowUnLockRow, so the table can be
    ''' given one without the other.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.DisplayName("允许锁定行"), _
     PropertyOrder(9), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowLockRow() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowLockRow = Value
        End Set
    End Property


    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.DisplayName("允许解锁行"), _
     PropertyOrder(10), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowUnLockRow() As Boolean
        Set(ByVal Value As Boolean)
            ' VB resolves names without regard to case, so the capital L in AllowUnLockRow does
            ' not affect this call. Reflection or serialization that looks the property up by name
            ' sees the spelling AllowUnLockRow.
            DataTable.AllowUnlockRow = Value
        End Set
    End Property

    ''' <summary>
    ''' This setter only forwards the flag; this class does not intercept copy or paste itself.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
System.ComponentModel.Description("设为False，将禁止用户复制粘贴表中数据，防止重要数据被非法复制。"), _
System.ComponentModel.DisplayName("允许复制粘贴"), _
PropertyOrder(10.1), _
System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowClipBoard() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowClipBoard = Value
        End Set
    End Property

    ''' <summary>
    ''' Its description says a value of False stops the user from initialising this table. The flag
    ''' is forwarded unchanged.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
System.ComponentModel.Description("设为False，将禁止用户初始化此表。"), _
System.ComponentModel.DisplayName("允许初始化"), _
PropertyOrder(10.2), _
System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowInitialize() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowInitialize = Value
        End Set
    End Property

    <System.ComponentModel.Category("操作"), _
 System.ComponentModel.Description("设为False，将禁止用户重定向此表。"), _
 System.ComponentModel.DisplayName("允许重定向"), _
 PropertyOrder(10.2), _
 System.ComponentModel.DefaultValue(True)> Public WriteOnly Property AllowRedirect() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.AllowRedirect = Value
        End Set
    End Property


    ''' <summary>
    ''' DeleteRowPrompt defaults to True, so asking for confirmation before a delete is the value
    ''' the grid treats as unchanged.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.Description("是否在删除行之前提示用户确认。"), _
     System.ComponentModel.DisplayName("删除行需要确认"), _
     PropertyOrder(12), _
     System.ComponentModel.DefaultValue(True)> Public WriteOnly Property DeleteRowPrompt() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.DeleteRowPrompt = Value
        End Set
    End Property


    ''' <summary>
    ''' EnterKeyActionDown and TabKeyActionDown both default to False and are forwarded separately.
    ''' Enter and Tab can therefore be set to move down independently.
    ''' </summary>
    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.DisplayName("按回车键向下移动"), _
     PropertyOrder(13), _
     System.ComponentModel.DefaultValue(False)> Public WriteOnly Property EnterKeyActionDown() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.EnterKeyActionDown = Value
        End Set
    End Property


    <System.ComponentModel.Category("操作"), _
     System.ComponentModel.DisplayName("按Tab键向下移动"), _
     PropertyOrder(14), _
     System.ComponentModel.DefaultValue(False)> Public WriteOnly Property TabKeyActionDown() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.TabKeyActionDown = Value
        End Set
    End Property

#End Region

#Region " 杂项属性 "

    ''' <summary>
    ''' The 杂项 options start at order 0, so SystemVisualStyle comes before MultiRowHeader (1) and
    ''' CustomImage (2).
    ''' </summary>
    <System.ComponentModel.Category("杂项"), _
     System.ComponentModel.DisplayName("使用界面风格"), _
     PropertyOrder(0), _
      System.ComponentModel.DefaultValue(True)> Public WriteOnly Property SystemVisualStyle() As Boolean
        Set(ByVal Value As Boolean)
            DataTable.SystemVisualStyle = Value
        End Set
    End Property


    <System.ComponentModel.Category("杂项"), _
     System.ComponentModel.DisplayName("启用多层表头"), _
     PropertyOrder(1), _
      System.ComponentModel.DefaultValue(True)> Public WriteOnly Property MultiRowHeader() As Boolean
        Set(ByVal Value As Boolean)
            ' Like the other Boolean options, this setter assigns to DataTable on every call.
            ' Setting the same value twice reaches DataTable twice.
            DataTable.MultiRowHeader = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no DefaultValue here, unlike the Boolean options. Whatever string the ImageSelector
    ''' editor produces is passed to DataTable.CustomImage unchanged.
    ''' </summary>
    <System.ComponentModel.Category("杂项"), _
     System.ComponentModel.DisplayName("自定义图标"), _
     PropertyOrder(2), _
     Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> Public WriteOnly Property CustomImage() As String
        Set(ByVal Value As String)
            ' The ImageSelector editor only shapes how the value is picked in the grid. Code that
            ' assigns CustomImage directly bypasses it, and the string goes straight through.
            DataTable.CustomImage = Value
        End Set
    End Property


#End Region

End Class
