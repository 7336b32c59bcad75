' Stand-in for the maker's clsBUMON library: the department master (BUMON).
Imports Oracle.DataAccess.Client

Namespace clsBUMON
    Public Class mclsBUMON
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mstrNM As String
            Public mdecGENKARITU As Decimal
            Public mintURITAX As Integer
            Public mintNKUBN2 As Integer
            Public mintIKUBN As Integer
            Public EffectiveTaxNo1 As Integer
            Public EffectiveTaxNo2 As Integer
            Public EffectiveTaxNoD As Integer
        End Structure

        Public mudtBUMON(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer

        Public Function fnc部門_get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fncSQL_DataTable_Index_Get(ByRef dtb As DataTable) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
