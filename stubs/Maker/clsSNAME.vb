' Stand-in for the maker's clsSNAME library: the その他名 master (SNAME) of settings and name lists.
Imports Oracle.DataAccess.Client

Namespace clsSNAME
    Public Class mclsSNAME
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintMAIN As Integer
            Public mlngSUB As Long
            Public mstrNM As String
            Public mstrNM2 As String
            Public mdecVALUE1 As Decimal
            Public mdecVALUE2 As Decimal
        End Structure

        Public mudtSNAME(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer
        Public mintFromMain As Integer
        Public mintToMain As Integer
        Public mlngFromSub As Long
        Public mlngToSub As Long

        Private Shared Function ToData(row As DataRow) As Data
            Return New Data With {.mintKAISYA = DB.Int(row("KAISYA")), .mintMAIN = DB.Int(row("MAIN")), .mlngSUB = DB.Lng(row("SUB")),
                .mstrNM = DB.Str(row("NM")), .mstrNM2 = DB.Str(row("NM2")), .mdecVALUE1 = DB.Dec(row("VALUE1")), .mdecVALUE2 = DB.Dec(row("VALUE2"))}
        End Function

        ''' <summary>Reads the row mudtSNAME(0).mintKAISYA/mintMAIN/mlngSUB into mudtSNAME(0).</summary>
        Public Function fncその他名_get() As Boolean
            Dim dtb = DB.Table(mcnnMate, "SELECT * FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB = :SUB",
                               "KAISYA", mudtSNAME(0).mintKAISYA, "MAIN", mudtSNAME(0).mintMAIN, "SUB", mudtSNAME(0).mlngSUB)
            If dtb.Rows.Count = 0 Then Return False
            mudtSNAME(0) = ToData(dtb.Rows(0))
            Return True
        End Function

        ''' <summary>Reads the rows of the MAIN and SUB ranges into mudtSNAME(0..n-1).</summary>
        Public Function fncその他名複数_get() As Boolean
            Dim dtb = DB.Table(mcnnMate, "SELECT * FROM SNAME WHERE KAISYA = :KAISYA AND MAIN BETWEEN :MAINFROM AND :MAINTO" &
                               " AND SUB BETWEEN :SUBFROM AND :SUBTO ORDER BY MAIN, SUB",
                               "KAISYA", mintKaisya, "MAINFROM", mintFromMain, "MAINTO", mintToMain, "SUBFROM", mlngFromSub, "SUBTO", mlngToSub)
            If dtb.Rows.Count = 0 Then Return False
            ReDim mudtSNAME(dtb.Rows.Count - 1)
            For i = 0 To dtb.Rows.Count - 1
                mudtSNAME(i) = ToData(dtb.Rows(i))
            Next
            Return True
        End Function

        ''' <summary>Fills the code (SUB) and name of the name list intMain (clsSYSTM.enmSystemKey).</summary>
        Public Function fncMainDBTable(ByRef dtb As DataTable, intMain As Integer, intX As Integer, intY As Integer) As Integer
            Return DB.Fill(mcnnMate, dtb, "SELECT SUB, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN ORDER BY SUB",
                           "KAISYA", mintKaisya, "MAIN", intMain)
        End Function
    End Class
End Namespace
