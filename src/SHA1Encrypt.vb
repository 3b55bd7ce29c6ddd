' Declares a sealed class with a single TripleDES crypto service provider field.
Imports System.Security.Cryptography

Friend NotInheritable Class SHA1Encrypt
    Private tripleDes As TripleDESCryptoServiceProvider
End Class
