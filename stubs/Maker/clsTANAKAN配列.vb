' Stand-in for the maker's clsTANAKAN配列 library: hands the slip's products on to program H0161MT.
Namespace clsTANAKAN配列
    Public Class clsToH0161MT
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB
        Public Use As Integer
        Public lstJan As New List(Of Long)

        Public Sub New(objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
        End Sub

        Public Sub AddJan(lngJAN As Long, intCrossMall As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Function Start_H0161MT(intDenp As Integer) As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
