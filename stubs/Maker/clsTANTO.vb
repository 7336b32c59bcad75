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

        ''' <summary>Reads the staff member mintKAISYA/mlngCD: name, password (0 = none) and level.</summary>
        Public Function fncTANTO_Check() As Boolean
            Dim dtb = DB.Table(mcnnMate, "SELECT NM, PASSWORD, LVL FROM TANTO WHERE KAISYA = :KAISYA AND CD = :CD AND DELDATE = 0",
                               "KAISYA", mintKAISYA, "CD", mlngCD)
            If dtb.Rows.Count = 0 Then Return False
            mstrTANTO_Name = DB.Str(dtb.Rows(0)("NM"))
            mintPassWord = DB.Int(dtb.Rows(0)("PASSWORD"))
            mintLevel = DB.Int(dtb.Rows(0)("LVL"))
            Return True
        End Function

        ''' <summary>Fills the code and name of every staff member.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByRef dtb As DataTable) As Integer
            Return DB.Fill(mcnnMate, dtb, "SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA AND DELDATE = 0 ORDER BY CD", "KAISYA", mintKAISYA)
        End Function

        ''' <summary>Fills the code, name and store of the staff in a code range.</summary>
        Public Function FncTANTO_DataTable_Get_3(ByRef dtb As DataTable, lngFrom As Long, lngTo As Long) As Integer
            Return DB.Fill(mcnnMate, dtb, "SELECT CD, NM, TENPO FROM TANTO WHERE KAISYA = :KAISYA AND CD BETWEEN :CDFROM AND :CDTO AND DELDATE = 0 ORDER BY CD",
                           "KAISYA", mintKAISYA, "CDFROM", lngFrom, "CDTO", lngTo)
        End Function
    End Class
End Namespace
