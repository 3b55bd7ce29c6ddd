Option Compare Text
Imports Evvivia.Const
Imports Evvivia.Lib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Friend Class frmRibbonDesigner
    Friend Ribbon As Ribbon
    ''' <summary>
    ''' Shared, so one reference serves all instances, and setting it replaces the previous
    ''' designer.
    ''' </summary>
    Friend Shared Designer As frmRibbonDesigner
End Class
