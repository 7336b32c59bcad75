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

        Public Function GetTaxInfo(intTaxNo As Integer, intDate As Integer) As TaxInfo
            Throw New NotImplementedException()
        End Function

        Public Function GetTaxInfoList(intDate As Integer) As List(Of TaxInfo)
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
