Option Compare Text

Imports System.Reflection
Namespace XLS
Partial Public Class ReportCollection
    Implements System.Collections.Generic.IEnumerable(Of Report)

#Region "声明"

    ''' <summary>
    ''' Reports are keyed by string. Dictionary.Add throws if the key is already present.
    ''' </summary>
    Private _reports As Dictionary(Of String, Report)
    ''' <summary>
    ''' Declared WithEvents so a Handles clause can receive its Tick events, which a Forms timer
    ''' raises on the UI thread.
    ''' </summary>
    Private WithEvents TT As System.Windows.Forms.Timer

    Private _tickCount As Integer
    Private _tickLimit As Integer

    Private _coreAssembly As Reflection.Assembly
    Private _extendAssembly As Reflection.Assembly
    Friend Initialized As Boolean

#End Region

#Region "内部类"

    Private Class HardwareIdInfo

#Region "变量"

        Private HardWareId As String
        Private Hid As String
        Private tmpHid As String

        Private Reg As String
        Private Tmp As String

        Private HidVal As Integer
        Private RegVal As Integer
        Private TmpVal As Integer
        Private CompVal As String

        Private ExtendAsm As Assembly
        Private paras As Object()

#End Region

    End Class

#End Region

#Region "实现方法"

    ''' <summary>
    ''' 返回一个能迭代集合的对象
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Report) Implements System.Collections.Generic.IEnumerable(Of Report).GetEnumerator
        Return _reports.Values.GetEnumerator()

    End Function

    Private Function GetEnumeratorNonGeneric() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator()

    End Function

#End Region

End Class
End Namespace
