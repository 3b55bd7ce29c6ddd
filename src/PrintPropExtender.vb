' Extender provider that adds six print-related properties to every Control. Per-control values
' live in Hashtables keyed by the control. Boolean flags are stored as key presence, so a missing
' key reads False. Printable always reads True, and its setter stores nothing. The property grid
' reaches each property through the GetX and SetX pair named in the ProvideProperty attributes.
Option Compare Text
Imports System.ComponentModel

<ProvideProperty("Printable", GetType(System.Windows.Forms.Control)), ProvideProperty("MaxRows", GetType(System.Windows.Forms.Control)), ProvideProperty("MinRows", GetType(System.Windows.Forms.Control)), ProvideProperty("PrintRowNumber", GetType(System.Windows.Forms.Control)), ProvideProperty("NewPage", GetType(System.Windows.Forms.Control)), ProvideProperty("AlignmentInExcel", GetType(System.Windows.Forms.Control))> _
Public Class PrintPropExtender
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.IExtenderProvider

    ' Methods
    Public Sub New()
        ' Both constructors create the same five tables; only the container overload registers the
        ' component and calls InitializeComponent.
        Me._PrintRowNumbers = New Hashtable
        Me._NewPages = New Hashtable
        Me._MinRows = New Hashtable
        Me._MaxRows = New Hashtable
        Me._AlignmentsInExcel = New Hashtable
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyBase.New()
        Me._PrintRowNumbers = New Hashtable
        Me._NewPages = New Hashtable
        Me._MinRows = New Hashtable
        Me._MaxRows = New Hashtable
        Me._AlignmentsInExcel = New Hashtable
        ' Adding the component to the container puts it in the container's component list, so the
        ' container disposes it along with the rest.
        container.Add(Me)
        Me.InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
    End Sub


    ' Properties
    <System.ComponentModel.DisplayName("对齐方式")> _
    Public Function GetAlignmentInExcel(ByVal c As Control) As AlignmentEnum
        ' A control never set yields Nothing, which converts to the enum member with value 0.
        Return CType(Me._AlignmentsInExcel(c), AlignmentEnum)
    End Function
    ''' <summary>
    ''' 特殊应用，请不要在对象中引用。
    ''' </summary>
   <System.ComponentModel.DisplayName("最大行数")> _
    Public Function GetMaxRows(ByVal c As Control) As Integer
        ' A control never set reads 0, because Nothing converts to 0, so an explicit 0 and no
        ' setting look the same.
        Return CType(Me._MaxRows(c), Integer)
    End Function

    ''' <summary>
    ''' 特殊应用，请不要在对象中引用。
    ''' </summary>
    <System.ComponentModel.DisplayName("最少行数")> _
    Public Function GetMinRows(ByVal c As Control) As Integer
        ' Same as GetMaxRows: an unset control reads 0.
        Return CType(Me._MinRows(c), Integer)
    End Function

    <System.ComponentModel.DisplayName("另起一页")> _
    Public Function GetNewPage(ByVal c As Control) As Boolean
        ' Presence of the key is the flag; the stored "1" is never read.
        Return Me._NewPages.Contains(c)
    End Function

    <System.ComponentModel.DisplayName("打印行号")> _
    Public Function GetPrintRowNumber(ByVal c As Control) As Boolean
        Return Me._PrintRowNumbers.Contains(c)
    End Function

    <System.ComponentModel.DisplayName("可打印")> _
    Public Function GetPrintable(ByVal c As Control) As Boolean
        ' Always True, and SetPrintable keeps nothing, so this property cannot be switched off.
        Return True
    End Function

    Public Sub SetAlignmentInExcel(ByVal c As Control, ByVal value As AlignmentEnum)
        ' Choosing Automatic removes the entry; any other value is stored under the control.
        If value = AlignmentEnum.Automatic Then
            Me._AlignmentsInExcel.Remove(c)
        Else
            Me._AlignmentsInExcel.Item(c) = value
        End If
    End Sub

    Public Sub SetMaxRows(ByVal c As Control, ByVal value As Integer)
        ' Stored as given, with no range check and no comparison with MinRows.
        Me._MaxRows.Item(c) = value
    End Sub

    Public Sub SetMinRows(ByVal c As Control, ByVal value As Integer)
        Me._MinRows.Item(c) = value
    End Sub

    Public Sub SetNewPage(ByVal c As Control, ByVal value As Boolean)
        ' True adds the key and False removes it, so only controls set to True occupy the table.
        If value Then
            Me._NewPages.Item(c) = "1"
        Else
            Me._NewPages.Remove(c)
        End If
    End Sub

    Public Sub SetPrintRowNumber(ByVal c As Control, ByVal value As Boolean)
        ' Same presence scheme as NewPage: True adds the key and False removes it.
        If value Then
            Me._PrintRowNumbers.Item(c) = "1"
        Else
            Me._PrintRowNumbers.Remove(c)
        End If
    End Sub

    Public Sub SetPrintable(ByVal c As Control, ByVal value As Boolean)
    End Sub

    Private Function ProvideProperty(ByVal c As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        ' CanExtend: the extended properties appear only on Control instances.
        Return TypeOf c Is Control
    End Function


    ' Fields
    Private _NewPages As Hashtable
    Private _MinRows As Hashtable
    Private _MaxRows As Hashtable
    Private _PrintRowNumbers As Hashtable
    Private _AlignmentsInExcel As Hashtable
End Class
