Option Strict Off
Option Explicit On

Public Class rptBill
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>印刷する店舗</summary>
    Public Tenpo As Integer

End Class
