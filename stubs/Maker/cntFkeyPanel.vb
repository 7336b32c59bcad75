' Stand-in for the maker's function-key panel control (cntFkeyPanel) and the enums of its newer
' generation (cntFkeyPanel86.FkeyPanel): a message line, twelve keys (F1-F12, or Shift+F1-F12 as
' 13-24 while Shift is held) and a progress bar.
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

        ''' <summary>Raised on a click, before cntFkey_Down; e is False when the focus could not
        ''' leave the control that had it.</summary>
        Public Event cntFkey_Mouse(e As Boolean, intI As Integer)
        Public Event cntFkey_Down(e As Integer)

        Public mcntFPstrMsg As String = ""
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        ''' <summary>(0) the maximum of the progress bar (0 hides it), (1) its value.</summary>
        Public mcntFPintPbar(1) As Integer
        Public btn10 As Button

        Private ReadOnly mlblMsg As New Label With {.Dock = DockStyle.Top, .Height = 30, .TextAlign = ContentAlignment.MiddleLeft,
            .BackColor = Color.LightYellow, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11)}
        Private ReadOnly mbar As New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 14, .Visible = False}
        Private ReadOnly mbtnKey(12) As Button
        ''' <summary>0: F1-F12 shown, 12: Shift+F1-F12 shown.</summary>
        Private mintLayer As Integer

        Public Sub New()
            Controls.Add(mlblMsg)
            Controls.Add(mbar)
            For i = 1 To 12
                Dim intKey As Integer = i
                mbtnKey(i) = New Button With {.TabStop = False, .Size = New Size(84, 52), .Location = New Point(2 + (i - 1) * 84, 32), .Name = "btn" & i.ToString()}
                AddHandler mbtnKey(i).Click, Sub() subKeyClick(intKey)
                Controls.Add(mbtnKey(i))
            Next
            btn10 = mbtnKey(10)
            mcntFP_Init()
        End Sub

        Private Sub subKeyClick(intButton As Integer)
            Dim blnOK As Boolean = mbtnKey(intButton).Focused
            RaiseEvent cntFkey_Mouse(blnOK, intButton + mintLayer)
            If blnOK Then cntFkey_Down_Chk(intButton + mintLayer)
        End Sub

        Public Sub mcntFP_Init()
            For i = 0 To 24
                mcntFPintF_FUNC(i) = False
                mcntFPstrL_NAME(i) = If(i = 0, "", If(i > 12, "S-F", "F") & ((i - 1) Mod 12 + 1).ToString())
                mcntFPstrB_NAME(i) = ""
                mcntFPcolBColor(i) = SystemColors.Control
                mcntFPcolFColor(i) = SystemColors.ControlText
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
            mintLayer = 0
        End Sub

        ''' <summary>Shows the keys (Function_ONLY, Function_SfhitAdd: the Shift layer), the message
        ''' (MSG_ONLY) or the progress bar (PROGREBAR).</summary>
        Public Sub cntsubFP_Disp(intMode As Integer)
            Select Case intMode
                Case cntFkeyPanel86.FkeyPanel.FPDISP.MSG_ONLY
                    mlblMsg.Text = mcntFPstrMsg
                Case cntFkeyPanel86.FkeyPanel.FPDISP.PROGREBAR
                    mbar.Visible = mcntFPintPbar(0) > 0
                    mbar.Maximum = Math.Max(1, mcntFPintPbar(0))
                    mbar.Value = Math.Max(0, Math.Min(mbar.Maximum, mcntFPintPbar(1)))
                Case Else
                    mintLayer = If(intMode = cntFkeyPanel86.FkeyPanel.FPDISP.Function_SfhitAdd, 12, 0)
                    For i = 1 To 12
                        Dim intKey As Integer = i + mintLayer
                        With mbtnKey(i)
                            .Text = mcntFPstrL_NAME(intKey) & vbCrLf & mcntFPstrB_NAME(intKey)
                            .Enabled = mcntFPintF_FUNC(intKey) AndAlso mcntFPstrB_NAME(intKey) <> ""
                            .BackColor = mcntFPcolBColor(intKey)
                            .ForeColor = mcntFPcolFColor(intKey)
                        End With
                    Next
            End Select
        End Sub

        ''' <summary>Puts the focus on the key intKey (1-12, or 13-24 on the Shift layer).</summary>
        Public Sub cntsubFP_Focus(intKey As Integer)
            mbtnKey((intKey - 1) Mod 12 + 1).Focus()
        End Sub

        ''' <summary>Raises cntFkey_Down for the key when it is enabled; F1-F12 are 13-24 while the
        ''' Shift layer is shown.</summary>
        Public Sub cntFkey_Down_Chk(intKey As Integer)
            If intKey <= 12 Then intKey += mintLayer
            If intKey >= 1 AndAlso intKey <= 24 AndAlso mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub
    End Class
End Namespace
