''' <summary>
''' Edits the project settings in seven property grids, each bound to a wrapper over the same
''' CurrentProperty object that shows only the browsable properties in that grid's categories. Load
''' uses the settings already held, and loads them first when none exist. Any value change sets a
''' flag. On closing, a set flag makes the form write the settings back, store them, recompile event
''' code and have the main form reapply them. Grids 2, 3, 4, 5 and 7 also show the selected event
''' code beside them.
''' </summary>
Friend Class frmProjectProperty

    ''' <summary>
    ''' Set from _projectSettings on load and assigned back to it in SaveProperties; every grid
    ''' edits this one object.
    ''' </summary>
    Dim CurrentProperty As ProjectSettings

    ''' <summary>
    ''' Value changes in grids 1, 2, 4, 5, 6 and 7 set this flag, and grid 3 sets Grid3Changed;
    ''' either flag is enough to trigger a save.
    ''' </summary>
    Dim Grid1Changed As Boolean
    Dim Grid3Changed As Boolean


    ''' <summary>
    ''' 每页的表格按类别列出项目设置的一部分，顺序由 PropertySorter 决定
    ''' </summary>
    Private Sub frmProjectProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _projectSettings Is Nothing Then _projectSettings = ProjectFunction.LoadProjectSettings()
        CurrentProperty = _projectSettings
        ShowCategories(PropertyGrid1, "界面", "窗口")
        ShowCategories(PropertyGrid2, "1、加载", "2、切换", "3、保存", "4、其他")
        ShowCategories(PropertyGrid3, "A.编辑", "B.数据", "C.增加行", "D.删除行", "E.锁定行", "F.选择", "G.复选", "H.调整", "I.绘制", "J.加载", "K.筛选", "L.排序", "M.鼠标与键盘", "N.附件", "O.杂项")
        ShowCategories(PropertyGrid4, "Excel报表")
        ShowCategories(PropertyGrid6, "备份", "开发", "在线升级")
        ShowCategories(PropertyGrid5, "监视器")
        ShowCategories(PropertyGrid7, "1、短信猫", "2、指纹采集器", "3、串口")
    End Sub

    Private Sub ShowCategories(ByVal grid As PropertyGrid, ByVal ParamArray categories As String())
        Dim props As System.ComponentModel.PropertyDescriptorCollection = New PropertySorter().GetProperties(Nothing, CurrentProperty, New Attribute() {System.ComponentModel.BrowsableAttribute.Yes})
        ' The category text must match exactly, and a property whose category is in none of the
        ' lists in Load appears in no grid.
        Dim names As String() = (From pd As System.ComponentModel.PropertyDescriptor In props Where categories.Contains(pd.Category) Select pd.Name).ToArray
        grid.SelectedObject = New TypeDescriptorWrapper(CurrentProperty, names, True, True)
    End Sub

    ''' <summary>
    ''' 代码框显示所选事件的代码
    ''' </summary>
    Private Sub ShowCode(ByVal sender As Object, ByVal e As EventArgs) Handles PropertyGrid2.SelectedGridItemChanged, PropertyGrid3.SelectedGridItemChanged, PropertyGrid4.SelectedGridItemChanged, PropertyGrid5.SelectedGridItemChanged, PropertyGrid7.SelectedGridItemChanged, _
            PropertyGrid2.PropertyValueChanged, PropertyGrid3.PropertyValueChanged, PropertyGrid4.PropertyValueChanged, PropertyGrid5.PropertyValueChanged, PropertyGrid7.PropertyValueChanged
        Dim grid As PropertyGrid = CType(sender, PropertyGrid)
        ' Relies on the layout: the grid's parent's parent must be a SplitContainer whose Panel2
        ' holds the RichTextBox as its first control, otherwise the cast fails.
        Dim code As RichTextBox = CType(grid.Parent.Parent, SplitContainer).Panel2.Controls(0)
        Dim item As GridItem = grid.SelectedGridItem
        ' With no selection, or a value that is not an EventString, the box is cleared.
        If item IsNot Nothing AndAlso TypeOf item.Value Is EventString Then code.Text = item.Value.ToString Else code.Text = ""
    End Sub

    ''' <summary>
    ''' Runs on every close, whichever button or action closed the form, so SaveProperties is
    ''' reached each time.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closing
        Call SaveProperties()
    End Sub

    ''' <summary>
    ''' 属性有改动时，把所设属性存为当前项目的属性
    ''' </summary>
    Private Sub SaveProperties()
        If Grid1Changed OrElse Grid3Changed Then
            _projectSettings = CurrentProperty
            ProjectFunction.StoreProjectSettings()
            EventCode.Compile()
            MainForm.Instance.ApplyProjectSettings()
        End If
    End Sub


    Private Sub PropertyGrid1_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged, PropertyGrid2.PropertyValueChanged, PropertyGrid4.PropertyValueChanged, PropertyGrid5.PropertyValueChanged, PropertyGrid6.PropertyValueChanged, PropertyGrid7.PropertyValueChanged
        Grid1Changed = True
    End Sub

    Private Sub PropertyGrid3_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid3.PropertyValueChanged
        Grid3Changed = True
    End Sub

End Class
