' Stand-in for the maker's Frm売掛 library: the customer's receivable balance.
Imports Oracle.DataAccess.Client

Namespace Frm売掛
    Public Class cls売掛
        Private ReadOnly mcnnMate As OracleConnection

        Public Sub New(cnn As OracleConnection)
            mcnnMate = cnn
        End Sub

        Public Function Get売掛残(lngKYAKU As Long, lngCCD As Long, intX As Integer) As Decimal
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
