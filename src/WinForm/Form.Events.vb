Option Compare Text
Imports System.ComponentModel

Namespace WinForm
    Partial Public Class Form

        ''' <summary>
        ''' 执行窗口自身的事件代码（AfterLoad、BeforeClose、AfterClose、TimerTick）
        ''' </summary>
        Private Sub RaiseFormEvent(ByVal eventName As String, ByVal e As EventArgs)
            ' The empty control name makes FormMethod pick the window's own handler rather than a
            ' control's handler.
            EventCode.Run(EventCode.FormMethod(_mmName, "", eventName), e)
        End Sub

        ''' <summary>
        ''' 计时器到时执行窗口的计时器代码
        ''' </summary>
        Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
            RaiseFormEvent("TimerTick", e)
        End Sub

        ''' <summary>
        ''' 控件的事件执行它的事件代码和窗口的同名全局事件代码; 没有 ValueChanged 事件的控件在文本改变后执行 ValueChanged
        ''' </summary>
        Private Sub HookEvents(ByVal c As Control)
            For Each name As String In EventCode.FormEventNames(_mmName, c.Name)
                ' The event's own name is tried first; only when the control type has no such
                ' event is ValueChanged mapped to TextChanged. Any other missing name leaves ei as
                ' Nothing, and that event is skipped.
                Dim ei As Reflection.EventInfo = If(c.GetType.GetEvent(name), c.GetType.GetEvent(If(name = "ValueChanged", "TextChanged", name)))
                If ei Is Nothing Then Continue For
                ' Each control/event pair gets its own ControlEvent, so Fire knows which handlers
                ' to run. Fire's (Object, EventArgs) signature can be bound to typed handlers such
                ' as KeyEventHandler because delegate parameters accept base types.
                Dim handler As New ControlEvent With {.Form = Me, .Control = c, .Name = name}
                ei.AddEventHandler(c, [Delegate].CreateDelegate(ei.EventHandlerType, handler, GetType(ControlEvent).GetMethod("Fire")))
            Next
        End Sub

        ''' <summary>
        ''' 一个控件的一个事件: 以事件参数（按键和鼠标事件为 ControlKeyEventArgs、ControlMouseEventArgs）执行代码
        ''' </summary>
        Private Class ControlEvent
            Friend Form As Form
            Friend Control As Control
            Friend Name As String

            Public Sub Fire(ByVal sender As Object, ByVal e As EventArgs)
                Dim args As EventArgs = e
                ' Key and mouse arguments are wrapped in the project's own argument types; all
                ' other arguments reach event code unchanged.
                If TypeOf e Is System.Windows.Forms.KeyEventArgs Then
                    args = New ControlKeyEventArgs(CType(e, System.Windows.Forms.KeyEventArgs).KeyData, Form)
                ElseIf TypeOf e Is MouseEventArgs Then
                    args = New ControlMouseEventArgs(CType(e, MouseEventArgs))
                End If
                ' The control's handler runs before the window-level handler of the same name, and
                ' both get the same args object, so the second sees any changes the first made.
                EventCode.Run(EventCode.FormMethod(Form._mmName, Control.Name, Name), args)
                EventCode.Run(EventCode.FormMethod(Form._mmName, "", Name), args)
                ' Copying Handled and SuppressKeyPress back to the original arguments is what lets
                ' event code swallow a key; values set only on the wrapper would not reach the
                ' control.
                If TypeOf args Is ControlKeyEventArgs Then
                    CType(e, System.Windows.Forms.KeyEventArgs).Handled = CType(args, ControlKeyEventArgs).Handled
                    CType(e, System.Windows.Forms.KeyEventArgs).SuppressKeyPress = CType(args, ControlKeyEventArgs).SuppressKeyPress
                End If
            End Sub
        End Class
    End Class
End Namespace
