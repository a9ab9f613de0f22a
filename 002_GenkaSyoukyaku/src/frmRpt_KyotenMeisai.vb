' Holds the declarations for a report form: the constructor, disposal of designer components, and
' per-form state made up of a date range, four ADO recordsets, amount structures at line, subtotal
' and total level, and lists of amounts by calculation category.
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRpt_KyotenMeisai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so the designer-created controls exist before the form is
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if disposing the container throws.
        Try
            ' The check skips the container on the finalizer path (disposing False) and when no
            ' designer components were ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These ArrayLists are created with the form, so they are never Nothing.
    ''' </summary>
    Dim KyotenKeiri As New ArrayList
    Dim HeadDate As Date                '開始日付
    Dim LastDate As Date                '終了日付
    Dim RS_1 As ADODB.Recordset '事業所情報
    Dim RS_3 As ADODB.Recordset '明細書
    Dim RS_4 As ADODB.Recordset '合計計算用
    Dim RS_5 As ADODB.Recordset '特例地域適用料金 2014/07/15
    Dim ShisanKingaku As stKingaku                          '集計に必要な額保持用（貸付明細一行分）
    Dim ShisanSyoukei As stKingaku                          '小計に必要な額保持
    Dim ShisanGokei As stKingaku                                '合計に必要な額保持
    Dim KeiriShisanKingakuList As New ArrayList         '計算区分別の単位数等をリストで保持
    Dim SyukeiKeiriShisanKingakuList As New ArrayList   '事業所毎の計算区分別の単位数

    ' 将軒補助金対応 2014/03/17
    Dim SyoukanHojokin As New stSyoukanHojokin

End Class
