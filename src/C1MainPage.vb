' Defines a docking tab page that carries a Table, a nested C1DockingTab and up to three dock
' areas: left, right and bottom. Each dock area has two read-only properties. The Has property is
' True only when its field is not Nothing, and the accessor returns the field as it is, so callers
' should test the Has property before using the area. US_StyleChange passes style changes on to
' UpdateCurrentStyleClass.
Option Compare Text
Imports System.ComponentModel

Partial Public Class C1MainPage
    Inherits C1.Win.C1Command.C1DockingTabPage

    Friend WithEvents Table As Table
    Friend WithEvents Tabs As C1DockingTab

    Private WithEvents US As VisualStyleClass

    ''' <summary>
    ''' All three fields start as Nothing. The accessors below return these same object references,
    ''' not copies, so a change made through an accessor affects the page's own dock area.
    ''' </summary>
    Private LeftDa, RightDa, BottomDa As C1DockArea
    Friend ReadOnly Property HasLeftDockArea() As Boolean
        Get
            Return LeftDa IsNot Nothing
        End Get
    End Property
    Friend ReadOnly Property HasRightDockArea() As Boolean
        Get
            Return RightDa IsNot Nothing
        End Get
    End Property
    Friend ReadOnly Property HasBottomDockArea() As Boolean
        Get
            Return BottomDa IsNot Nothing
        End Get
    End Property
    Friend ReadOnly Property LeftDockArea() As C1DockArea
        Get
            Return LeftDa
        End Get
    End Property
    Friend ReadOnly Property RightDockArea() As C1DockArea
        Get
            Return RightDa
        End Get
    End Property
    Friend ReadOnly Property BottomDockArea() As C1DockArea
        Get
            Return BottomDa
        End Get
    End Property
    Private Sub US_StyleChange()
        UpdateCurrentStyleClass()
    End Sub

    ''' <summary>
    ''' 按当前风格重绘本页及其中的控件
    ''' </summary>
    Private Sub UpdateCurrentStyleClass()
        Invalidate(True)
    End Sub
End Class
