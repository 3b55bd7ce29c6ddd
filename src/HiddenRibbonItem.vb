' A ribbon base item that redeclares Name, Enabled and Visible as read-only with Browsable(False),
' so the property grid shows none of them for this type.
Imports System.ComponentModel
<HelpID("1098")> _
Friend Class HiddenRibbonItem
    Inherits RibbonBaseItem

#Region "隐藏属性"

    <Browsable(False)> _
    Public ReadOnly Property Name As String

    <Browsable(False)> _
    Public ReadOnly Property Enabled As Boolean

    <Browsable(False)> _
    Public ReadOnly Property Visible As Boolean

#End Region

End Class
