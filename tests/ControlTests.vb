' ファンクションキー・ヘッダー・入力ボックスが画面の期待どおりに働く
Imports System.Reflection

Public Class ControlTests

    Private Shared Sub subInvoke(ByVal ctl As Control, ByVal strName As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    <Fact>
    Public Sub 有効なキーとボタンだけが働き_Shiftで二頁目になる()
        subDB再読込()
        Dim frm = Fnc起動()
        Using dlg As New DialogAnswerer()
            ' 初期画面では F5・F10・F12 は無効で何も起きない
            subKey(frm, Keys.F5)
            subKey(frm, Keys.F10)
            subKey(frm, Keys.F12)
            Assert.Empty(dlg.mlstForm)
            ' Shift+F5 は設定画面、F11 のボタンのクリックはファイルダイアログ
            subKey(frm, Keys.F5, True)
            Dim btn = frm.CntFP.Controls.OfType(Of Button)().Single(Function(b) b.Text.Contains("検索"))
            btn.PerformClick()
            subDoEvents()
            Assert.Equal({"FrmMT0580_設定", "DialogForm"}, dlg.mlstForm)
        End Using

        ' Shift を押している間は二頁目（担当者・設定・定義変更）が出る
        subInvoke(frm, "OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))
        Dim strText = String.Join(",", frm.CntFP.Controls.OfType(Of Button)().Where(Function(b) b.Enabled).Select(Function(b) b.Text))
        Assert.Contains("担当者", strText)
        Assert.Contains("定義変更", strText)
        Assert.DoesNotContain("検索", strText)
        subInvoke(frm, "OnKeyUp", New KeyEventArgs(Keys.ShiftKey))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 画面の入力ボックス_数字だけ_日付の表示_名称はそのまま()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim e As New KeyPressEventArgs("a"c)
        subInvoke(frm.txt特売, "OnKeyPress", e)
        Assert.True(e.Handled)
        e = New KeyPressEventArgs("7"c)
        subInvoke(frm.txt特売, "OnKeyPress", e)
        Assert.False(e.Handled)

        ' 特売コード・名称・日付・時間を画面から入れる定義で、入れた値が各行に入る
        For Each i In {3, 4, 5, 6, 7, 8}
            gudt項目Data(i).intFlag = 0
        Next
        frm.sub画面初期化()
        frm.txt特売.Text = "200"
        frm.txt特売名.Text = "冬の特売"
        frm.Txt開始日付.Text = "20261201"
        frm.Txt終了日付.Text = "20261224"
        frm.txt開始時間.Text = "0930"
        frm.txt終了時間.Text = "2000"
        For Each txt In {frm.txt特売名, frm.Txt開始日付, frm.Txt終了日付}
            subInvoke(txt, "OnLeave", EventArgs.Empty)
        Next
        Assert.Equal("2026/12/01", frm.Txt開始日付.Text)
        Assert.Equal("冬の特売", frm.txt特売名.Text)

        ImportTests.sub検索と読込(frm, FncCSV作成("画面.csv", ImportTests.C_種別, ImportTests.C_ヘッド,
            "1,0,0,0,0,0,,4901234567894,150,100,0,0,0"))
        Assert.Equal("1", frm.lblOK_Co.Text)
        With gudtTOKBI(1)
            Assert.Equal({200, 20261201, 20261224, 93000, 200000}, {.mintCD, .mintSDate, .mintEDate, .mintSTime, .mintETime})
            Assert.Equal("冬の特売", .mstrName)
        End With
        frm.Close()
    End Sub

End Class
