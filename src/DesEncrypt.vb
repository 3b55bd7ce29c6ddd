' Declares a class with a single TripleDES crypto service provider field.
Imports System.Security.Cryptography

Friend Class DesEncrypt
    Private tripleDes As TripleDESCryptoServiceProvider
End Class
