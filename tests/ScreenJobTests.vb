Imports System.Reflection
Imports Evvivia

''' <summary>
''' Screens opened by the program's value editors, and the smaller jobs of section 10. Each screen is
''' built as its editor builds it and shown without a modal loop; its handlers run through the
''' controls' own events.
''' </summary>
Public Class ScreenJobTests

    ''' <summary>
    ''' OnDoubleClick is protected on Control, so it is reached by reflection; invoking it raises
    ''' the control's DoubleClick event and runs the editor's handlers without a real mouse
    ''' double-click.
    ''' </summary>
    Private Shared Sub DoubleClick(ByVal c As Control)
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The base table has no rows and three columns, and the selector lists them in this order, so
    ''' indexes 0, 1 and 2 below are the first, second and third columns.
    ''' </summary>
    Private Shared Function NewTable() As Table
        Dim bt As New System.Data.DataTable("订单")
        bt.Columns.Add("产品", GetType(String))
        bt.Columns.Add("客户", GetType(String))
        bt.Columns.Add("数量", GetType(Integer))
        Dim dt As New Evvivia.DataTable
        dt.BaseTable = bt
        Return New Table(dt)
    End Function

    <Fact>
    Public Sub ColumnsSelectorChecksTheGivenColumnsAndReturnsTheCheckedOnesInOrder()
        Dim tb = NewTable()
        Using frm As New frmColumnsSelector(tb)
            ' Cols is given in reverse column order, yet the checked items come back in the
            ' table's column order, so checking follows the columns and not the order of the
            ' string.
            frm.Cols = "数量|客户"
            frm.Show()
            Assert.Equal({"客户", "数量"}, frm.CheckedListBox1.CheckedItems.Cast(Of String).ToArray)
            ' Checking index 0 and unchecking index 2 leaves the first two columns, which Button1
            ' joins with "|" in column order.
            frm.CheckedListBox1.SetItemChecked(0, True)
            frm.CheckedListBox1.SetItemChecked(2, False)
            frm.Button1.PerformClick()
            Assert.Equal("产品|客户", frm.Cols)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
        ' With Cols never set, nothing is checked, and accepting gives an empty string rather than
        ' Nothing.
        Using frm As New frmColumnsSelector(tb)
            frm.Show()
            Assert.Equal(3, frm.CheckedListBox1.Items.Count)
            Assert.Equal(0, frm.CheckedListBox1.CheckedItems.Count)
            frm.Button1.PerformClick()
            Assert.Equal("", frm.Cols)
        End Using
    End Sub

    <Fact>
    Public Sub ExpressionEditorBuildsAFilterFromColumnsValuesAndParentColumns()
        Dim ds As New System.Data.DataSet
        Dim customers = ds.Tables.Add("客户")
        customers.Columns.Add("名称", GetType(String))
        ' The name holds a quote so the built filter must double it inside the string literal.
        customers.Rows.Add("O'Neil")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("客户", GetType(String))
        orders.Columns.Add("日期", GetType(Date))
        orders.Rows.Add("O'Neil", New Date(2026, 3, 4))
        orders.Rows.Add("O'Neil", New Date(2026, 3, 4))
        ' Two orders share one name and a third is all nulls, so the value list for the customer
        ' column holds a single entry: duplicates collapse and the null is left out.
        orders.Rows.Add(DBNull.Value, DBNull.Value)
        ' The relation makes the customer table a parent of orders, so TableList offers it by
        ' relation name after the table itself.
        ds.Relations.Add("客户订单", customers.Columns("名称"), orders.Columns("客户"))
        Using frm As New frmExpressionEditor(orders)
            frm.Show()
            frm.txtExpression.Focus()
            Application.DoEvents() ' the box's first focus is taken before anything is inserted
            Assert.Equal({"订单", "客户订单"}, frm.TableList.Items.Cast(Of String).ToArray)
            frm.ColumnList.SelectedItem = "客户"
            Assert.Equal(1, frm.ListBox1.Items.Count)
            DoubleClick(frm.ColumnList)
            frm.Button7.PerformClick()
            frm.ListBox1.SelectedIndex = 0
            DoubleClick(frm.ListBox1)
            frm.Button14.PerformClick()
            ' Only the value is inserted here, not the column name; the expected text shows dates
            ' written in # delimiters with full date and time.
            frm.ColumnList.SelectedItem = "日期"
            frm.ListBox1.SelectedIndex = 0
            DoubleClick(frm.ListBox1)
            Assert.Equal("[客户] = 'O''Neil' And #2026-03-04 00:00:00#", frm.txtExpression.Text)

            ' The second expected text holds nothing of the first, so the earlier expression is
            ' gone before the parent build begins.
            frm.Button1.PerformClick()
            ' With the relation selected, inserted columns carry the Parent(relation). prefix.
            frm.TableList.SelectedIndex = 1
            frm.ColumnList.SelectedItem = "名称"
            DoubleClick(frm.ColumnList)
            frm.Button7.PerformClick()
            frm.ListBox1.SelectedIndex = 0
            DoubleClick(frm.ListBox1)
            Assert.Equal("Parent(客户订单).[名称] = 'O''Neil'", frm.txtExpression.Text)
            frm.bnnAccept.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub SerialPortsListTheNamesTheyHold()
        Dim ports As New MyPortCollections ' as GlobalProperties.Initialize builds GlobalProperties.Ports
        Assert.Empty(ports.PortNames)
        ports.Add("COM3", New Port)
        ports.Add("COM1", New Port)
        ' Clearing the returned list leaves the collection's names intact: the next read still
        ' gives both, in the order added and not sorted.
        ports.PortNames.Clear()
        Assert.Equal({"COM3", "COM1"}, ports.PortNames)
    End Sub
End Class
