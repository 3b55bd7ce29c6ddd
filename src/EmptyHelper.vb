''' <summary>
''' Declares an internal class that has no members, fields or methods.
''' </summary>
Friend Class EmptyHelper
End Class
