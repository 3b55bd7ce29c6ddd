''' <summary>
''' Key event data that carries the control that received the key, built from an existing
''' KeyEventArgs by copying only its KeyData. Form reads through to that control's form. Setting
''' Cancel stores the flag and sets Handled and SuppressKeyPress to the same value, so true stops
''' further handling and the character event that would follow.
''' </summary>
Public Class ControlKeyEventArgs : Inherits System.Windows.Forms.KeyEventArgs
    Private myControl As Control
    Private myCancel As Boolean

    Public Sub New(ByVal TheKeyEventArgs As System.Windows.Forms.KeyEventArgs, ByVal theControl As Control)
        MyBase.New(TheKeyEventArgs.KeyData)
        myControl = theControl
    End Sub

    Public ReadOnly Property Form() As Evvivia.WinForm.Form
        Get
            Return myControl.Form
        End Get
    End Property

    ''' <summary>
    ''' Same behaviour as Evvivia.KeyEventArgs.Cancel: it sets Handled and SuppressKeyPress
    ''' along with the flag.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            myCancel = value
            Me.Handled = value
            Me.SuppressKeyPress = value
        End Set
    End Property
End Class
