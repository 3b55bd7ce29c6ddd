Option Compare Text
Imports System.Xml.XPath
Imports C1.Win.C1Command

Partial Friend Class frmNewFile

    ''' <summary>
    ''' Full path of the project file computed when OK is pressed.
    ''' </summary>
    Private mValue As String
    Private Const Prefix As String = "管理项目"

    Private Sub lstTemplates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTemplates.SelectedIndexChanged
        GetDescription()
    End Sub

    ''' <summary>
    ''' 默认名称为 Prefix 加上第一个未被占用的序号；模板为程序目录下 Templates 文件夹中的项目文件
    ''' </summary>
    Private Sub frmNewFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtFolder.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        ' The counter goes up until neither the file nor, when a folder is to be created, the
        ' folder exists: if 管理项目1 and 管理项目2 are taken, the name becomes 管理项目3.
        Dim i As Integer = 1
        txtName.Text = Prefix & i
        Do While IO.File.Exists(ProjectFileName()) OrElse (chkCreateFolder.Checked AndAlso IO.Directory.Exists(IO.Path.Combine(txtFolder.Text, txtName.Text)))
            i += 1
            txtName.Text = Prefix & i
        Loop
        Dim templates As String = IO.Path.Combine(Application.StartupPath, "Templates")
        ' The list holds full paths of the .xml files in the Templates folder; if the folder is
        ' missing, the list stays empty.
        If IO.Directory.Exists(templates) Then lstTemplates.Items.AddRange(IO.Directory.GetFiles(templates, "*.xml"))
    End Sub

    ''' <summary>
    ''' 新项目文件的完整路径；建立文件夹时放在与项目同名的文件夹中
    ''' </summary>
    Private Function ProjectFileName() As String
        Dim folder As String = txtFolder.Text
        ' With chkCreateFolder checked, name N in folder F gives F\N\N.xml, otherwise F\N.xml; the
        ' name is trimmed in both places.
        If chkCreateFolder.Checked Then folder = IO.Path.Combine(folder, txtName.Text.Trim)
        Return IO.Path.Combine(folder, txtName.Text.Trim & ".xml")
    End Function

    Private Sub btnFolderBrowser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFolderBrowser.Click
        fbd.SelectedPath = txtFolder.Text
        If fbd.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = fbd.SelectedPath
    End Sub

    Private Function CurrentEditor() As StructureEditor
        If TablePages.SelectedTab Is Nothing Then Return Nothing
        ' The first StructureEditor on the selected page, or Nothing when no page is selected.
        Return TablePages.SelectedTab.Controls.OfType(Of StructureEditor).FirstOrDefault
    End Function

    Private Function TableExists(ByVal name As String) As Boolean
        ' Under Option Compare Text this comparison ignores case, so 表1 and a differently cased
        ' name of the same letters clash.
        Return TablePages.TabPages.Cast(Of TabPage).Any(Function(p) p.Text = name)
    End Function

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The search starts at page count plus one, so with two pages it tries 表3 and moves on if
        ' that name is taken.
        Dim i As Integer = TablePages.TabPages.Count + 1
        Do While TableExists("表" & i)
            i += 1
        Loop
        Dim page As New C1DockingTabPage With {.Text = "表" & i}
        page.Controls.Add(New StructureEditor With {.Dock = DockStyle.Fill})
        TablePages.TabPages.Add(page)
        TablePages.SelectedTab = page
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        If TablePages.SelectedTab Is Nothing Then Return
        ' InputBox returns an empty string on Cancel, which the next check treats as no change.
        Dim name As String = InputBox("请输入表名称：", "重命名表", TablePages.SelectedTab.Text).Trim
        If name = "" OrElse name = TablePages.SelectedTab.Text Then Return
        If TableExists(name) Then
            MessageBox.Show(Me, "已经存在名为" & name & "的表。", Text)
            Return
        End If
        TablePages.SelectedTab.Text = name
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If TablePages.SelectedTab IsNot Nothing Then TablePages.TabPages.Remove(TablePages.SelectedTab)
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        ' The toolbar buttons trigger the editor's own menu items, so the behaviour stays defined
        ' in StructureEditor.
        If CurrentEditor() IsNot Nothing Then CurrentEditor.MoveUpMenuItem.PerformClick()
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        If CurrentEditor() IsNot Nothing Then CurrentEditor.MoveDownMenuItem.PerformClick()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If CurrentEditor() IsNot Nothing Then CurrentEditor.DeleteMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' 建立项目文件：选了模板时用模板的表结构，否则用各表页所列的表（没有列的表不建），然后在主窗口中打开它
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtName.Text.Trim = "" Then
            MessageBox.Show(Me, "请输入项目名称。", Text)
            Return
        End If
        ' The path is computed here from the current name, folder and check box, so edits after
        ' load are honoured.
        mValue = ProjectFileName()
        If IO.File.Exists(mValue) Then
            MessageBox.Show(Me, "项目文件" & mValue & "已经存在，请换一个名称。", Text)
            Return
        End If
        Dim ds As New DataSet
        ' A template is used only when the template tab is active and an item is selected;
        ' ReadXmlSchema loads its table structure without data.
        If C1DockingTab1.SelectedTab Is C1DockingTabPage1 AndAlso lstTemplates.SelectedIndex >= 0 Then
            ds.ReadXmlSchema(CStr(lstTemplates.SelectedItem))
        Else
            For Each page As TabPage In TablePages.TabPages
                Dim table As System.Data.DataTable = page.Controls.OfType(Of StructureEditor).First.CreateTable(page.Text)
                ' Pages whose editor defines no columns add no table.
                If table.Columns.Count > 0 Then ds.Tables.Add(table)
            Next
        End If
        ' Creating the folder first covers the case where chkCreateFolder asks for a new project
        ' folder.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(mValue))
        If Not ProjectFunction.CreateProject(mValue, ds) Then
            MessageBox.Show(Me, "无法建立项目文件" & mValue & "。", Text)
            Return
        End If
        ' The new file is opened in the main window before this dialog closes with OK.
        MainForm.Instance.OpenProjectFile(mValue)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 在 lblDescription 中列出所选模板（项目文件）所含的表
    ''' </summary>
    Private Sub GetDescription()
        ' The label is cleared first, so a deselected template leaves no stale description.
        lblDescription.Text = ""
        If lstTemplates.SelectedIndex < 0 Then Return
        Dim ds As New DataSet
        ds.ReadXmlSchema(CStr(lstTemplates.SelectedItem))
        ' The table names from the template's schema are joined with 、 in schema order.
        lblDescription.Text = String.Join("、", (From t As System.Data.DataTable In ds.Tables Select t.TableName).ToArray)
    End Sub

End Class
