''' <summary>
''' 画面共通の処理をまとめたクラス
''' </summary>
Public Class cls_PelnotraCommonFunction

    ''' <summary>
    ''' ラベルの領域を角の丸い四角形にします。
    ''' </summary>
    Public Sub SetRegionToLabel(ByVal lbl As Label)

        Dim path As New GraphicsPath
        Dim intW As Integer = lbl.Width
        Dim intH As Integer = lbl.Height
        ' The corner diameter is capped at 16 and at the shorter side, so the arcs always fit; for
        ' a 100×10 label intD is 10 and both ends become semicircles.
        Dim intD As Integer = Math.Min(16, Math.Min(intW, intH))      ' 角の直径
        '
        path.AddArc(0, 0, intD, intD, 180, 90)                                   ' 左上
        ' Each arc continues from where the previous one ended, so the four arcs trace one closed
        ' outline clockwise.
        path.AddArc(intW - intD, 0, intD, intD, 270, 90)                      ' 右上
        path.AddArc(intW - intD, intH - intD, intD, intD, 0, 90)           ' 右下
        path.AddArc(0, intH - intD, intD, intD, 90, 90)                       ' 左下
        path.CloseFigure()
        '
        lbl.Region = New Region(path)

    End Sub

End Class
