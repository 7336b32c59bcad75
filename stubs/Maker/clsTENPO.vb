' Stand-in for the maker's clsTENPO library: the store master (TENPO).
Imports Oracle.DataAccess.Client

Namespace clsTENPO
    Public Class mclsTENPO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        Public Function fncSQL_DataTable_Index_Get(ByRef dtb As DataTable) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
