' Declares two cipher classes, each holding a private Triple DES provider.
Imports System.Security.Cryptography

Friend Class TripleDesCipher

  Private des As TripleDESCryptoServiceProvider

End Class

Friend NotInheritable Class KeyCipher

  Private des As TripleDESCryptoServiceProvider

End Class
