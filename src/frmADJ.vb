Public Class frmADJ
    Friend intSEL As Integer
    '// ※※※※※※※※※※※※※※※※※※※※
    '// Enter　：ﾏ
    '// Return　：ﾏ
    '// Function　：ｷｬﾝｾﾙボタン押されたとき()
    '// ※※※※※※※※※※※※※※※※※※※※
    Private Sub btnCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCAN.Click
        ' Cancel disposes the form, leaving intSEL as it was. Closing it first ends the dialog
        ' so that its owner is enabled again.
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' modLD.メッセージ設定 is called after InitializeComponent, once every control exists.
    ''' </summary>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Call modLD.メッセージ設定(Me)
    End Sub

End Class
