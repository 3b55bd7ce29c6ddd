' Key event data tied to a Table, built from an existing KeyEventArgs by copying only its KeyData.
Imports System.ComponentModel

Partial Public Class KeyEventArgs : Inherits System.Windows.Forms.KeyEventArgs

#Region "Define variable"
    Private currentTable As Table
    Private myCancel As Boolean
#End Region

#Region "Define sub"

    Public Sub New(ByVal TheKeyEventArgs As System.Windows.Forms.KeyEventArgs, ByVal MyTable As Table)
        MyBase.New(TheKeyEventArgs.KeyData)
        currentTable = MyTable
    End Sub
#End Region

#Region "Define property"
    Public ReadOnly Property Table() As Table
        Get
            Return currentTable
        End Get
    End Property

    ''' <summary>
    ''' Setting Cancel also sets Handled and SuppressKeyPress, so true stops later handlers and the
    ''' KeyPress that would follow.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            myCancel = value
            Me.Handled = value
            Me.SuppressKeyPress = value
        End Set
    End Property

#End Region

End Class
