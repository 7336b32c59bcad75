Option Strict Off
Option Explicit On

''' <summary>
''' 納品書・受領書(印刷様式 x6)：伝票ごとに 納品書・納品書(控)・受領書 の3枚(DENP_TYPE・TITLE)、掛売/掛返と入力担当者
''' </summary>
Public Class rptNorretra
    Inherits rptSlipBase

    Public Sub New()
        MyBase.New("", True, 7.4F)
        ' Same key as rptBill, so each slip and DENP_TYPE pair gets its own pages.
        mstrGroupKey = "Convert(DENP, 'System.String') + '_' + Convert(DENP_TYPE, 'System.String')"
        ' Placed at 1.05 inch, below the base footer's total at 0.55 and inside its 1.3-inch
        ' height.
        GroupFooter1.Controls.Add(fncLabel("入力担当", 3.8F, 1.05F))
        GroupFooter1.Controls.Add(fncText("TANTO_INI_NM", 4.8F, 1.05F, 2.6F, 0.2F, C_STYLE))
    End Sub

End Class
