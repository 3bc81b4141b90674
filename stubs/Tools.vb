' Stand-in for the outside framework's type resolver contract, which the web pages implement.
Namespace Tools

    Public Interface ITypeResolver
        Function ResolveType(ByVal TypeName As String) As Type
    End Interface

End Namespace
