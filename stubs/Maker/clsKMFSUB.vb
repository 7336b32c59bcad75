' Stand-in for the maker's clsKMFSUB library: the customer sub-master (KMFSUB).
Namespace clsKMFSUB
    Public Class mclsKMFSUB
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public Function fncUpdateVALUE1(objURTZ As clsURTZ.ClsURTZ, intMode As Integer) As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
