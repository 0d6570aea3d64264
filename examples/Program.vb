''' <summary>
''' 呼出側の例: 引数 接続文字列 アイテム区分 タイトル アプリタイトル [有効区分]
''' </summary>
Module Program

    <STAThread()>
    Sub Main(ByVal args() As String)

        Dim dlg As New Pelnotra.Dialog.Dia_アイテム検索
        ' Four arguments are required; with fewer, the indexing below throws before the dialog is
        ' shown.
        dlg.ConnectionString = args(0)
        dlg.アイテム区分 = args(1)
        dlg.タイトル = args(2)
        dlg.AppTitle = args(3)
        ' The fifth argument is optional and must be numeric for CInt.
        If args.Length > 4 Then dlg.有効区分 = CInt(args(4))
        '
        dlg.ShowDialog()
        Console.WriteLine("確定={0} アイテムCD={1} アイテム名={2}", dlg.確定, dlg.アイテムCD, dlg.アイテム名)

    End Sub

End Module
