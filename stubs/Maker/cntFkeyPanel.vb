' Stand-in for the maker's function-key panel control (cntFkeyPanel) and the enums of its newer
' generation (cntFkeyPanel86.FkeyPanel).
Namespace cntFkeyPanel86
    Public Class FkeyPanel
        Public Enum FKEY
            F1 = 1 : F3 = 3 : F5 = 5 : F6 = 6 : F7 = 7 : F8 = 8 : F9 = 9 : F10 = 10 : F11 = 11 : F12 = 12
            F13 = 13 : F15 = 15 : F17 = 17 : F19 = 19 : F20 = 20 : F21 = 21
        End Enum

        Public Enum FPDISP
            Function_ONLY = 0
            Function_SfhitAdd = 1
            MSG_ONLY = 5
            PROGREBAR = 6
        End Enum
    End Class
End Namespace

Namespace cntFkeyPanel
    Public Class cntFkeyPanel
        Inherits UserControl

        Public Event cntFkey_Mouse(e As Boolean, intI As Integer)
        Public Event cntFkey_Down(e As Integer)

        Public mcntFPstrMsg As String = ""
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPintPbar(1) As Integer
        Public btn10 As New Button

        Public Sub mcntFP_Init()
            Throw New NotImplementedException()
        End Sub

        Public Sub cntsubFP_Disp(intMode As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Sub cntsubFP_Focus(intKey As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Sub cntFkey_Down_Chk(intKey As Integer)
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
