Imports C1.Win.C1Command
Imports System.Windows.Forms

Friend Class FormFunctions

#Region "Tab 顺序"
    ''' <summary>
    ''' 开始设置容器中控件的 Tab 顺序: 每个控件宿主的左上角显示它的 Tab 序号
    ''' </summary>
    Public Shared Sub StartSetTabOrder(ByVal container As Control, ByVal controls As Control.ControlCollection)
        Dim max As Integer = -1
        For Each c As Control In controls
            Dim holder As ControlHolder = TryCast(c, ControlHolder)
            If holder IsNot Nothing Then
                Dim ctl As Control = If(holder.ChildControl, holder)
                If holder.TabIndexBox Is Nothing Then
                    holder.TabIndexBox = New TabIndexBox
                End If
                holder.TabIndexBox.Text = ctl.TabIndex.ToString
                holder.Controls.Add(holder.TabIndexBox)
                holder.TabIndexBox.BringToFront()
                max = Math.Max(max, ctl.TabIndex)
            End If
        Next
        Dim handler As InterfaceTabindexHandler = CType(container, InterfaceTabindexHandler)
        handler.CurrentTabOrder = 0
        handler.MaxTabOrder = max
    End Sub

    ''' <summary>
    ''' 停止设置 Tab 顺序: 去掉控件宿主上的 Tab 序号
    ''' </summary>
    Public Shared Sub StopSetTabOrder(ByVal controls As Control.ControlCollection)
        For Each c As Control In controls
            Dim holder As ControlHolder = TryCast(c, ControlHolder)
            If holder IsNot Nothing AndAlso holder.TabIndexBox IsNot Nothing Then
                holder.Controls.Remove(holder.TabIndexBox)
                holder.TabIndexBox.Dispose()
                holder.TabIndexBox = Nothing
            End If
        Next
    End Sub
#End Region

End Class
