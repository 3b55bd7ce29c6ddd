Option Compare Text

''' <summary>
''' 设计窗口当前进行的操作
''' </summary>
Public Enum FormActionEnum
    ''' <summary>
    ''' As the first member, Normal is zero, so CurrentAction holds it until something assigns
    ''' another value.
    ''' </summary>
    Normal
    UnDoRedo
    DesignerInDesigner
    DesignerInToolStripMenuItem
    DesignerInToolStrip
    DesignerInEditor
End Enum

''' <summary>
''' 设计中的窗口: 当前的操作和控件树
''' </summary>
Public Class FormModel

    ''' <summary>
    ''' 当前的操作
    ''' </summary>
    Public Property CurrentAction() As FormActionEnum

    ''' <summary>
    ''' 按节点 Tag 所指的控件或工具栏项, 刷新这些节点及其子节点的文字
    ''' </summary>
    Public Sub BuildTreeView(ByVal nodes As TreeNodeCollection)
        ' Toolstrip items show their Text and controls their Name; nodes with any other Tag keep
        ' their text, but their children are still visited.
        For Each node As TreeNode In nodes
            If TypeOf node.Tag Is ToolStripItem Then
                node.Text = CType(node.Tag, ToolStripItem).Text
            ElseIf TypeOf node.Tag Is Control Then
                node.Text = CType(node.Tag, Control).Name
            End If
            ' The recursion refreshes the whole subtree depth first.
            BuildTreeView(node.Nodes)
        Next
    End Sub
End Class
