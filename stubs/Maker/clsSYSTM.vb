' Stand-in for the maker's clsSYSTM library: the system master (SYSTM) and the name-list keys.
Imports Oracle.DataAccess.Client

Namespace clsSYSTM
    Public Enum enmSystemKey
        相手先 = 1
        Tender = 2
        支払区分 = 3
        支払回数 = 4
        運送会社 = 5
        単位 = 6
    End Enum

    Public Class mclsSYSTM
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintHASU As Integer
            Public mintURDENGYO As Integer
            Public mintURILOCK As Integer
            Public mstrNM As String
            Public mstrTEL As String
            Public mstrZIPCD As String
            Public mstrADDR1 As String
            Public mstrADDR2 As String
        End Structure

        Public mudtSYSTM(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public Sub subシステム_Clear_All()
            Throw New NotImplementedException()
        End Sub

        Public Function fncシステム_get() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
