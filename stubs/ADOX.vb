' Stand-in for the outside COM library ADOX. It holds only what the program uses: Catalog, which
' is a field type only (src/DataStructureObjects.vb). Mono has no COM.

Namespace ADOX

    Public Class Catalog
    End Class

End Namespace
