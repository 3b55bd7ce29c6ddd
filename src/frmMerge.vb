''' <summary>
''' Merges the rows of a table from an OLE DB source into the current project table. The connection
''' exists from construction, so ConnectionString only sets its string, and that must happen before
''' Load opens it. Load lists the source tables. Each selection change reads the chosen table into
''' Grid for preview, and Button3 reads it again through ReadTable and merges it using the two
''' option check boxes. FormClosed closes the connection.
''' </summary>
Friend Class frmMerge
    ''' <summary>
    ''' Created eagerly so that the ConnectionString setter can write to it without a null check.
    ''' </summary>
    Private _Connection As New System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' This writes into the existing _Connection, so that object must be created before this
    ''' property is set.
    ''' </summary>
    Friend WriteOnly Property ConnectionString() As String
        Set(ByVal value As String)
            _Connection.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' 打开连接，在 lstTables 中列出其中的表
    ''' </summary>
    Private Sub frmMerge_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' The connection is opened once, when the form loads. If this fails, the list stays
            ' empty and Button3 only reports that no table is selected.
            _Connection.Open()
            lstTables.Items.AddRange(ProjectFunction.OuterTableNames(_Connection).ToArray())
        Catch ex As OleDb.OleDbException
            MessageBox.Show(Me, "无法连接：" & ex.Message, Text)
        End Try
        ' This raises SelectedIndexChanged, which previews the first table.
        If lstTables.Items.Count > 0 Then lstTables.SelectedIndex = 0
    End Sub

    Private Function ReadTable() As System.Data.DataTable
        Dim dt As New System.Data.DataTable
        ' Every call queries the source again, so the merge uses fresh rows, not the table shown
        ' in the preview.
        Using da As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & ProjectFunction.QuoteName(lstTables.Text), _Connection)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTables.SelectedIndexChanged
        Grid.DataSource = ReadTable()
    End Sub

    ''' <summary>
    ''' 把所选的表的行合并到当前表
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If lstTables.SelectedIndex < 0 Then
            MessageBox.Show(Me, "请选择要合并的表。", Text)
        Else
            Try
                ' The target is the project's data table named after the current table's base
                ' table. The two check box states are passed straight to Merge.
                GlobalProperties.DataTables(GlobalProperties.CurrentTable.BaseTable.TableName).Merge(ReadTable(), UpdateExistRow.Checked, IgnorePrimaryKey.Checked)
                DialogResult = DialogResult.OK
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
                MessageBox.Show(Me, "无法合并：" & ex.Message, Text)
            End Try
        End If
    End Sub

    Private Sub frmMerge_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing an OleDbConnection that never opened does nothing, so this also runs after a
        ' failed Load.
        _Connection.Close()
    End Sub

End Class
