' This partial form class holds the entry form's state flags and two handlers that open modal
' sales-history windows. Product history opens for the product in the global glngMrsJAN, and
' customer history for the code typed in txt顧客. Both pass the shared database object, the
' store-lock setting, the processing store and this form's store code. Each then closes the
' window, disposes it and repaints this form.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose, when disposing is True, and
        ' never during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txt返品元伝票日付 As NnsTextBox.NnsTextBox
    Friend WithEvents lbl返品元伝票日付 As System.Windows.Forms.Label

#Region "メンバー変数"

    Private mblnChk_Cancel As Boolean   'セルのフォーカスが離れる（次へ進む）時に
    'キャンセルをしたらTrueをセットする。
    '例）returnキーを押して次へ進む時に行挿入をキャンセルした場合。

    Private mblnERR_On As Boolean       '画面処理の各場面でエラーがあればTrueをセットする。
    'この値がTrueのときは、先へ進まないようにする。

    Private mblnFlgUpKey As Boolean

    '定義情報
    Private mXml画面定義 As XmlData

    Private mIniCnnState As ConnectionState '初期処理判定

    '顧客検索の返り値
    Dim mudtReadKey As clsURTZ.ClsURTZ.Data_Key

    Dim mintPrintTenpo As Integer

    Private mblnFlgMrsNG As Boolean

#End Region

    '-------------------------------------------------------------------------------
    '商品売上履歴のボタンクリック処理
    '   引き数　：
    '   返り値　：
    '-------------------------------------------------------------------------------
    Private Sub Sub商品売上履歴()

        ' This focus call runs before the JAN check, so it happens even when no product is
        ' selected.
        Call CntFP.cntsubFP_Focus(7)

        ' A JAN of zero means no product is selected, so no window opens, but focus still returns
        ' to the detail grid below.
        If glngMrsJAN <> 0 Then
            Dim frmfrmFrm商品売上履歴 As New Frm商品売上履歴.mFrm商品売上履歴

            With frmfrmFrm商品売上履歴

                .CommDB = gobjCommDB
                .lngJAN = glngMrsJAN
                .intSyohnTenpoLock = gintSyohnTenpoLock  '商品売上履歴用設定項目
                .intSyoriTenpo = gintIni処理店舗 'コンボの1,2,3の処理実行時に必要
                ' An empty store code box gives store 0.
                .intMyTenpo = fncCheck_CInt(Me.txtTenpo.Text)

            End With
            Call frmfrmFrm商品売上履歴.ShowDialog()
            ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it
            ' must be disposed here.
            frmfrmFrm商品売上履歴.Dispose()
            Call Me.Refresh()
        End If

        Me.ActiveControl = Me.mrsMeisai

    End Sub
    '-------------------------------------------------------------------------------
    '顧客売上履歴フォームの表示
    '   引き数　：
    '   返り値　：
    '-------------------------------------------------------------------------------
    Private Sub sub顧客売上履歴()


        Dim lngCCD As Long

        ' An empty box leaves without opening anything, and so does a code of zero. For example,
        ' "00123" becomes 123 and opens the window.
        If Me.txt顧客.Text = vbNullString Then
            Exit Sub
        Else
            lngCCD = CLng(Me.txt顧客.Text)
        End If

        If lngCCD = 0 Then
            Exit Sub
        End If

        Dim frmfrmFrm顧客売上履歴 As New Frm顧客売上履歴.mFrm顧客売上履歴

        With frmfrmFrm顧客売上履歴
            .CommDB = gobjCommDB
            .lngCCD = lngCCD
            .intSyohnTenpoLock = gintSyohnTenpoLock
            .intSyoriTenpo = gintIni処理店舗 'コンボの1,2,3の処理実行時に必要
            ' As with the product history, an empty store code box gives store 0.
            .intMyTenpo = fncCheck_CInt(Me.txtTenpo.Text)
        End With
        Call frmfrmFrm顧客売上履歴.ShowDialog()
        frmfrmFrm顧客売上履歴.Dispose()
        ' Unlike the product history, this does not move focus back to mrsMeisai afterwards.
        Call Me.Refresh()

    End Sub

End Class
