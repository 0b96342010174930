' Partial form class that holds the designer-created controls together with the form's own state:
' a preview flag with its clsMCI object, a drag start point, reading and updating flags, a
' scenario-file Hashtable and a data-file path, plus a Dispose that frees the designer's
' components.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSET
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses, and assigning
    ''' another control to a field moves those bindings to it.
    ''' </summary>
    Friend WithEvents clhREN As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnADJ As System.Windows.Forms.Button
    Friend WithEvents lblMSEC As System.Windows.Forms.Label
    Friend WithEvents cmbBUL As System.Windows.Forms.ComboBox
    Friend WithEvents lblBUL As System.Windows.Forms.Label
    Friend WithEvents cmbAIM As System.Windows.Forms.ComboBox
    Friend WithEvents lblAIM As System.Windows.Forms.Label
    Friend WithEvents clhAIM As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhBUL As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblVIW As System.Windows.Forms.Label
    Friend WithEvents chkLIV As System.Windows.Forms.CheckBox
    Friend WithEvents chkSCR As System.Windows.Forms.CheckBox
    Friend WithEvents chkBGM As System.Windows.Forms.CheckBox

    '共通変数
    Private bolPLY As Boolean                                            'プレビュー動作中
    Private objMCI As clsMCI                                             'MCI

    '範囲指定変数
    Private pntMUS As Point                                              'ドラッグ開始位置
    Private bol読込 As Boolean                                           '読み込み動作中
    Private bol更新 As Boolean                                           'データ更新動作中

    '設定変数
    Private colSCN As Hashtable                                          'シナリオファイルコレクション
    Private strDAT As String                                             'データファイル

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only when disposing is True, because the finalizer path
            ' must not touch managed objects; if components is Nothing, nothing is released.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call sits in Finally so the base form is still disposed if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
