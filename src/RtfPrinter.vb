Option Compare Text

''' <summary>
''' Extends C1PrintDocument and keeps RTF text, a value map, a RichTextBox, a table and a row.
''' </summary>
Public Class RtfPrinter
    Inherits C1.C1Preview.C1PrintDocument

#Region "成员变量"

    Private _rtf As String
    Private _values As Dictionary(Of String, String)
    Private _richTextBox As System.Windows.Forms.RichTextBox
    Private _table As System.Data.DataTable
    Private _dataRow As DataRow

#End Region

End Class
