Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmLookAndFeelProperty

    Private _Property As LookAndFeelProperty
    Private _Table As DataTable

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Changes are applied before the dialog closes, so OK keeps them and Cancel does not.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyChanges()
        Close()
    End Sub

    ''' <summary>
    ''' Applies the changes but leaves the dialog open.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyChanges()
    End Sub

    ''' <summary>
    ''' 把所设外观交给显示本数据表的各个表格
    ''' </summary>
    Private Sub ApplyChanges()
        For Each t As Table In GlobalProperties.Tables
            If t.Grid IsNot Nothing AndAlso t.BaseTable Is _Table.BaseTable Then t.Grid.lf = _Property
        Next
    End Sub

End Class
