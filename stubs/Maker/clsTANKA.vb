' Stand-in for the maker's clsTANKA library: the row of the customer price table (tanka).
Namespace clsTANKA
    Public Class mclsTANKA
        Public Structure DataM
            Public mdecBTanka1 As Decimal
            Public mdecCTanka1 As Decimal
        End Structure
    End Class
End Namespace
