' 担当者（Shift+F1）と設定（Shift+F5）
Public Class StaffSettingsTests

    ''' <summary>担当者検索で cd の担当者を選ぶ</summary>
    Private Shared Function Fnc担当者選択(ByVal lngCD As Long) As Action(Of Form)
        ' Selects the list item whose Tag equals lngCD and confirms it with Enter. Single throws
        ' if no item or more than one item matches.
        Return Sub(f)
                   Dim lvw = FncField(Of ListView)(f, "lvwMaster")
                   lvw.Items.Cast(Of ListViewItem)().Single(Function(i) CLng(i.Tag) = lngCD).Selected = True
                   subKey(f, Keys.Enter)
               End Sub
    End Function

    ''' <summary>パスワード入力に答える</summary>
    Private Shared Function Fncパスワード(ByVal strPassWord As String) As Action(Of Form)
        ' Fills the password box and confirms with F12.
        Return Sub(f)
                   FncField(Of TextBox)(f, "txtPassWord").Text = strPassWord
                   subKey(f, Keys.F12)
               End Sub
    End Function

    <Fact>
    Public Sub 担当者_パスワードが違えば断られ_正しければ担当者になり終了後も残る()
        subDB再読込()
        Dim frm = Fnc起動()
        ' The answers are used in order: pick staff 2, give a wrong password, press OK on the
        ' error message, pick staff 2 again, then give the correct password. Shift+F1 opens the
        ' staff search.
        Using dlg As New DialogAnswerer(Fnc担当者選択(2), Fncパスワード("1111"), DialogAnswerer.Answer(DialogResult.OK),
                                        Fnc担当者選択(2), Fncパスワード("1234"))
            subKey(frm, Keys.F1, True)
            Assert.Equal({"パスワードが違います。担当者入力できません"}, dlg.mlstMsg)
        End Using
        ' Header slot 8 holds the staff code padded to five digits, and slot 9 holds the name.
        Assert.Equal("00002", frm.CntHP.mcntHP_NAME(8))
        Assert.Equal("佐藤　花子", frm.CntHP.mcntHP_NAME(9))

        ' F1 without Shift ends the program, and the settings file is written with the chosen code
        ' and level.
        subKey(frm, Keys.F1)
        Dim strINI = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "初期設定.xml"))
        Assert.Contains("<Xml担当者>00002</Xml担当者>", strINI)
        Assert.Contains("<Xml担当Level>9</Xml担当Level>", strINI)
    End Sub

    <Fact>
    Public Sub 設定ファイルの担当者が未登録なら起動時に一覧が開く()
        subDB再読込()
        ' Starting once with the defaults restores the sample settings file, which is then edited
        ' to name the unregistered staff 00099. Fnc起動(False) keeps that edit.
        Fnc起動().Close()
        Dim strINI = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "初期設定.xml")
        File.WriteAllText(strINI, File.ReadAllText(strINI).Replace("<Xml担当者>00001<", "<Xml担当者>00099<"))

        Using dlg As New DialogAnswerer(Fnc担当者選択(3))
            Dim frm = Fnc起動(False)
            ' The staff list is the only dialog that opens during startup.
            Assert.Equal({"mfrmMASTER_GET"}, dlg.mlstForm)
            Assert.Equal("鈴木　一郎", frm.CntHP.mcntHP_NAME(9))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub 設定_読込フォルダを変えるとF11がそこで開き_終了後も残る()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim strDir = Path.Combine(Path.GetTempPath(), "mt0580-test", "設定読込")
        Dim strOpened As String = Nothing
        Using dlg As New DialogAnswerer(
                Sub(f)
                    FncField(Of TextBox)(f, "txtCSV_READ_PATH").Text = strDir
                    subKey(f, Keys.F12)
                End Sub,
                Sub(f)
                    ' The second answer handles the F11 file dialog: it records the folder the
                    ' dialog opened in and cancels.
                    strOpened = FncField(Of FileDialog)(f, "owner").InitialDirectory
                    f.DialogResult = DialogResult.Cancel
                End Sub)
            ' Shift+F5 opens the settings form, which the first answer fills in and confirms with
            ' F12.
            subKey(frm, Keys.F5, True)
            subKey(frm, Keys.F11)
        End Using
        Assert.Equal(strDir, strOpened)

        subKey(frm, Keys.F1)
        Assert.Contains("<XmlCSV_READ_PATH>" & strDir & "</XmlCSV_READ_PATH>",
                        File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "初期設定.xml")))
    End Sub

    <Fact>
    Public Sub 店舗がCSVの列でない定義では_各行を選んだ店舗ごとに取り込む()
        subDB再読込()
        Dim frm = Fnc起動()
        ' Item 2 is the store. Flag 0 takes the store from the screen, and after re-initialising,
        ' the store button appears.
        gudt項目Data(2).intFlag = 0
        frm.sub画面初期化()
        Assert.True(frm.btnTenpo.Visible)

        Using dlg As New DialogAnswerer(
                Sub(f)
                    Dim lst = FncField(Of CheckedListBox)(f, "lstTenpo")
                    ' Checking the first two stores gives their names joined with a trailing comma
                    ' each.
                    lst.SetItemChecked(0, True)
                    lst.SetItemChecked(1, True)
                    subKey(f, Keys.F12)
                End Sub)
            frm.btnTenpo.PerformClick()
            subDoEvents()
        End Using
        Assert.Equal("本店,駅前店,", frm.lblTenpoNM.Text)

        ImportTests.sub検索と読込(frm, FncCSV作成("店舗.csv", ImportTests.C_種別, ImportTests.C_ヘッド,
            "0,200,20261215,20261225,0900,2100,冬の特売,4901234567900,150,100,0,0,0"))
        ' One CSV row becomes two rows, one for each chosen store; the 0 in the CSV store column
        ' is not used.
        Assert.Equal("2", frm.lblOK_Co.Text)
        Assert.Equal({1, 2}, gudtTOKBI.Skip(1).Select(Function(u) u.mintTENPO).ToArray())

        ' F3 の中止で選択は消え、選び直すまで検索は止まる
        subKey(frm, Keys.F3)
        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F11)
            Assert.Equal({"対象店舗が設定されていません。"}, dlg.mlstMsg)
            Assert.DoesNotContain("DialogForm", dlg.mlstForm)
        End Using
        frm.Close()
    End Sub

End Class
