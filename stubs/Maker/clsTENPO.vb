' Stand-in for the maker's clsTENPO library: the store master (TENPO).
Imports Oracle.DataAccess.Client

Namespace clsTENPO
    Public Class mclsTENPO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>Fills the code and name of every store.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByRef dtb As DataTable) As Integer
            Return DB.Fill(mcnnMate, dtb, "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA AND DELDATE = 0 ORDER BY CD", "KAISYA", mintKAISYA)
        End Function
    End Class
End Namespace
