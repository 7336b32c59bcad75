''' <summary>
''' Bundles one line's product record, three tax settings, a tax-switch flag and an integer; as a
''' structure, it is copied on assignment.
''' </summary>
Structure MeisaiMemo
    Public syohn As clsSYOHN.mclsSYOHN.Data

    ''' <summary>
    ''' 行毎消費税の内税・外税（ガイドから回転の時の時間短縮のため）()
    ''' </summary>
    Public TaxInfo1 As clsTAXMF.TaxInfo
    Public TaxInfo2 As clsTAXMF.TaxInfo
    Public TaxInfoD As clsTAXMF.TaxInfo
    Public TaxSwitchFlag As Boolean         '// マルチ消費税有効FLAG
    Public intCROSSMALL As Integer
End Structure
