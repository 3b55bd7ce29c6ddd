' Presents a workbook's C1 XLSheetCollection as a collection of Sheet, reached by position or by
' name; each access builds a new Sheet wrapper, and Count and SelectedIndex go straight to the C1
' collection. Book.Sheets makes one of these on every read, and loops use SheetEnumerator over the
' same C1 collection.
Option Compare Text

Imports System.Windows.Forms
Imports C1.C1Excel

Namespace XLS
Public Class SheetCollection
    Implements System.Collections.Generic.IEnumerable(Of Sheet)

#Region "变量"

    Private _sheets As C1.C1Excel.XLSheetCollection

#End Region

#Region "声明"

    Friend Sub New(ByVal Sheets As C1.C1Excel.XLSheetCollection)
        Me._sheets = Sheets

    End Sub

#End Region

#Region "索引"

    ''' <summary>
    ''' 返回指定索引的 <c>Sheet</c>
    ''' </summary>
    ''' <param name="Index"><c>Sheet</c> 的位置。</param>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Sheet
        Get
            Return New Sheet(_sheets(Index))

        End Get
    End Property

    ''' <summary>
    ''' 返回指定名称的Sheet.
    ''' </summary>
    ''' <param name="Name"><c>Sheet</c> 的名称。</param>
    Default Public ReadOnly Property Item(ByVal Name As String) As Sheet
        Get
            ' The name lookup happens in the C1 collection; Option Compare Text does not reach it,
            ' since that option governs only VB's own string comparisons.
            Return New Sheet(_sheets(Name))

        End Get

    End Property

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取对象的个数
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _sheets.Count

        End Get

    End Property

    ''' <summary>
    ''' 获取或设置集合中当前活动的Sheet的索引
    ''' </summary>
    Public Property SelectedIndex() As Integer
        Get
            Return _sheets.SelectedIndex

        End Get
        Set(ByVal Value As Integer)
            ' Stored on the C1 collection as given; no range check is made here.
            _sheets.SelectedIndex = Value

        End Set
    End Property

#End Region

#Region "实现方法"

    ''' <summary>
    ''' 返回一个能迭代集合的对象
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Sheet) Implements System.Collections.Generic.IEnumerable(Of Sheet).GetEnumerator
        Return New SheetEnumerator(_sheets)

    End Function

#Region "实现接口"

    Private Function GetEnumeratorNonGeneric() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Calls the generic form, so either interface yields the same sheets.
        Return GetEnumerator()

    End Function

#End Region

#End Region

End Class
End Namespace
