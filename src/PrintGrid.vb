Option Compare Text
Imports Evvivia.Win32
Imports C1.C1Preview
Imports System.Drawing
Imports C1.C1Excel

Friend Class PrintGrid
    Private PrintInfo As PrintInfo
    Private Grid As C1FlexDataGrid
    ''' <summary>
    ''' WithEvents lets Handles clauses follow whatever document is assigned here; replacing it
    ''' moves those handlers to the new one.
    ''' </summary>
    Private WithEvents _doc As C1PrintDocument
    Private ReportData As RenderTable
    Private OffsetX As Single
    Private OffsetY As Single
    Private StrFormat As StringFormat
    Private PageWidth As Double
    Private PageHeight As Double
    Private MarginLeft As Double
    Private MarginTop As Double
    Private RowTop As Double
    Private ColCount As Integer
    Private Graph As Graphics
    Private StartRow As Integer
    Private EndRow As Integer
    Private GridLine As LineDef
    Private Cols As List(Of String)
    Private ProcessForm As frmProcess
    Private Cancelled As Boolean

    ''' <summary>
    ''' Returns the same RenderTable instance, not a copy, so edits made by callers go into the
    ''' printed table.
    ''' </summary>
    Public ReadOnly Property WorkTable() As RenderTable
        Get
            Return ReportData
        End Get
    End Property

    Friend Property CurRow() As Integer
End Class
