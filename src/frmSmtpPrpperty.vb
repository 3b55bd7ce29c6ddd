' Declares an empty public class with no members.
Option Compare Text
Public Class frmSmtpPrpperty

End Class
