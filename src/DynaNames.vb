' Builds the names of the DYNA_ tables once, when the module is initialized, by joining a fixed
' prefix to names returned by IdGenerator. Read-only Friend properties expose those names, the
' passwords, the file extension and the template names. The table-name properties return the
' cached fields, so every read gives the same string for the life of the process. The password
' properties forward to their ...2 counterparts, and the template properties return private
' fields. String comparison in this file ignores case.
Option Compare Text
Imports System.Windows.Forms
Partial Module DynaNames
    ''' <summary>
    ''' Must stay above the fields that use it. Module fields initialize in declaration order, so if
    ''' this moved below them those initializers would see Nothing and the names would lose the
    ''' DYNA_ prefix, because &amp; treats Nothing as an empty string.
    ''' </summary>
    Private Prefix As String = "DYNA_"
    ''' <summary>
    ''' Each IdGenerator call here runs only once. If it returned X, ProjectConfigTableName would
    ''' read DYNA_X on every later access, even if IdGenerator would now give something different.
    ''' </summary>
    Private _ProjectConfigTableName As String = Prefix & IdGenerator.GenerateProjectConfigTableName
    Private _UserConfigTableName As String = Prefix & IdGenerator.GenerateUserConfigTableName
    Private _RelationTableName As String = Prefix & IdGenerator.GenerateRelation
    Private _ColumnExpressionTableName As String = Prefix & IdGenerator.GenerateColumnExpression
    Private _DataConfigTableName As String = Prefix & IdGenerator.GenerateDataConfigTableName
    Private _RibbonTableName As String = Prefix & IdGenerator.GenerateRibbonConfigTableName
    Private _OuterDataSourceTableName As String = Prefix & IdGenerator.GenerateOuterDataSourceTableName
    Private _OuterDataTableName As String = Prefix & IdGenerator.GenerateOuterDataTableName
    Private _TemporaryTableName As String = Prefix & IdGenerator.CreateTemporaryTableName
    Private _IncrmentSeedTableName As String = Prefix & IdGenerator.CreateIncrementSeedTableName
    Private _TableExtendTableName As String = Prefix & IdGenerator.CreateTableExtendTableName
    Private _ComponentTableName As String = Prefix & IdGenerator.CreateComponentTableName


    Friend ReadOnly Property ProjectConfigTableName() As String
        Get
            Return _ProjectConfigTableName
        End Get
    End Property
    Friend ReadOnly Property UserConfigTableName() As String
        Get
            Return _UserConfigTableName
        End Get
    End Property
    Friend ReadOnly Property RelationTableName() As String
        Get
            Return _RelationTableName
        End Get
    End Property
    Friend ReadOnly Property ColumnExpressionTableName() As String
        Get
            Return _ColumnExpressionTableName
        End Get
    End Property
    Friend ReadOnly Property DataConfigTableName() As String
        Get
            Return _DataConfigTableName
        End Get
    End Property
    Friend ReadOnly Property RibbonTableName() As String
        Get
            Return _RibbonTableName
        End Get
    End Property
    Friend ReadOnly Property OuterDataSourceTableName() As String
        Get
            Return _OuterDataSourceTableName
        End Get
    End Property
    Friend ReadOnly Property OuterDataTableName() As String
        Get
            Return _OuterDataTableName
        End Get
    End Property
    Friend ReadOnly Property TemporaryTableName() As String
        Get
            Return _TemporaryTableName
        End Get
    End Property
    Friend ReadOnly Property IncrmentSeedTableName() As String
        Get
            Return _IncrmentSeedTableName
        End Get
    End Property
    Friend ReadOnly Property TableExtendTableName() As String
        Get
            Return _TableExtendTableName
        End Get
    End Property
    Friend ReadOnly Property ComponentTableName() As String
        Get
            Return _ComponentTableName
        End Get
    End Property
    ''' <summary>
    ''' This is a parameterized property, so callers can pass a DataSet or leave it out. When left
    ''' out, Nothing is forwarded, and the result comes entirely from ProjectPropertyPassword2.
    ''' </summary>
    Friend ReadOnly Property ProjectPropertyPassword(Optional ByVal Data As System.Data.DataSet = Nothing) As String
        Get

            Return ProjectPropertyPassword2(Data)
        End Get

    End Property

    Friend ReadOnly Property DataTableCodePassWord() As String
        Get
            Return DataTableCodePassWord2
        End Get
    End Property
    Friend ReadOnly Property CommonCodePassword() As String
        Get
            Return CommonCodePassword2
        End Get
    End Property

    Friend ReadOnly Property FileExtension() As String
        Get
            Return _FileExtension
        End Get
    End Property
    Friend ReadOnly Property FormTemplateFile() As String
        Get
            Return _FormTemplateFile
        End Get
    End Property
    Friend ReadOnly Property FormTemplateTable() As String
        Get
            Return _FormTemplateTable
        End Get
    End Property
    ''' <summary>
    ''' Reads _RibbonTemplateFile2 rather than _RibbonTemplateFile, so only assignments to
    ''' _RibbonTemplateFile2 change this value.
    ''' </summary>
    Friend ReadOnly Property RibbonTemplateFile() As String
        Get
            Return _RibbonTemplateFile2
        End Get
    End Property
    Friend ReadOnly Property RibbonTemplateTable() As String
        Get
            Return _RibbonTemplateTable

        End Get
    End Property

    Private _DataTableCodePassWord As String
    Private _ProjectPropertyPassword As String

    Private _CommonCodePassword As String
    ''' <summary>
    ''' This field and the template fields below get no initial value, so FileExtension and the
    ''' template properties return Nothing until something assigns them.
    ''' </summary>
    Private _FileExtension As String
    Private _FormTemplateFile As String
    Private _FormTemplateTable As String
    Private _RibbonTemplateFile As String
    Private _RibbonTemplateFile2 As String
    Private _RibbonTemplateTable As String
End Module
