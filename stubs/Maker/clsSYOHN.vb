' Stand-in for the maker's clsSYOHN library: the product master (SYOHN).
Imports Oracle.DataAccess.Client

Namespace clsSYOHN
    Public Class mclsSYOHN
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintTENPO As Integer
            Public mlngCD As Long
            Public mstrNM As String
            Public mintDELDATE As Integer
            Public mintSETKUB As Integer
            Public mintBUMON As Integer
            Public mintURITAX As Integer
            Public mintHINKUBN2 As Integer
            Public mintITAK As Integer
            Public mintSIIRE As Integer
            Public mintMAKER As Integer
            Public mintNBRitu As Integer
            Public mintCLASS As Integer
            Public mintKIKAKCD1 As Integer
            Public mintKIKAKCD2 As Integer
            Public mintKIKAKCD3 As Integer
            Public mintKIKAKCD4 As Integer
            Public mintKIKAKCD5 As Integer
            Public mintKIKAKCD6 As Integer
            Public mintCrossMall As Integer
            Public mdecUKIN As Decimal
            Public mdecUKINS As Decimal
            Public mdecUKIN_K2 As Decimal
            Public mdecUKINS_K2 As Decimal
            Public mdecDKIN As Decimal
            Public mdecDKINS As Decimal
            Public EffectiveTaxNo1 As Integer
            Public EffectiveTaxNo2 As Integer
            Public EffectiveTaxNoD As Integer
        End Structure

        Public mudtSYOHN(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintSyohnTenpoLock As Integer
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mlngCd As Long

        Public Function fnc商品_get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fncSyohn_Check() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub sub商品_Clear_All()
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
