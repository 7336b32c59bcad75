' Stand-in for the maker's clsTANTO library: the staff master (TANTO).
Imports Oracle.DataAccess.Client

Namespace clsTANTO
    Public Class mclsTANTO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public mlngCD As Long
        Public mintPassWord As Integer
        Public mstrTANTO_Name As String = ""
        Public mintLevel As Integer

        Public Function fncTANTO_Check() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fncSQL_DataTable_Index_Get(ByRef dtb As DataTable) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function FncTANTO_DataTable_Get_3(ByRef dtb As DataTable, lngFrom As Long, lngTo As Long) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
