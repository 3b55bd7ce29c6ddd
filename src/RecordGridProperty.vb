Option Compare Text

''' <summary>
''' 记录表格属性
''' </summary>
Public Class RecordGridProperty
    Inherits PropertyBase

    ''' <summary>
    ''' 隐藏成员
    ''' </summary>
    Private _hiddenSetting As GridSettings

    ''' <summary>
    ''' 实际的绑定对象
    ''' </summary>
    Private _bindTarget As String

    ''' <summary>
    ''' 关联主表实际名称(本属性在配置界面中并不出现，只是便于检索，便于移动数据表时同时移动关联表。)
    ''' </summary>
    Private _masterTableName As String

    '20090505新增
    Private _autoRefresh As Boolean
    '设置默认公式时，连续选择单元格功能.
    Private _continuousSelect As Boolean
    '设置默认公式时，连续选择单元格功能打开以后，是否自动覆盖. 
    Private _autoOverwrite As Boolean

End Class
