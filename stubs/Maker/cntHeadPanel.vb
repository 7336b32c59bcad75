' Stand-in for the maker's header panel control (cntHaedPanel) and the enum of its newer
' generation (cntHaedPanel86.HeadPanel): the title, program, version, store, terminal and staff.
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

        ''' <summary>0 title, 1 program, 2 version, 3-4 store, 5-6 terminal, 7-9 staff (label, code, name).</summary>
        Public mcntHP_NAME(9) As String

        Private ReadOnly mlblTitle As New Label With {.Location = New Point(8, 10), .AutoSize = True,
            .Font = New Font(SystemFonts.DefaultFont.FontFamily, 18, FontStyle.Bold)}
        Private ReadOnly mlblPgm As New Label With {.Location = New Point(760, 10), .Size = New Size(240, 20), .TextAlign = ContentAlignment.MiddleRight}
        Private ReadOnly mlblInfo As New Label With {.Location = New Point(345, 62), .Size = New Size(650, 24),
            .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11)}

        Public Sub New()
            BackColor = Color.Lavender
            Controls.AddRange({mlblTitle, mlblPgm, mlblInfo})
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            For i = 0 To 9
                mcntHP_NAME(i) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            mlblTitle.Text = mcntHP_NAME(0)
            mlblPgm.Text = mcntHP_NAME(1) & "  " & mcntHP_NAME(2)
            mlblInfo.Text = mcntHP_NAME(3) & " " & mcntHP_NAME(4) & "    " & mcntHP_NAME(5) & " " & mcntHP_NAME(6) &
                            "    " & mcntHP_NAME(7) & " " & mcntHP_NAME(8) & " " & mcntHP_NAME(9)
        End Sub
    End Class
End Namespace
