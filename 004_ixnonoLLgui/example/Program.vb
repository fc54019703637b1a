''' <summary>
''' ixnono.LL.gui の例: LicSys を作り、ライセンスの管理画面(guimgr)を開き、閉じたら InputForm でIDを一つ入力させる。
''' ライセンスサーバーは環境変数 LICENSE_SERVER_URL で与える。確認を確かめる公開鍵を与えないので、どのIDも登録されない。
''' </summary>
Module Program

    Sub Main()
        Application.EnableVisualStyles()
        Dim ls As New LicSys("ixnonoLLgui.Example", "Example", "")
        Dim mgr As New guimgr(ls)
        mgr.showlicmgrdialog("EXAMPLE-X", "EXAMPLE-Z")
        Console.WriteLine("InputForm: {0}", InputForm.Show(ls, "この例のライセンスIDを入力してください。", False))
        Console.WriteLine("登録されたID: {0}", String.Join(", ", ls.IDs))
    End Sub

End Module
