' 実行（F12）：特売名・特売明細・明細第２テーブルへ一つのトランザクションで書く
Public Class ExecuteTests

    ''' <summary>
    ''' Runs a count query on each of the three tables in order and joins the results with "/", for
    ''' example "3/4/3". Comparing one string before and after a run shows every table at once, and
    ''' each FncSQL call opens its own connection.
    ''' </summary>
    Private Shared Function Fnc件数() As String
        Return String.Join("/", {"toknm", "tokbi", "stokbi"}.Select(Function(t) FncSQL("SELECT count(*) FROM " & t)(0)))
    End Function

    <Fact>
    Public Sub 実行で正しい行だけが書かれ_件数とログが出る()
        subDB再読込()
        Dim frm = Fnc起動()
        ImportTests.sub検索と読込(frm, ImportTests.FncCSV見本())
        ' The log name contains today's date. The line count is taken before F12 so that only the
        ' lines this run appends are examined later; if the file does not exist yet, the count is
        ' 0.
        Dim strLog = Path.Combine("/tmp/mt0580/log", "LOG_" & Format(Now, "yyyyMMdd") & ".log")
        Dim intLog = If(File.Exists(strLog), File.ReadAllLines(strLog).Length, 0)

        Dim strCo As String = Nothing
        ' The counts are read inside the callback, while the completion message box is still open,
        ' because the screen is reset once it closes (txtCSV_File becomes empty). FirstButton then
        ' closes the box so F12 can return.
        Using dlg As New DialogAnswerer(Sub(f)
                                            strCo = frm.lblTOKNM_Co.Text & "/" & frm.lblTOKBI_Co.Text
                                            DialogAnswerer.FirstButton(f)
                                        End Sub)
            subKey(frm, Keys.F12)
            Assert.Equal({"実行処理を終了しました。"}, dlg.mlstMsg)
        End Using
        ' 2 is the two 特売名 rows (stores 1 and 2 under code 200), and 3 is the three valid sample
        ' rows written as details.
        Assert.Equal("2/3", strCo)

        ' 新しい特売名 (1,200) (2,200)、明細 3 行、第２テーブルは対象外 0 の 2 行だけ（見本の 1 行ずつに加えて）
        Assert.Equal("3/4/3", Fnc件数())
        Assert.Equal({"1:200:冬の特売:20261215:90000", "2:200:冬の特売:20261215:90000"},
                     FncSQL("SELECT tenpo||':'||cd||':'||nm||':'||strdate||':'||strtime FROM toknm WHERE cd = 200 ORDER BY tenpo"))
        Assert.Equal({"1:4901234567894:150", "1:4901234567900:120", "2:4901234567894:150"},
                     FncSQL("SELECT tenpo||':'||jan||':'||ukin FROM tokbi WHERE cd = 200 ORDER BY tenpo, jan"))
        Assert.Equal({"1:4901234567894", "1:4901234567900"},
                     FncSQL("SELECT tenpo||':'||jan FROM stokbi WHERE cd = 200 ORDER BY tenpo, jan"))
        ' 書いた後は画面が初期化される。ログには特売名ごとの行と件数の行
        Assert.Equal("", frm.txtCSV_File.Text)
        Dim strNew = File.ReadAllLines(strLog).Skip(intLog).ToArray()
        ' There is one log line per 特売名 row, so code 200 in stores 1 and 2 gives two lines.
        Assert.Equal(2, strNew.Count(Function(s) s.Contains("特売番号 : 200 ,追加登録しました。")))
        Assert.Contains(strNew, Function(s) s.Contains("特売登録ＴＲに  ,3 件追加登録しました。"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 新規と変更の指定_削除の行()
        subDB再読込()
        Dim frm = Fnc起動()
        ' 既存の明細 (1,100,4901234567894) を削除する行
        Dim str既存削除 = "1,100,20261201,20261231,0900,2100,歳末大売出し,4901234567894,178,120,0,0,1"

        ' 新規だけ：新しい行は書かれ、既存の行（削除）は書かれない
        ImportTests.sub検索と読込(frm, FncCSV作成("新規.csv", ImportTests.C_種別, ImportTests.C_ヘッド, str既存削除,
            "1,100,20261201,20261231,0900,2100,歳末大売出し,4901234567900,128,80,0,0,0"))
        frm.chkNEW.Checked = True
        frm.chkUPDATE.Checked = False
        ' The answerer has no queued answers, so every message box from F12 gets its first button
        ' and is not checked.
        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F12)
        End Using
        Assert.Equal({"4901234567894", "4901234567900"}, FncSQL("SELECT jan FROM tokbi WHERE cd = 100 ORDER BY jan"))

        ' 変更だけ：既存の行は削除され（第２テーブルには削除の印の行）、新しい行は書かれない
        ImportTests.sub検索と読込(frm, FncCSV作成("変更.csv", ImportTests.C_種別, ImportTests.C_ヘッド, str既存削除,
            "1,100,20261201,20261231,0900,2100,歳末大売出し,4901234567917,168,95,0,0,0"))
        frm.chkNEW.Checked = False
        frm.chkUPDATE.Checked = True
        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F12)
        End Using
        ' After the update-only run, 4901234567894 is deleted and the new 4901234567917 is not
        ' written. 4901234567900 remains from the new-only run above.
        Assert.Equal({"4901234567900"}, FncSQL("SELECT jan FROM tokbi WHERE cd = 100 ORDER BY jan"))
        ' Contains is used rather than Equal, because stokbi may hold other rows for code 100
        ' besides the deletion mark.
        Assert.Contains("4901234567894:1", FncSQL("SELECT jan||':'||delflag FROM stokbi WHERE cd = 100"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 書けない値があると全部取り消してテーブルは元のまま()
        subDB再読込()
        Dim frm = Fnc起動()
        ' The counts are taken before reading, so the rollback check compares the tables against
        ' their state before anything was written.
        Dim strBefore = Fnc件数()
        ' 2 行目の売価は定義（8 桁）では通るが、テーブルの列（7 桁）に入らない
        ImportTests.sub検索と読込(frm, FncCSV作成("桁.csv", ImportTests.C_種別, ImportTests.C_ヘッド,
            "1,300,20261215,20261225,0900,2100,年末特売,4901234567894,150,100,0,1,0",
            "1,300,20261215,20261225,0900,2100,年末特売,4901234567900,99999999,100,0,1,0"))
        ' Both rows pass the read checks, so the failure only appears while writing, after the
        ' first row has already been sent.
        Assert.Equal("2", frm.lblOK_Co.Text)

        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F12)
            Assert.Equal({"実行中にエラーが発生しました。"}, dlg.mlstMsg)
        End Using
        ' Equal counts show that the first row, which is valid on its own, was also rolled back
        ' with the failing one.
        Assert.Equal(strBefore, Fnc件数())
        frm.Close()
    End Sub

End Class
