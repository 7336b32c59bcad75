' Stand-in for the maker's Frm売掛 library: the customer's receivable balance.
Imports Oracle.DataAccess.Client

Namespace Frm売掛
    Public Class cls売掛
        ''' <summary>The payment kind of a sale on account (全売掛), the DKUBN of its URTZT row.</summary>
        Private Const C_売掛 As Integer = 3

        Private ReadOnly mcnnMate As OracleConnection

        Public Sub New(cnn As OracleConnection)
            mcnnMate = cnn
        End Sub

        ''' <summary>The customer's receivable balance: the sum of the live slips paid on account.</summary>
        Public Function Get売掛残(lngKYAKU As Long, lngCCD As Long, intX As Integer) As Decimal
            Return DB.Dec(DB.Scalar(mcnnMate, "SELECT COALESCE(SUM(DATA1), 0) FROM URTZT WHERE KYAKU = :KYAKU AND DKUBN = :DKUBN AND DELDATE = 0",
                                    "KYAKU", lngKYAKU, "DKUBN", C_売掛))
        End Function
    End Class
End Namespace
