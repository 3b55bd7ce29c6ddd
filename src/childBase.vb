' Defines CustomTextBox, a C1TextBox whose ReadOnly setting is a BooleanEnum applied through
' CreaterFunctions.SetReadOnly, and tabListBox, a ListBox subclass that adds nothing. The setting
' is applied again whenever a child control is added or SetReadOnlyProperty is called through
' SetReadOnlyInterFace.
Option Compare Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports Evvivia.Const
Public Class CustomTextBox
    Inherits C1.Win.C1Input.C1TextBox
    Implements SetReadOnlyInterFace

    ''' <summary>
    ''' Defaults to BooleanEnum.Default. Setting it only stores the value, which takes effect the
    ''' next time SetReadOnly runs.
    ''' </summary>
    <LocalizedDescription("BooleanEnumReadOnly"), LocalizedDefaultValue(BooleanEnum.Default), _
    LocalizedCategory("CatBehavior"), DefaultValue(BooleanEnum.Default)> _
    Public Property [ReadOnly]() As BooleanEnum Implements SetReadOnlyInterFace.ReadOnly

    Private Sub CustomTextBox_ControlAdded(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ControlAdded
        CreaterFunctions.SetReadOnly(Me, [ReadOnly])
    End Sub

    ''' <summary>
    ''' Write-only, so through a CustomTextBox reference Value can be set but not read. Reading it
    ''' needs a C1TextBox reference.
    ''' </summary>
    Public WriteOnly Property Value() As Object
        Set(ByVal value As Object)
            MyBase.Value = value
        End Set
    End Property

#Region "只读标记"
    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        CreaterFunctions.SetReadOnly(Me, [ReadOnly])
    End Sub

#End Region


End Class

Public Class tabListBox
    Inherits ListBox
End Class
