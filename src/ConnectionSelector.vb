Imports System.ComponentModel

''' <summary>
''' Derives from StringConverter, so the property value stays a plain string.
''' </summary>
Friend Class ConnectionSelector
    Inherits StringConverter
End Class
