''' <summary>
''' Enables visual styles, then runs frmH0501MT as the application's main form until it closes.
''' </summary>
Module modMain

    ' 起動処理
    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmH0501MT())
    End Sub

End Module
