' Wraps a C1Excel picture shape held in a Friend field.
Imports C1.C1Excel

Namespace XLS
  Public Class Picture

    Friend XLPicture As XLPictureShape

  End Class
End Namespace
