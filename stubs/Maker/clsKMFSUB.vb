' Stand-in for the maker's clsKMFSUB library: the customer sub-master (KMFSUB), the quantity of each
' product sold to a customer.
Namespace clsKMFSUB
    Public Class mclsKMFSUB
        Public mobjcommDB As clsCommDB.mclsCommDB

        ''' <summary>Counts anew, from the live slips, the quantity sold to the slip's customer of each
        ''' product on the slip (after a new slip, a change or a deletion: intMode 0, 1, 2).</summary>
        Public Function fncUpdateVALUE1(objURTZ As clsURTZ.ClsURTZ, intMode As Integer) As Boolean
            Try
                For i = 1 To objURTZ.mintM_udt_Max
                    Dim lngJAN As Long = objURTZ.mudtM(i).lngJAN
                    If lngJAN = 0 Then Continue For
                    DB.Execute(mobjcommDB.mcnnMate, "INSERT INTO KMFSUB (KAISYA, KYAKU, JAN, VALUE1)" &
                               " SELECT :KAISYA, :KYAKU, :JAN, COALESCE(SUM(KOSU), 0) FROM URTZM" &
                               " WHERE KAISYA = :KAISYA AND KYAKU = :KYAKU AND JAN = :JAN AND BGYO = 0 AND DELDATE = 0" &
                               " ON CONFLICT (KAISYA, KYAKU, JAN) DO UPDATE SET VALUE1 = EXCLUDED.VALUE1",
                               "KAISYA", objURTZ.mintKaisya, "KYAKU", objURTZ.mudtKey.lngKYAKU, "JAN", lngJAN)
                Next
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR(mobjcommDB.mstrPGMID, "fncUpdateVALUE1", ex)
                Return False
            End Try
        End Function
    End Class
End Namespace
