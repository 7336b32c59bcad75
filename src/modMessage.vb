Option Strict Off
Option Explicit On

Module modMessage

    ''' <summary>
    ''' Public fields rather than constants, so code can replace these messages at run time.
    ''' </summary>
    Public gstrMsg担当者未登録 As String = "担当者未登録"
    Public gstrMsg部門扱い As String = "部門扱い"
    Public gstrMsg商品未登録 As String = "商品未登録"
    Public gstrMsg部門未登録 As String = "部門未登録"

End Module
