Option Compare Text
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' PictureBox subclass keeping a Point in _BaseContorlPoint.
''' </summary>
Friend Class DragerBox
    Inherits PictureBox


    Private _BaseContorlPoint As Point
End Class
