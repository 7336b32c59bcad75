Option Strict Off
Option Explicit On

Public Class rptFenviria
    Inherits GrapeCity.ActiveReports.SectionReport

End Class
