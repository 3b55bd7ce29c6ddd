Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing
Imports Evvivia.Const
''' <summary>
''' Child design window. It holds the form's controls, property and event objects, and undo list,
''' and it handles tab-order setting.
''' </summary>
Public Class frmChild
    Implements InterfaceTabindexHandler
    Public RootRow As DataRow


    Private OrigianlCursor As Boolean
    Private MovePoint As Point
    Private Recter As Rectangle
    Private CopyRect As Rectangle

    Private _currentTabOrder As Integer
    Private _maxTabOrder As Integer
    Friend ListContols As List(Of ControlHolder)
    Friend PropertyObjects As Dictionary(Of String, Object)
    Friend EventsObjects As Dictionary(Of String, Object)
    Friend ListConrolProperty As Dictionary(Of String, PropertyBase)
    Friend MyFormProperty As FormProperty
    Friend UndoInfo As List(Of IUndoBase)
    Friend SelctedLLines As List(Of ControlHolder)
    Private PropertyChangedInfo As FormPropertyChangedInfo
#Region "TabOrder"
    ''' <summary>
    ''' Write-only through the interface: callers push the value in and the form keeps it.
    ''' </summary>
    Public WriteOnly Property CurrentTabOrder() As Integer Implements InterfaceTabindexHandler.CurrentTabOrder
        Set(ByVal value As Integer)
            _currentTabOrder = value
        End Set
    End Property
   
    Public WriteOnly Property MaxTabOrder() As Integer Implements InterfaceTabindexHandler.MaxTabOrder
        Set(ByVal value As Integer)
            Me._maxTabOrder = value
        End Set
    End Property
    ''' <summary>
    ''' Start receives the form itself as well as its controls, while Stop needs only the controls.
    ''' </summary>
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        FormFunctions.StartSetTabOrder(Me, Me.Controls)
    End Sub
    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        FormFunctions.StopSetTabOrder(Me.Controls)
    End Sub
#End Region

#Region "设计"
    ''' <summary>
    ''' 窗口的主表
    ''' </summary>
    Friend MainTable As Table

    ''' <summary>
    ''' 属性的改变由属性代码引发时为 True
    ''' </summary>
    Friend FireInProperty As Boolean

    ''' <summary>
    ''' 分区面板固定后为 True: 窗口改变大小时要重算布局
    ''' </summary>
    Friend IsFireCalculateResize As Boolean

    ''' <summary>
    ''' 窗口设计已改动
    ''' </summary>
    Friend IsChanged As Boolean

    ''' <summary>
    ''' 窗口中控件的提示
    ''' </summary>
    Friend tooltip As New ToolTip

    ''' <summary>
    ''' 窗口的设计模型
    ''' </summary>
    Friend ReadOnly Property Form() As FormModel
        Get
            Return Me.MyFormProperty.Form
        End Get
    End Property

    ''' <summary>
    ''' 控件宿主的属性改变后发生
    ''' </summary>
    Friend Event HolderPropertyChanged As EventHandler

    Friend Sub FireHolderPropertyChanged()
        RaiseEvent HolderPropertyChanged(Me, EventArgs.Empty)
    End Sub
#End Region


    ''' <summary>
    ''' Mirrors the window caption, so changing Text changes what DisplayName reports.
    ''' </summary>
    ReadOnly Property DisplayName() As String
        Get
            Return Me.Text
        End Get
    End Property

End Class
