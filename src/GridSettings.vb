' Stores the configuration for one data grid. It holds a DataTable field, two hidden strings, and
' a long set of EventString properties, each holding script code for one grid event. It also holds
' Boolean switches that govern user operations, plus a custom image string. The class has no
' methods and no logic, so values are only stored and read back through the properties. Its
' attributes tell a Windows Forms property grid how to present each value: Category groups the
' entries, the letter prefixes A to O make the script groups sort alphabetically in that sequence,
' PropertyOrder ranks entries inside a group, and Editor attaches CodeEditor or ImageSelector as
' the value editor.
Option Compare Text
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid, C1.C1Excel
''' <summary>
''' DataTable is a plain field, not a property, so a property grid never lists it even without a
''' Browsable attribute. Only the properties below appear, except those marked Browsable(False).
''' Because both the field and the class are Friend, any code in the same assembly can replace the
''' table directly, and a field raises no change notification when that happens.
''' </summary>
<CodeCategory("Table")> _
Friend Class GridSettings
    '初始记录集
    Friend DataTable As DataTable
    ''' <summary>
    ''' Browsable(False) keeps Caption out of the property grid, so it can only be set from code.
    ''' SetupEditor further down is hidden the same way, even though it also carries a category, an
    ''' order and a CodeEditor editor.
    ''' </summary>
    <Browsable(False)> _
    Public Property Caption() As String
    ''' <summary>
    ''' AsmCrcString is hidden from the grid like Caption. This class accepts any string here,
    ''' including Nothing, and enforces no format or length on it.
    ''' </summary>
    <Browsable(False)> _
    Public Property AsmCrcString() As String

    ''' <summary>
    ''' 进入单元格，准备编辑
    ''' </summary>
    <HelpID("0605"), Category("A.编辑"), PropertyOrder(1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("进入单元格，准备编辑的时候执行。"), IsEventProperty(True)> _
    Public Property PrepareEdit() As EventString
    ''' <summary>
    ''' 用户单元格，真正开始编辑
    ''' </summary>
    <HelpID("0615"), Category("A.编辑"), PropertyOrder(2)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。"), IsEventProperty(True)> _
    Public Property StartEdit() As EventString

    ''' <summary>
    ''' 单元格真正进入编辑状态之前执行，此时编辑框已经初始化，可以设置其属性。
    ''' </summary>
    ''' <value>The setup editor.</value>
    <Browsable(False), Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。"), IsEventProperty(True)> _
    <Category("A.编辑"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrder(2.1)>
    Public Property SetupEditor() As EventString

    ''' <summary>
    ''' 离开单元格前验证内容，如果出现错误，应将e.Cancel设为True，否则不能离开单元格
    ''' </summary>
    ''' <remarks>e.Value是单元格的新值</remarks>
    <HelpID("0617"), Category("A.编辑"), PropertyOrder(3)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("结束编辑单元格前执行，通常用于验证输入的内容。"), IsEventProperty(True)> _
    Public Property ValidateEdit() As EventString
    ''' <summary>
    ''' 已经离开该单元格
    ''' </summary>
    ''' <remarks>e.Row是修改的行，e.Col是修改的列，或者用thisrow,thiscol直接得到</remarks>
    <HelpID("0616"), Category("A.编辑"), PropertyOrder(4)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。"), IsEventProperty(True)> _
    Public Property AfterEdit() As EventString
    ''' <summary>
    ''' 编辑框中内容发生变化(当前单元格)
    ''' </summary>
    ''' <remarks>e.value是编辑框最新值,可用thisvalue得到</remarks>
    <HelpID("0619"), Category("A.编辑"), PropertyOrder(4.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("编辑框中内容发生变化时执行。"), IsEventProperty(True)> _
    Public Property ChangeEdit() As EventString

    ''' <summary>
    ''' 在编辑框中输入一个键(当前单元格)
    ''' </summary>
    ''' <remarks>e.ch是用户所敲键</remarks>
    <HelpID("0620"), Category("A.编辑"), PropertyOrder(4.2)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("在编辑框(Editor)输入一字符键时执行。"), IsEventProperty(True)> _
    Public Property KeyPressEdit() As EventString
    ''' <summary>
    ''' 按下键盘(当前单元格)
    ''' </summary>
    ''' <remarks>e.KeyCode是压下的键,e.Shift修改键状态</remarks>
    <HelpID("0622"), Category("A.编辑"), PropertyOrder(4.3)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("在编辑状态时，按下一按键时执行。"), IsEventProperty(True)> _
    Public Property KeyDownEdit() As EventString
    ''' <summary>
    ''' 松开按键(当前单元格)
    ''' </summary>
    ''' <remarks>e.KeyCode是释放的键,e.Shift修改键状态</remarks>
    <HelpID("0623"), Category("A.编辑"), PropertyOrder(4.4)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("在编辑状态时，松开一按键时执行。"), IsEventProperty(True)> _
    Public Property KeyUpEdit() As EventString

    ''' <summary>
    ''' CellButtonClick has no XML summary, unlike most of its neighbours. Its PropertyOrder of 4.5
    ''' is just above KeyUpEdit at 4.4, so an ascending sort makes it the last entry of A.编辑.
    ''' Fractional orders such as 2.1 for SetupEditor and 4.1 to 4.4 for the change and key entries
    ''' let items slot between the integer positions without renumbering the rest.
    ''' </summary>
    <HelpID("0642"), Category("A.编辑"), PropertyOrder(4.5)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("单击单元格按钮后执行。"), IsEventProperty(True)> _
    Public Property CellButtonClick() As EventString

    ''' <summary>
    ''' 当某一列的内容变化之前(编辑某行中某列单元格时触发)
    ''' </summary>
    ''' <remarks>e.Row是修改的行，e.Col是修改的列，e.NewValue是变化后的新值，e.Cancel可设置是否不触发此事件</remarks>
    <HelpID("0624"), Category("B.数据"), PropertyOrder(5)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("某一列的内容变化前执行，通常用户验证该列内容。"), IsEventProperty(True)> _
    <DisplayName("DataColChanging")> _
    Public Property DataColChanging() As EventString
    ''' <summary>
    ''' 当某一列的内容变化之后(编辑某行中某列单元格时触发)
    ''' </summary>
    ''' <remarks>e.Row是修改的行，e.Col是修改的列，或者用thisrow, thiscol直接得到</remarks>
    <HelpID("0625"), Category("B.数据"), PropertyOrder(6)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。"), IsEventProperty(True)> _
    <DisplayName("DataColChanged")> _
    Public Property DataColChanged() As EventString


    ''' <summary>
    ''' 保存某一行之前执行。
    ''' </summary>
    ''' <remarks>e.Row是要保存的行，不包括新增未保存的行。</remarks>
    <HelpID("0628"), Category("B.数据"), PropertyOrder(6.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。"), IsEventProperty(True)> _
    Public Property BeforeSaveDataRow() As EventString

    ''' <summary>
    ''' 增加行 之前
    ''' </summary>
    <HelpID("0629"), Category("C.增加行"), PropertyOrder(8.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("增加行之前执行。"), IsEventProperty(True)> _
    Public Property BeforeAddDataRow() As EventString
    ''' <summary>
    ''' 增加行 之时
    ''' </summary>
    ''' <remarks>e.DataRow是要增加的行,该行还处于孤立状态，并未真正增加到DataTable中，e.Cancel设为True,取消添加行。</remarks>
    <HelpID("0630"), Category("C.增加行"), PropertyOrder(9)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。"), IsEventProperty(True)> _
    Public Property DataRowAdding() As EventString
    ''' <summary>
    ''' 增加行 之后
    ''' </summary>
    ''' <remarks>e.DataRow是要增加的行,该行已经真正增加到DataTable中</remarks>
    <HelpID("0631"), Category("C.增加行"), PropertyOrder(10)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。"), IsEventProperty(True)> _
    Public Property DataRowAdded() As EventString

    ''' <summary>
    ''' 删除行 之前
    ''' </summary>
    <HelpID("0632"), Category("D.删除行"), PropertyOrder(10.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("删除行之前执行。"), IsEventProperty(True)> _
    Public Property BeforeDeleteDataRow() As EventString
    ''' <summary>
    ''' 删除行 之时
    ''' </summary>
    ''' <remarks>e.DataRow是要删除的行，e.Cancel设为True,取消删除行</remarks>
    <HelpID("0633"), Category("D.删除行"), PropertyOrder(11)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("删除某一行时执行。"), IsEventProperty(True)> _
    Public Property DataRowDeleting() As EventString

    ''' <summary>
    ''' 删除行 之后
    ''' </summary>
    ''' <remarks>e.DataRow是删除的行,该行已经从DataTable中删除</remarks>
    <HelpID("0634"), Category("D.删除行"), PropertyOrder(12)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("删除某一行之后执行。"), IsEventProperty(True)> _
    Public Property DataRowDeleted() As EventString

    ''' <summary>
    ''' 当某一行锁定标记(Locked)变化之前
    ''' </summary>
    ''' <remarks>e.DataRow是变化的行，e.Locked是标记变化后的新值，e.Cancel可设置是否取消标记的修改</remarks>
    <HelpID("0635"), Category("E.锁定行"), PropertyOrder(13)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("行的锁定状态发生变化之前执行。"), IsEventProperty(True)> _
    Public Property DataRowLockedChanging() As EventString
    ''' <summary>
    ''' 当某一行锁定标记(Locked)变化之后
    ''' </summary>
    ''' <remarks>e.DataRow是变化的行，或者用ThisRow直接得到</remarks>
    <HelpID("0636"), Category("E.锁定行"), PropertyOrder(14)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("行的锁定状态发生变化之后执行。"), IsEventProperty(True)> _
    Public Property DataRowLockedChanged() As EventString


    ''' <summary>
    ''' Current发生变化后(DataView.Current， 权重比Position高)
    ''' </summary>
    <HelpID("0641"), Category("F.选择"), PropertyOrder(14)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同记录后执行，也就是Current属性发生变化后执行。"), IsEventProperty(True)> _
    Public Property CurrentChanged() As EventString

    ''' <summary>
    ''' Position发生变化 后
    ''' </summary>
    <HelpID("0640"), Category("F.选择"), PropertyOrder(15)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同行后执行，也就是Position属性发生变化后执行"), IsEventProperty(True)> _
    Public Property PositionChanged() As EventString
    ''' <summary>
    ''' RowSel ColSel发生变化，即ActiveCell发生变化 前
    ''' </summary>
    ''' <remarks>e.row是要选择的新行，e.col是要选择的新列，e.cancel可设置是否取消Activecell的修改</remarks>
    <HelpID("0644"), Category("F.选择"), PropertyOrder(16)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。"), IsEventProperty(True)> _
    Public Property BeforeSelChange() As EventString

    ''' <summary>
    ''' RowSel ColSel发生变化，即ActiveCell发生变化 后
    ''' </summary>
    ''' <remarks>e.row是选择的新行，e.col是选择的新列，thisrow,thiscol是新的ActiveCell</remarks>
    <HelpID("0645"), Category("F.选择"), PropertyOrder(16.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。"), IsEventProperty(True)> _
    Public Property AfterSelChange() As EventString

    ''' <summary>
    ''' TopRow、LeftCol、BottomRow、RightCol 发生变化  前
    ''' </summary>
    ''' <remarks>e.toprow是新的TopRow,e.bottomrow是新的BottomRow，e.leftcol是新的LeftCol，e.rightcol是新的RightCol,e.cancel是取消区域的修改</remarks>
    <HelpID("0646"), Category("F.选择"), PropertyOrder(17)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。"), IsEventProperty(True)> _
    Public Property BeforeSelRangeChange() As EventString

    ''' <summary>
    ''' TopRow、LeftCol、BottomRow、RightCol 发生变化  后
    ''' </summary>
    ''' <remarks>TopRow、LeftCol、BottomRow、RightCol均是新值</remarks>
    <HelpID("0647"), Category("F.选择"), PropertyOrder(17.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。"), IsEventProperty(True)> _
    Public Property AfterSelRangeChange() As EventString

    ''' <summary>
    ''' 复选框发生修改  前
    ''' </summary>
    ''' <remarks>e.row是要修改的行，e.col是要修改的列，e.cancel是取消单元格的修改</remarks>
    <HelpID("1639"), Category("G.复选"), PropertyOrder(19)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("修改行复选框状态前执行。"), IsEventProperty(True)> _
    Public Property BeforeCheckRow() As EventString
    ''' <summary>
    ''' 复选框发生修改  后
    ''' </summary>
    ''' <remarks>e.row是要修改的行，e.col是要修改的列</remarks>
    <HelpID("1640"), Category("G.复选"), PropertyOrder(19.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("修改行复选框状态后执行。"), IsEventProperty(True)> _
    Public Property AfterCheckRow() As EventString

    ''' <summary>
    ''' 移动行后
    ''' </summary>
    ''' <remarks>e.oldrow是调整前行号，e.newrow是调整后行号，当前行是调整后的行号</remarks>
    <HelpID("1847"), Category("H.调整"), PropertyOrder(18)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("移动行后执行。"), IsEventProperty(True)> _
    Public Property AfterMoveRow() As EventString

    ''' <summary>
    ''' BeforeMoveRow is declared after AfterMoveRow, but its order of 17.9 is below AfterMoveRow's
    ''' 18 and BeforeDragColumn's 19. Sorted ascending, it therefore leads H.调整, so the before/after
    ''' pairing used by the other groups is kept. Declaration position in the file plays no part in
    ''' that ranking; the numbers do.
    ''' </summary>
    <HelpID("2271"), Category("H.调整"), PropertyOrder(17.9)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("移动行前执行。"), IsEventProperty(True)> _
    Public Property BeforeMoveRow() As EventString

    ''' <summary>
    ''' 当拖动列标题之前，可以通过将e.Cancel设为True来取消拖动。一般用于禁止拖动某些列。
    ''' </summary>
    <HelpID("0648"), Category("H.调整"), PropertyOrder(19)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("拖动列之前发生。"), IsEventProperty(True)> _
    Public Property BeforeDragColumn() As EventString
    ''' <summary>
    ''' 当拖动列标题之后。
    ''' </summary>
    <HelpID("0649"), Category("H.调整"), PropertyOrder(20)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("拖动列之后发生。"), IsEventProperty(True)> _
    Public Property AfterDragColumn() As EventString


    ''' <summary>
    ''' 当拖动冻结条之前，可以通过将e.Cancel设为True来取消拖动。一般用于禁止拖动某些列。
    ''' </summary>
    <HelpID("0650"), Category("H.调整"), PropertyOrder(21)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("调整冻结区之前发生。"), IsEventProperty(True)> _
    Public Property BeforeFreezeColumn() As EventString
    ''' <summary>
    ''' 当拖动冻结条之后。
    ''' </summary>
    <HelpID("0651"), Category("H.调整"), PropertyOrder(22)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("调整冻结区之后发生。"), IsEventProperty(True)> _
    Public Property AfterFreezeColumn() As EventString

    ''' <summary>
    ''' 当拖动列宽之前
    ''' </summary>
    <HelpID("0652"), Category("H.调整"), PropertyOrder(23)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("调整列宽之前发生。"), IsEventProperty(True)> _
    Public Property BeforeResizeColumn() As EventString
    ''' <summary>
    ''' 当拖动列宽之后
    ''' </summary>
    <HelpID("0653"), Category("H.调整"), PropertyOrder(24)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("调整列宽之后发生。"), IsEventProperty(True)> _
    Public Property AfterResizeColumn() As EventString

    ''' <summary>
    ''' 当拖动行高之前
    ''' </summary>
    <HelpID("0654"), Category("H.调整"), PropertyOrder(25)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("调整行高之前发生。"), IsEventProperty(True)> _
    Public Property BeforeResizeRow() As EventString

    ''' <summary>
    ''' 当拖动行高之后
    ''' </summary>
    <HelpID("0655"), Category("H.调整"), PropertyOrder(26)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("调整行高之后发生。"), IsEventProperty(True)> _
    Public Property AfterResizeRow() As EventString


    ''' <summary>
    ''' 绘制单元格(该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作)
    ''' </summary>
    ''' <remarks>参数e.Style设置单元格样式Str设置文本,可用thisstyle、thisstr得到</remarks>
    <HelpID("0656"), Category("I.绘制"), PropertyOrder(28)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。"), IsEventProperty(True)> _
    Public Property DrawCell() As EventString
    ''' <summary>
    ''' 绘制某一行前执行
    ''' </summary>
    <HelpID("1952"), Category("I.绘制"), PropertyOrder(28.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("绘制某一行之前执行，通常用于动态设置行高。"), IsEventProperty(True)> _
    Public Property BeforeDrawRow() As EventString


    ''' <summary>
    ''' 重新加载数据时 之前
    ''' </summary>
    <HelpID("2057"), Category("J.加载"), PropertyOrder(29)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("重新加载数据之前执行。"), IsEventProperty(True)> _
    Public Property BeforeLoad() As EventString
    ''' <summary>
    ''' 重新加载数据时 之后
    ''' </summary>
    <HelpID("2058"), Category("J.加载"), PropertyOrder(30)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("重新加载数据之后执行。"), IsEventProperty(True)> _
    Public Property AfterLoad() As EventString


    ''' <summary>
    ''' 筛选数据时 之前
    ''' </summary>
    <HelpID("2059"), Category("K.筛选"), PropertyOrder(31)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("筛选数据之前执行。"), IsEventProperty(True)> _
    Public Property BeforeFilter() As EventString
    ''' <summary>
    ''' 筛选数据时 之后
    ''' </summary>
    <HelpID("2060"), Category("K.筛选"), PropertyOrder(32)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("筛选数据之后执行。"), IsEventProperty(True)> _
    Public Property AfterFilter() As EventString

    ''' <summary>
    ''' 排序之前
    ''' </summary>
    <HelpID("2061"), Category("L.排序"), PropertyOrder(33)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("数据排序之前执行。"), IsEventProperty(True)> _
    Public Property BeforeSort() As EventString
    ''' <summary>
    ''' 排序之后
    ''' </summary>
    <HelpID("2062"), Category("L.排序"), PropertyOrder(34)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("数据排序之后执行。"), IsEventProperty(True)> _
    Public Property AfterSort() As EventString

    ''' <summary>
    ''' 双击
    ''' </summary>
    <HelpID("1499"), Category("M.鼠标与键盘"), PropertyOrder(37)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("双击单元格后执行。"), IsEventProperty(True)> _
    Public Property DoubleClick() As EventString

    ''' <summary>
    ''' 单击
    ''' </summary>
    <HelpID("2386"), Category("M.鼠标与键盘"), PropertyOrder(37)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("单击单元格后执行。"), IsEventProperty(True)> _
    Public Property Click() As EventString

    ''' <summary>
    ''' MouseEnterCell and MouseLeaveCell both carry 37.5, and DoubleClick and Click both carry 37.
    ''' Within M.鼠标与键盘 the order value alone therefore cannot separate either pair. Sorted
    ''' ascending, the two click entries come first, then the two mouse entries, then KeyDown at 38
    ''' and KeyUp at 39.
    ''' </summary>
    <HelpID("2678"), Category("M.鼠标与键盘"), PropertyOrder(37.5)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("鼠标进入某个单元格的时候执行。"), IsEventProperty(True)> _
    Public Property MouseEnterCell() As EventString

    ''' <summary>
    ''' Like MouseEnterCell, this entry has no XML summary, so its Description is the only
    ''' explanation a user sees. Because it shares 37.5 with the enter entry, it needs a distinct
    ''' number, for example 37.6, if it must always be listed after that entry.
    ''' </summary>
    <HelpID("2679"), Category("M.鼠标与键盘"), PropertyOrder(37.5)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("鼠标离开某个单元格的时候执行。"), IsEventProperty(True)> _
    Public Property MouseLeaveCell() As EventString


    ''' <summary>
    ''' 压下按键
    ''' </summary>
    <HelpID("1642"), Category("M.鼠标与键盘"), PropertyOrder(38)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("压下按键时执行"), IsEventProperty(True)> _
    Public Property KeyDown() As EventString
    ''' <summary>
    ''' 松开按键
    ''' </summary>
    <HelpID("1643"), Category("M.鼠标与键盘"), PropertyOrder(39)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("松开按键执行"), IsEventProperty(True)> _
    Public Property KeyUp() As EventString

    ''' <summary>
    ''' The three N.附件 entries are declared as BeforeAttachFile, BeforeOpenFile, BeforeAddFile, but
    ''' their orders are 35.1, 35.2 and 35. Sorted ascending they therefore appear as BeforeAddFile,
    ''' BeforeAttachFile, BeforeOpenFile. Per their descriptions, this entry concerns a picture or
    ''' file column receiving a file, while BeforeAddFile concerns adding an attachment file or
    ''' picture.
    ''' </summary>
    <HelpID("2210"), Category("N.附件"), PropertyOrder(35.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("向图片列或文件列添加文件的时候执行。"), IsEventProperty(True)> _
    Public Property BeforeAttachFile() As EventString

    ''' <summary>
    ''' BeforeOpenFile has the highest order in N.附件 at 35.2, so it ends that group. Like the other
    ''' two attachment entries it has no XML summary, and its Description says it runs when an
    ''' attached file or picture is opened.
    ''' </summary>
    <HelpID("2637"), Category("N.附件"), PropertyOrder(35.2)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("打开附件文件或者图片的时候执行"), IsEventProperty(True)> _
    Public Property BeforeOpenFile() As EventString

    ''' <summary>
    ''' BeforeAddFile's 35 is the lowest order in N.附件, so it leads the group despite being declared
    ''' last. The same number 35 also appears on AfterLoadTableSetting, which sits in the separate
    ''' O.杂项 category.
    ''' </summary>
    <HelpID("2638"), Category("N.附件"), PropertyOrder(35)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("添加附件文件或者图片的时候执行"), IsEventProperty(True)> _
    Public Property BeforeAddFile() As EventString

    ''' <summary>
    ''' 加载完表结构之后执行
    ''' </summary>
    <HelpID("0661"), Category("O.杂项"), PropertyOrder(35)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("加载表设置后执行，可以在此处添加代码，对表和列的属性进行设置。"), IsEventProperty(True)> _
    Public Property AfterLoadTableSetting() As EventString
    ''' <summary>
    ''' 显示快捷菜单之前执行，例如动态删除某一菜单项
    ''' </summary>
    <HelpID("0662"), Category("O.杂项"), PropertyOrder(36)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。"), IsEventProperty(True)> _
    Public Property BeforeShowContextMenu() As EventString

    ''' <summary>
    ''' AfterScroll's order of 40 is the highest of any script property in the class. It is above
    ''' AfterLoadTableSetting at 35 and BeforeShowContextMenu at 36, so it closes O.杂项, the last
    ''' lettered group.
    ''' </summary>
    <HelpID("2357"), Category("O.杂项"), PropertyOrder(40)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("滚动表格后执行"), IsEventProperty(True)> _
    Public Property AfterScroll() As EventString

    ''' <summary>
    ''' 是否允许拖动列
    ''' </summary>
    <Category("鼠标"), DisplayName("允许拖动列"), PropertyOrder(2), _
    DefaultValue(True), Description("是否可以利用鼠标拖动列标题来调整列位置。")> _
    Public Property AllowDragColumn() As Boolean

    ''' <summary>
    ''' 是否允许冻结拖动
    ''' </summary>
    <Category("鼠标"), DisplayName("允许冻结列"), PropertyOrder(3), _
    DefaultValue(True), Description("是否可以利用鼠标拖动来调整冻结列数。")> _
    Public Property AllowFreezeColumn() As Boolean
    ''' <summary>
    ''' 是否允许调整列宽
    ''' </summary>
    <Category("鼠标"), DisplayName("允许调整列宽"), PropertyOrder(4), _
    DefaultValue(True), Description("是否可以利用鼠标拖动来调整列宽。")> _
    Public Property AllowResizeColumn() As Boolean
    ''' <summary>
    ''' 是否允许调整行高
    ''' </summary>
    <Category("鼠标"), DisplayName("允许调整行高"), PropertyOrder(5), _
    DefaultValue(True), Description("是否可以利用鼠标拖动来调整行高。")> _
    Public Property AllowResizeRow() As Boolean

    ''' <summary>
    ''' DefaultValue(False) here, unlike the True on AllowResizeRow above, matches the False a
    ''' Boolean auto-property holds before anything assigns it. DefaultValue never assigns a value.
    ''' It only tells the property grid which value to show in normal weight, which value Reset
    ''' restores, and which value designer serialization may skip. The Boolean properties declaring
    ''' DefaultValue(True) therefore still hold False in a new instance. At order 6 this entry
    ''' follows AllowResizeRow at 5 in 鼠标.
    ''' </summary>
    <Category("鼠标"), DisplayName("允许分别调整行高"), PropertyOrder(6), _
    DefaultValue(False), Description("用鼠标调整行高时，是否可以分别调整没每一行的高度。")> _
    Public Property AllowResizeSingleRow() As Boolean


    ''' <summary>
    ''' 是否允许编辑
    ''' </summary>
    <Category("操作"), DisplayName("允许编辑"), DefaultValue(True), PropertyOrder(6)> _
    Public Property AllowEdit() As Boolean
    ''' <summary>
    ''' 是否允许增加行
    ''' </summary>
    <Category("操作"), DisplayName("允许增加行"), DefaultValue(True), PropertyOrder(7)> _
    Public Property AllowAddNew() As Boolean

    ''' <summary>
    ''' AutoAddNew at 7.1 is listed between AllowAddNew at 7 and AllowDelete at 8. Its description
    ''' says pressing Enter in the last cell adds a row. Nothing in this class links it to
    ''' AllowAddNew, so the two flags can hold any combination, such as AutoAddNew True with
    ''' AllowAddNew False.
    ''' </summary>
    <Category("操作"), DisplayName("自动增加行"), DefaultValue(False), PropertyOrder(7.1), Description("在最后一个单元格按回车时，是否自动增加一行")> _
    Public Property AutoAddNew() As Boolean

    ''' <summary>
    ''' 是否允许删除行
    ''' </summary>
    <Category("操作"), DisplayName("允许删除行"), DefaultValue(True), PropertyOrder(8)> _
    Public Property AllowDelete() As Boolean
    ''' <summary>
    ''' 是否允许锁定行
    ''' </summary>
    <Category("操作"), DisplayName("允许锁定行"), DefaultValue(True), PropertyOrder(9)> _
    Public Property AllowLockRow() As Boolean
    ''' <summary>
    ''' 是否允许解锁行
    ''' </summary>
    <Category("操作"), DisplayName("允许解锁行"), DefaultValue(True), PropertyOrder(10)> _
    Public Property AllowUnLockRow() As Boolean

    ''' <summary>
    ''' 是否允许复制粘贴
    ''' </summary>
    <Category("操作"), DisplayName("允许复制粘贴"), Description("设为False，将禁止用户复制粘贴表中数据，防止重要数据被非法复制。"), DefaultValue(True), PropertyOrder(10.1)> _
    Public Property AllowClipBoard() As Boolean

    ''' <summary>
    ''' AllowInitialize and AllowRedirect below both use order 10.2, just after AllowClipBoard at
    ''' 10.1. With equal values, the number alone does not fix which of the two is listed first. Per
    ''' its description, setting this flag to False forbids the user from initializing this table.
    ''' </summary>
    <Category("操作"), DisplayName("允许初始化"), Description("设为False，将禁止用户初始化此表。"), DefaultValue(True), PropertyOrder(10.2)> _
    Public Property AllowInitialize() As Boolean


    ''' <summary>
    ''' AllowRedirect mirrors AllowInitialize, with the same category, the same DefaultValue(True)
    ''' and the same order of 10.2. Per its description, False forbids the user from redirecting
    ''' this table. Like every Boolean here it is only stored; this class performs no check on it.
    ''' </summary>
    <Category("操作"), DisplayName("允许重定向"), Description("设为False，将禁止用户重定向此表。"), DefaultValue(True), PropertyOrder(10.2)> _
    Public Property AllowRedirect() As Boolean


    ''' <summary>
    ''' 删除行时是否弹出确认框
    ''' </summary>
    <Category("操作"), DisplayName("删除行需要确认"), DefaultValue(True), PropertyOrder(12), Description("是否在删除行之前提示用户确认。")> _
    Public Property DeleteRowPrompt() As Boolean

    ''' <summary>
    ''' EnterKeyActionDown and TabKeyActionDown carry neither a summary nor a Description, so the
    ''' DisplayName is their only grid text. Their DefaultValue(False) agrees with the
    ''' auto-property's initial False, so a new instance already matches what the grid treats as the
    ''' default. Order 13 follows DeleteRowPrompt at 12 in 操作.
    ''' </summary>
    <Category("操作"), DisplayName("按回车键向下移动"), DefaultValue(False), PropertyOrder(13)> _
    Public Property EnterKeyActionDown() As Boolean

    ''' <summary>
    ''' TabKeyActionDown at order 14 is the last entry of the 操作 group. The Enter and Tab switches
    ''' are separate properties, so either key can be set to move down without the other.
    ''' </summary>
    <Category("操作"), DisplayName("按Tab键向下移动"), DefaultValue(False), PropertyOrder(14)> _
    Public Property TabKeyActionDown() As Boolean

    ''' <summary>
    ''' 是否使用系统的外观式样
    ''' </summary>
    <Category("杂项"), DisplayName("使用界面风格"), DefaultValue(True), PropertyOrder(0)> _
    Public Property SystemVisualStyle() As Boolean

    ''' <summary>
    ''' MultiRowHeader declares DefaultValue(True) while the auto-property starts as False. On a new
    ''' instance the grid therefore shows it in bold, as a changed value, until it is assigned True.
    ''' It sits at order 1 in 杂项, between SystemVisualStyle at 0 and CustomImage at 2.
    ''' </summary>
    <Category("杂项"), DisplayName("启用多层表头"), DefaultValue(True), PropertyOrder(1)> _
    Public Property MultiRowHeader() As Boolean

    ''' <summary>
    ''' CustomImage is a String picked through ImageSelector rather than typed freely. It declares
    ''' no DefaultValue, so it starts as Nothing and has no default the grid could restore. This
    ''' class does not check that the string refers to an existing image.
    ''' </summary>
    <Category("杂项"), DisplayName("自定义图标"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(2)> _
    Public Property CustomImage() As String


End Class
