' Stand-in for the maker's clsTANAKAN配列 library: hands the slip's products on to program H0161MT,
' another program of the suite. H0161MT itself is not here: its start is recorded in the log.
Namespace clsTANAKAN配列
    Public Class clsToH0161MT
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB
        ''' <summary>1: hand the products on after a slip is written (その他名 999/451 VALUE2).</summary>
        Public Use As Integer
        Public lstJan As New List(Of Long)

        Public Sub New(objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
        End Sub

        Public Sub AddJan(lngJAN As Long, intCrossMall As Integer)
            If lngJAN <> 0 AndAlso Not lstJan.Contains(lngJAN) Then lstJan.Add(lngJAN)
        End Sub

        ''' <summary>Starts H0161MT for the slip's products; returns "" or an error message.</summary>
        Public Function Start_H0161MT(intDenp As Integer) As String
            If Use = 1 AndAlso lstJan.Count > 0 Then
                mobjCommDB.psbログ出力("H0161MT 伝票:" & intDenp.ToString() & " JAN:" & String.Join(",", lstJan))
            End If
            lstJan.Clear()
            Return ""
        End Function
    End Class
End Namespace
