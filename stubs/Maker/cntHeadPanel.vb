' Stand-in for the maker's header panel control (cntHaedPanel) and the enum of its newer generation
' (cntHaedPanel86.HeadPanel).
Namespace cntHaedPanel86
    Public Class HeadPanel
        Public Enum SEQ
            担当者 = 8
        End Enum
    End Class
End Namespace

Namespace cntHaedPanel
    Public Class cntHeadPanel
        Inherits UserControl

        Public mcntHP_NAME(9) As String

        Public Sub mcntHP_Init()
            Throw New NotImplementedException()
        End Sub

        Public Sub mcntHP_Disp()
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
