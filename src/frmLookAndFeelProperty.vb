Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmLookAndFeelProperty

    Private _Property As LookAndFeelProperty
    ''' <summary>
    ''' The current table's entry in GlobalProperties.DataTables; ApplyChanges matches grids by its
    ''' BaseTable.
    ''' </summary>
    Private _Table As DataTable

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without applying again; anything already applied with the apply button stays in
        ' effect.
        Close()
    End Sub

    ''' <summary>
    ''' Changes are applied before the dialog closes, so OK keeps them and Cancel does not.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ApplyChanges()
        Close()
    End Sub

    ''' <summary>
    ''' Applies the changes but leaves the dialog open.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ApplyChanges()
    End Sub

    ''' <summary>
    ''' 撤销尚未应用的更改：重新读出上次应用的外观
    ''' </summary>
    Private Sub btnCancelChanges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelChanges.Click
        ' Reloads the look that was last stored, dropping the edits made since.
        _Property = ProjectFunction.LoadLookAndFeel()
        ShowProperties()
    End Sub

    ''' <summary>
    ''' 为当前表打开：显示项目保存的表格外观
    ''' </summary>
    Private Sub frmLookAndFeelProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Assumes there is a current table, which the ribbon button checks before opening this
        ' form.
        _Table = GlobalProperties.DataTables(GlobalProperties.CurrentTable.BaseTable.TableName)
        _Property = ProjectFunction.LoadLookAndFeel()
        ShowProperties()
    End Sub

    ''' <summary>
    ''' 第一页列出各种颜色，第二页列出外观和网格线
    ''' </summary>
    Private Sub ShowProperties()
        Dim colors As New List(Of String)
        Dim others As New List(Of String)
        ' Only browsable properties are listed. The 外观 and 网格线 categories go to the second grid,
        ' and every other category goes to the first.
        For Each pd As System.ComponentModel.PropertyDescriptor In New PropertySorter().GetProperties(Nothing, _Property, New Attribute() {System.ComponentModel.BrowsableAttribute.Yes})
            If pd.Category = "外观" OrElse pd.Category = "网格线" Then others.Add(pd.Name) Else colors.Add(pd.Name)
        Next
        ' Both wrappers wrap the same _Property object, so edits in either grid change it.
        PropertyGrid1.SelectedObject = New TypeDescriptorWrapper(_Property, colors.ToArray, True, True)
        PropertyGrid2.SelectedObject = New TypeDescriptorWrapper(_Property, others.ToArray, True, True)
    End Sub

    ''' <summary>
    ''' 把所设外观交给显示本数据表的各个表格，并存入项目
    ''' </summary>
    Private Sub ApplyChanges()
        For Each t As Table In GlobalProperties.Tables
            ' Every Table over the same BaseTable object gets the look, and tables without a grid
            ' are skipped.
            If t.Grid IsNot Nothing AndAlso t.BaseTable Is _Table.BaseTable Then t.Grid.lf = _Property
        Next
        ' Stored after the grids are updated, so the project keeps what was applied.
        ProjectFunction.StoreProperties(_Property, ProjectFunction.LookAndFeelTable)
    End Sub

End Class
