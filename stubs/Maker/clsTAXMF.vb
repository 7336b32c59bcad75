' Stand-in for the maker's clsTAXMF library: the tax master (TAXMF).
Imports Oracle.DataAccess.Client

Namespace clsTAXMF
    Public Class TaxInfo
        Public CD As Integer
        Public RITU As Decimal
        Public SETUMEI As String
        Public REC_MARK As String
    End Class

    Public Class mclsTAXMF
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        ''' <summary>The tax of the number valid on the date (yyyymmdd); Nothing when there is none.</summary>
        Public Function GetTaxInfo(intTaxNo As Integer, intDate As Integer) As TaxInfo
            Return GetTaxInfoList(intDate).Find(Function(t) t.CD = intTaxNo)
        End Function

        ''' <summary>Every tax valid on the date (yyyymmdd).</summary>
        Public Function GetTaxInfoList(intDate As Integer) As List(Of TaxInfo)
            Dim lst As New List(Of TaxInfo)
            For Each row As DataRow In DB.Table(mcnnMate, "SELECT * FROM TAXMF WHERE :DDATE BETWEEN STRDATE AND ENDDATE ORDER BY CD", "DDATE", intDate).Rows
                lst.Add(New TaxInfo With {.CD = DB.Int(row("CD")), .RITU = DB.Dec(row("RITU")), .SETUMEI = DB.Str(row("SETUMEI")), .REC_MARK = DB.Str(row("REC_MARK"))})
            Next
            Return lst
        End Function
    End Class
End Namespace
