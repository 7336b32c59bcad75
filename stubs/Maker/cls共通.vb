' Stand-in for the maker's cls共通 library: tax arithmetic, JAN check digits and the staff password.
Namespace cls共通
    Public Class mclsTAX
        Public Function GetPriceWithTax(decPrice As Decimal, decRate As Decimal, intX As Integer, intHasu As Integer) As Decimal
            Throw New NotImplementedException()
        End Function

        Public Function GetPriceWithoutTax(decPrice As Decimal, decRate As Decimal, intX As Integer, intHasu As Integer) As Decimal
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class mcls4Out5in
    End Class

    Public Class mFrmPassWord
        Inherits Form
        Public mintPassWord As Integer
    End Class

    Public Class mClsＪＡＮ管理
        Public mlngInJAN As Long
        Public mlngOutJAN As Long

        Public Function fncＪＡＮ_Chk_Add() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
