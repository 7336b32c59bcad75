Option Strict Off
Option Explicit On

Public Class rptRalnevio
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>税率別の税額</summary>
    Public STaxDt As DataTable

End Class
