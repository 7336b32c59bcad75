Option Strict Off
Option Explicit On

''' <summary>
''' EOSコードからJANを求める。複数ある時は一覧から選ぶ(Enter・ダブルクリックで決定)
''' </summary>
Public Class frmEosCode
    Inherits Form

    ''' <summary>
    ''' Holds the chosen JAN as text. GetJanFromEosCode sets it only when exactly one row matches,
    ''' and subSelect sets it when a row is picked; otherwise it stays empty.
    ''' </summary>
    Public gstrJan As String = ""

    Private WithEvents lstJan As New ListBox With {.Dock = DockStyle.Fill, .Font = New Font("ＭＳ ゴシック", 12)}
    ''' <summary>
    ''' Runs parallel to the list box items, filled in the same loop, so list index i maps to
    ''' mlstJan(i).
    ''' </summary>
    Private ReadOnly mlstJan As New List(Of Long)

    Public Sub New()
        Text = "EOSコード 商品選択"
        ClientSize = New Size(480, 240)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ' Lets Enter and Escape reach the form's KeyDown even while the list box has focus.
        KeyPreview = True
        Controls.Add(lstJan)
    End Sub

    ''' <summary>
    ''' 1:該当1件(gstrJan) 0:該当なし その他:複数(画面で選択)
    ''' </summary>
    Public Function GetJanFromEosCode(ByVal lngEos As Long, ByVal intTenpo As Integer, ByVal intX As Integer) As Integer
        Dim strSQL As String = "SELECT E.JAN, COALESCE(S.NM, ' ') AS NM FROM EOSCD E" &
            " LEFT JOIN SYOHN S ON S.KAISYA = E.KAISYA AND S.TENPO = E.TENPO AND S.CD = E.JAN" &
            " WHERE E.KAISYA = :KAISYA AND E.TENPO = :TENPO AND E.EOS = :EOS ORDER BY E.JAN"

        Using cmd As Oracle.DataAccess.Client.OracleCommand = gobjCommDB.mcnnMate.CreateCommand()
            cmd.CommandText = strSQL
            cmd.BindByName = True
            cmd.Parameters.Add("KAISYA", Oracle.DataAccess.Client.OracleDbType.Int32).Value = gintIni会社
            ' When gintSyohnTenpoLock is 1, store 0 is queried instead of intTenpo.
            cmd.Parameters.Add("TENPO", Oracle.DataAccess.Client.OracleDbType.Int32).Value = If(gintSyohnTenpoLock = 1, 0, intTenpo)
            cmd.Parameters.Add("EOS", Oracle.DataAccess.Client.OracleDbType.Int64).Value = lngEos
            Using odr As Oracle.DataAccess.Client.OracleDataReader = cmd.ExecuteReader()
                While odr.Read()
                    mlstJan.Add(CLng(odr("JAN")))
                    ' The JAN is zero-padded to 13 digits, so 4901234 shows as "0000004901234".
                    ' The query turns a missing name into a space.
                    lstJan.Items.Add(CLng(odr("JAN")).ToString("0000000000000") & "  " & CStr(odr("NM")))
                End While
            End Using
        End Using

        ' With 0 rows nothing is set. With 2 or more rows the choice is left to the dialog, with
        ' the first row preselected.
        If mlstJan.Count = 1 Then gstrJan = mlstJan(0).ToString
        If lstJan.Items.Count > 0 Then lstJan.SelectedIndex = 0
        Return mlstJan.Count
    End Function

    Private Sub subSelect()
        ' With no selection nothing happens, and the dialog stays open.
        If lstJan.SelectedIndex < 0 Then Return
        gstrJan = mlstJan(lstJan.SelectedIndex).ToString
        DialogResult = DialogResult.Yes
    End Sub

    Private Sub frmEosCode_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then subSelect()
        ' Cancel closes the dialog and leaves gstrJan unchanged.
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lstJan_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstJan.DoubleClick
        subSelect()
    End Sub

End Class
