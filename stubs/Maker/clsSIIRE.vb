' Stand-in for the maker's clsSIIRE library: the supplier master (only its connection is handed on).
Imports Oracle.DataAccess.Client

Namespace clsSIIRE
    Public Class mclsSIIRE
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace
