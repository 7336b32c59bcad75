' Stand-in for the maker's clsURTZ library: the sales slips (header rows URTZT, detail rows URTZM).
Imports Oracle.DataAccess.Client

Namespace clsURTZ
    Public Enum enmT_DKUBN
        Mobile_T = 81
        再発行_T = 99
    End Enum

    Public Class ClsURTZ
        Public Structure Data_Key
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intREGNO As Integer
            Public intKUBN As Integer
            Public lngKYAKU As Long
            Public lngCCD As Long
            Public intDDATE As Integer
            Public intDENP As Integer
        End Structure

        Public Structure Data_M
            Public intLine As Integer
            Public intGYO As Integer
            Public intMKUBN As Integer
            Public intBGYO As Integer
            Public lngTANTO As Long
            Public intSIIRE As Integer
            Public intMAKER As Integer
            Public intBUMON As Integer
            Public intKYKSU As Integer
            Public lngJAN As Long
            Public intMIX As Integer
            Public intITAK As Integer
            Public intTOKUBAI As Integer
            Public intTAXKUBN As Integer
            Public intNKUBN As Integer
            Public decKOSU As Decimal
            Public decDKIN As Decimal
            Public decDKINS As Decimal
            Public decUKIN As Decimal
            Public decUKINS As Decimal
            Public decURKIN As Decimal
            Public decURKINS As Decimal
            Public decDKEI As Decimal
            Public decDKEIS As Decimal
            Public decUKEI As Decimal
            Public decUKEIS As Decimal
            Public decURKEN As Decimal
            Public decURKES As Decimal
            Public decNEBK As Decimal
            Public decNEBKS As Decimal
            Public decSKEIANBN As Decimal
            Public decMIXANBN As Decimal
            Public decTAXANBN As Decimal
            Public intKYKSO As Integer
            Public intKYKSO1 As Integer
            Public intUTIME As Integer
            Public intZKOSIN As Integer
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intCLASS As Integer
            Public intHINKUBN2 As Integer
            Public intTAXNO As Integer
            Public intTAXNO_D As Integer
            Public decTAXRATE As Decimal
            Public decTAXRATE_D As Decimal
            Public intTAXSWITCHFLAG As Integer
            Public intchkDelete As Integer
            Public lngJan_Old As Long
            Public decZKOSU_Old As Decimal
            Public decZDKEI_Old As Decimal
            Public decZUKEI_Old As Decimal
        End Structure

        Public Structure Data_T
            Public intGYO As Integer
            Public lngTANTO As Long
            Public intKYKSO As Integer
            Public intUTIME As Integer
            Public intDKUBN As Integer
            Public DecDATA1 As Decimal
            Public DecDATA2 As Decimal
            Public DecDATA3 As Decimal
            Public DecDATA4 As Decimal
            Public DecDATA5 As Decimal
            Public DecDATA6 As Decimal
            Public DecDATA7 As Decimal
            Public DecDATA8 As Decimal
            Public DecDATA9 As Decimal
            Public DecDATA10 As Decimal
            Public DecDATA11 As Decimal
            Public DecDATA12 As Decimal
            Public DecDATA13 As Decimal
            Public strMEMO1 As String
            Public strMEMO2 As String
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mtrnOracle As OracleTransaction
        Public mudtKey As Data_Key
        Public mudtM() As Data_M
        Public mudtMB() As Data_M
        Public mudtT() As Data_T
        Public mintKaisya As Integer
        Public mintTNMTNO As Integer
        Public mlngTANTO As Long
        Public mstrPGMID As String = ""
        Public mintM_udt_Max As Integer
        Public mintMB_udt_Max As Integer
        Public mintT_udt_Max As Integer
        Public mintM_Raed_Max As Integer

        Public Function FncURTZ_Insert_Syori(Optional blnCommit As Boolean = True, Optional blnTransaction As Boolean = True) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncURTZ_Update_Syori() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncURTZ_Delete_Syori(Optional blnCommit As Boolean = True) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncURTZ_Check(blnDelete As Boolean) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function FncURTZ_DATA_Get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncSQL_DataTable_EXEC(strSQL As String, ByRef dtb As DataTable) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function Update_DENPR(intFrom As Integer, intTo As Integer) As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
