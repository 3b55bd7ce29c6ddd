' Loads, edits and writes a plain-text node file through the form's NodesText text. Open and Save
' As pick a path with a dialog and store it in FileName. Save writes back to that path, or falls
' back to Save As when no path is set yet.
Imports System.Windows.Forms

''' <summary>
''' The base class frmTreeEditor is declared in the designer partial.
''' 编辑节点文件: 打开、保存、另存为; 节点文件每行一个节点, 行首的 Tab 个数是它的层次。
''' </summary>
Public Class frmUserTreeEditor

    ''' <summary>
    ''' 正在编辑的节点文件
    ''' </summary>
    Friend FileName As String

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        Using dlg As New OpenFileDialog With {.Filter = "节点文件|*.txt|所有文件|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                FileName = dlg.FileName
                ' The path is stored before the read. If reading throws, FileName already points
                ' at the new file.
                NodesText = IO.File.ReadAllText(FileName)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' 保存到打开的文件; 还没有文件时另存为
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If String.IsNullOrEmpty(FileName) Then
            ' PerformClick runs btnSaveAs_Click. If that dialog is cancelled, nothing is written
            ' and FileName stays empty.
            btnSaveAs.PerformClick()
        Else
            IO.File.WriteAllText(FileName, NodesText)
        End If
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveAs.Click
        Using dlg As New SaveFileDialog With {.Filter = "节点文件|*.txt|所有文件|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' The path is kept even if the write below fails, so a later Save targets this
                ' file.
                FileName = dlg.FileName
                IO.File.WriteAllText(FileName, NodesText)
            End If
        End Using
    End Sub
End Class
