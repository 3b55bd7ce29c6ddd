' Implements a code editor form around a RichTextBox named Editor, with side lists and a menu tree
' that insert names at the caret. Edits are kept as EditRecord objects that swap text in a range,
' so the same call undoes and redoes. Each event handler only forwards to a private helper. The
' function and config lists are filled by reflection the first time they get focus or are entered,
' and are not rebuilt after that. Option Compare Text makes string comparisons written with VB
' operators in this file ignore case.
Option Compare Text

Imports System.ComponentModel.Design

Public Class MyCodeEditor

    Friend Shared FormName As String

    ''' <summary>
    ''' 保存撤销及重做所需信息的类，为一个修改记录
    ''' </summary>
    ''' <remarks></remarks>
    Partial Private Class EditRecord
        '开始选择位置
        Friend SelectionStart As Integer
        '选择长度
        Friend SelectionLength As Integer
        ''' <summary>
        ''' Holds the text to put back into the range. After each Undo it holds the text that was
        ''' just replaced, so the record switches between the two states.
        ''' </summary>
        Friend OldText As String

        ''' <summary>
        ''' 重做
        ''' </summary>
        ''' <param name="Editor"></param>
        ''' <remarks></remarks>
        Friend Sub Redo(ByVal Editor As RichTextBox)
            ' Redo can reuse Undo because Undo swaps the texts. Example: start 5, length 3,
            ' OldText "ab". Undo selects "xyz" at 5..8, writes "ab", sets length 2 and OldText
            ' "xyz". Redo then selects 5..7 and writes "xyz" back with length 3.
            Undo(Editor)
        End Sub

        ''' <summary>
        ''' 撤销：把记录范围内的文本换回 OldText，并记下被换掉的文本，再调用一次即恢复
        ''' </summary>
        ''' <param name="Editor"></param>
        ''' <remarks></remarks>
        Friend Sub Undo(ByVal Editor As RichTextBox)
            Editor.Select(SelectionStart, SelectionLength)
            Dim current As String = Editor.SelectedText
            Editor.SelectedText = OldText
            ' The length must follow the inserted text so that the next call selects exactly that
            ' text. Len of Nothing is 0.
            SelectionLength = Len(OldText)
            OldText = current
        End Sub
    End Class


    Dim CharList As List(Of Char)

    Dim WordList1 As List(Of String)
    Dim WordList2 As List(Of String)
    Dim WordList3 As List(Of String)

    Dim KeywordColor As Color '关键字颜色 
    Dim CommentColor As Color '注释颜色
    Dim SymbolColor As Color '符号与数字颜色
    Dim StringColor As Color '字符串颜色
    Dim MainCodeColor As Color '主窗体,保存主代码颜色
    Dim OtherColor As Color

    Dim Flag1, Flag2, Flag3 As Boolean
    Dim UndoList, RedoList As List(Of EditRecord)
    Dim TextValue1, HelpTopicID, TextValue2 As String
    Private Counter1 As Integer

    Private Counter2 As Integer
    ''' <summary>
    ''' 记录的开始标记
    ''' </summary>
    ''' <remarks></remarks>
    Private RecordStartFlag As Boolean = True


    '保存当前表所属窗体数据集
    Private FormDataSet As DataSet
    Private Const strVar As String = "_@@@"
    Private Const dateVar As String = "_$$$"
    Private TextValue3 As String


    '节点上的类，表示代码
    Private Class CodeNode
        Private mRow As DataRow
        ''' <summary>
        ''' Wraps a DataRow so a node can expose its "Name" column. CStr throws if that column holds
        ''' DBNull.
        ''' </summary>
        Sub New(ByVal row As DataRow)
            mRow = row
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return CStr(mRow("Name"))
            End Get
        End Property

        Public ReadOnly Property Row() As DataRow
            Get
                Return mRow
            End Get
        End Property

    End Class
    
    ''' <summary>
    ''' 代码类型权限
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum CodeScope
            '成员代码
            成员
            '共享代码
            共享
            '独立代码
            独立
            '专有类型代码
            类型
            '集合代码
            集合
        End Enum

    ''' <summary>
    ''' 编辑器的源代码
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SourceCode() As String

    ''' <summary>
    ''' 获取当前的帮助主题ID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HelpID() As String
        Get
            Return HelpTopicID
        End Get
    End Property

    ''' <summary>
    ''' 编辑器内容是否已改变
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property Modified() As Boolean
    Friend Category As String
    Friend SubName As String
    Friend Sender As String

    Friend Formdic As Dictionary(Of String, DataRow)


    Private Sub lstConfigs_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstConfigs.DoubleClick
        InsertSelectedConfig()
    End Sub

    Private Sub ConfigPage_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigPage.Enter
        ListConfigFunctions()
    End Sub

    Private Sub indexBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles indexBox.GotFocus
        SelectIndexText()
    End Sub

    Private Sub SelectAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllMenuItem.Click
        SelectAllEditorText()
    End Sub

    Private Sub lstFunctions_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFunctions.GotFocus
        ListCommonFunctions()
    End Sub

    Private Sub lstDynaItems_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDynaItems.GotFocus
        ShowEventsHelp()
    End Sub

    Private Sub MenuTree_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MenuTree.MouseUp
        InsertMenuNodeText()
    End Sub

    Private Sub SelectAllText(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Editor.SelectAll()
    End Sub

    ''' <summary>
    ''' 双击配置项：把选中的名称插入到光标处
    ''' </summary>
    Private Sub InsertSelectedConfig()
        ' With nothing selected in the list, nothing is inserted. Otherwise the name replaces the
        ' editor's current selection, or goes in at the caret when the selection is empty.
        If lstConfigs.SelectedItem Is Nothing Then Return
        Editor.SelectedText = lstConfigs.SelectedItem.ToString
        ' Focus returns to the editor so typing can go on right after the inserted name.
        Editor.Focus()
    End Sub

    ''' <summary>
    ''' 进入配置页：列出 ConfigFunctions 的公共成员
    ''' </summary>
    Private Sub ListConfigFunctions()
        ' The list is filled only once. If reflection found no methods, it stays empty and the
        ' scan runs again on each entry.
        If lstConfigs.Items.Count > 0 Then Return
        ' Public plus Static gives only the public shared methods declared by ConfigFunctions.
        For Each m As Reflection.MethodInfo In GetType(ConfigFunctions).GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            ' IsSpecialName drops property accessors and operators. The Contains check keeps
            ' overloads from adding the same name twice.
            If Not m.IsSpecialName AndAlso Not lstConfigs.Items.Contains(m.Name) Then lstConfigs.Items.Add(m.Name)
        Next
    End Sub

    ''' <summary>
    ''' 索引框获得焦点时全选，输入即替换原来的查找文字
    ''' </summary>
    Private Sub SelectIndexText()
        indexBox.SelectAll()
    End Sub

    Private Sub SelectAllEditorText()
        ' Reuses the event-shaped SelectAllText with Me and empty event args.
        SelectAllText(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 函数列表获得焦点时列出 CommonFunction 的公共函数
    ''' </summary>
    Private Sub ListCommonFunctions()
        If lstFunctions.Items.Count > 0 Then Return
        ' Same lazy scan as the config list, applied to the public shared methods of
        ' CommonFunction.
        For Each m As Reflection.MethodInfo In GetType(CommonFunction).GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            If Not m.IsSpecialName AndAlso Not lstFunctions.Items.Contains(m.Name) Then lstFunctions.Items.Add(m.Name)
        Next
    End Sub

    ''' <summary>
    ''' 勾选"显示说明"时，在 lblDescription 中显示选中的提示项
    ''' </summary>
    Private Sub ShowEventsHelp()
        ' The label's visibility follows the checkbox each time the list gains focus. Its text
        ' changes only when an item is selected, so otherwise it keeps the previous text.
        lblDescription.Visible = chkShowDynaHelp.Checked
        If lstDynaItems.SelectedItem IsNot Nothing Then lblDescription.Text = lstDynaItems.SelectedItem.ToString
    End Sub

    ''' <summary>
    ''' 单击菜单树的末级节点：把节点名称插入到光标处
    ''' </summary>
    Private Sub InsertMenuNodeText()
        Dim node As TreeNode = MenuTree.SelectedNode
        ' Only leaf nodes are inserted. With no selected node, or a node that has children,
        ' nothing happens. The node used is whichever is selected when the mouse button is
        ' released.
        If node Is Nothing OrElse node.Nodes.Count > 0 Then Return
        Editor.SelectedText = node.Text
        Editor.Focus()
    End Sub

End Class
