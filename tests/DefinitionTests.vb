' 画面定義（FrmMT0580_変更）：F9 の定義確認、Shift+F9 の定義変更（書出・読込・確定・確かめ・上下キー）
Public Class DefinitionTests

    ''' <summary>
    ''' メイン画面の F9（blnShift で Shift+F9）で定義画面を開き、act を行って（開いたままなら）閉じる。
    ''' act の中のキーから出るダイアログには answers で順に答える。act の中の Assert の失敗はここで投げ直す。
    ''' </summary>
    Private Shared Function Fnc定義画面(ByVal frm As mFrmMT0580, ByVal blnShift As Boolean, ByVal act As Action(Of FrmMT0580_変更),
                                        ByVal ParamArray answers() As Action(Of Form)) As DialogAnswerer
        ' exAct carries any failure out of act, which runs inside the dialog handler and not on
        ' the test's own call path. It is rethrown at the end with its original stack.
        Dim exAct As Exception = Nothing
        Dim frmD As FrmMT0580_変更 = Nothing
        Dim dlg As New DialogAnswerer(Sub(f)
                                          frmD = CType(f, FrmMT0580_変更)
                                          ' Pumps messages until the F1 slot is enabled, which is
                                          ' taken here as the sign that the screen has finished
                                          ' setting up its keys. If F1 never becomes enabled, this
                                          ' loop never ends.
                                          Do Until frmD.CntFP.mcntFPintF_FUNC(1)
                                              Application.DoEvents()
                                          Loop
                                          Try
                                              act(frmD)
                                          Catch ex As Exception
                                              exAct = ex
                                          End Try
                                          ' act may already have closed the screen with F1 or F12,
                                          ' so the screen is closed here only if it is still
                                          ' shown.
                                          If frmD.Visible Then frmD.Close()
                                      End Sub)
        For Each a In answers
            dlg.Add(a)
        Next
        subKey(frm, Keys.F9, blnShift)
        dlg.Dispose()
        Assert.NotNull(frmD)
        frmD.Dispose()
        ' The exception is rethrown only after frmD is disposed, so the screen is released even
        ' when act failed.
        If exAct IsNot Nothing Then System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exAct).Throw()
        Return dlg
    End Function

    Private Shared Function Fnc列() As Integer()
        ' The first two entries are skipped so that element k of the result pairs with gtxtC(k +
        ' 2). For example, confirming gtxtC(2) = "2" and gtxtC(3) = "1" with F12 gives {2, 1,
        ' ...}.
        Return gudt項目Data.Skip(2).Select(Function(u) u.intColam).ToArray()
    End Function

    <Fact>
    Public Sub F9の定義確認は見るだけで_F1だけが効き_どの項目も変えられない()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim intCol = Fnc列()
        Fnc定義画面(frm, False,
            Sub(d)
                ' Of slots 1 to 24, only slot 1 may be enabled, so F1 alone works on the view-only
                ' screen.
                Assert.Equal({1}, Enumerable.Range(1, 24).Where(Function(i) d.CntFP.mcntFPintF_FUNC(i)))
                Assert.Equal("1", gtxtC(2).Text)
                Dim ctls As Control() = {d.txtName, d.ChkSyobetu, d.txtSyubetu_Nm, d.ChkHeder}
                Assert.All(ctls.Concat(gtxtC.Skip(2)).Concat(gChkT.Skip(2)).Concat(gchkM.Skip(2)), Sub(c) Assert.False(c.Enabled, c.Name))
                ' Setting Text from code works even on a disabled box. F12 must then leave the
                ' screen open, and the main screen's columns must stay as they were read before.
                gtxtC(2).Text = "5"
                subKey(d, Keys.F12)
                Assert.True(d.Visible)
                subKey(d, Keys.F1)
                Assert.False(d.Visible)
            End Sub)
        Assert.Equal(intCol, Fnc列())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Shift_F9で列を変えて書出し_F3で戻して_読込むと書き出した列が出て_F5で初期化()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim strFile = Path.Combine(FncTempDir("def"), "MT0580_x.xml")
        ' Answers are used in the order the dialogs appear. The first and last answers name the
        ' same file, so the file that F9 saves is the one that F8 reads back.
        Dim dlg = Fnc定義画面(frm, True,
            Sub(d)
                Assert.True(d.CntFP.mcntFPintF_FUNC(9) And d.CntFP.mcntFPintF_FUNC(8) And gtxtC(3).Enabled)
                gtxtC(3).Text = "9"
                gtxtC(4).Text = ""
                subKey(d, Keys.F9)
                Assert.True(File.Exists(strFile))
                ' F3 returns 特売コード to the value in the definition now in force, 2. F8 below reads
                ' the file written by F9 and brings back 9.
                subKey(d, Keys.F3)
                Assert.Equal("2", gtxtC(3).Text)
                subKey(d, Keys.F8)
                Assert.Equal("9", gtxtC(3).Text)
                ' F5（初期化）は全行を外して列 0 に、F3 で定義の値に戻る
                subKey(d, Keys.F5)
                Assert.All(gtxtC.Skip(2), Sub(c) Assert.Equal("0", c.Text))
                Assert.All(gChkT.Skip(2), Sub(c) Assert.False(c.Checked))
                subKey(d, Keys.F3)
                ' After F8, the definition in force holds column 9, so F3 now restores 9 and its
                ' check instead of the 2 seen earlier.
                Assert.Equal("9", gtxtC(3).Text)
                Assert.True(gChkT(3).Checked)
            End Sub,
            DialogAnswerer.FileName(strFile), DialogAnswerer.FirstButton, DialogAnswerer.FirstButton, DialogAnswerer.FileName(strFile))
        Assert.Contains("を登録しました。", dlg.mlstMsg.Last())
        ' Spaces are removed before matching, so padded fields compare as bare text. 特売コード is
        ' stored with column 009, and 開始日, left blank, is stored with column 000.
        Dim strXml = File.ReadAllText(strFile, System.Text.Encoding.GetEncoding("Shift_JIS")).Replace(" ", "")
        Assert.Contains(",特売コード,0001,009,0001,", strXml)
        Assert.Contains(",開始日,0001,000,", strXml)
        frm.Close()
    End Sub

    <Fact>
    Public Sub F12の確定でメイン画面の定義が替わり新しい列で読む_F1で閉じると替わらない()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim intCol = Fnc列()
        Fnc定義画面(frm, True, Sub(d)
                                  gtxtC(2).Text = "2"
                                  gtxtC(3).Text = "1"
                              End Sub)
        ' This screen was closed without F12, so the columns stay as before.
        Assert.Equal(intCol, Fnc列())

        Fnc定義画面(frm, True, Sub(d)
                                  gtxtC(2).Text = "2"
                                  gtxtC(3).Text = "1"
                                  subKey(d, Keys.F12)
                                  Assert.False(d.Visible)
                              End Sub)
        Assert.Equal({2, 1}, Fnc列().Take(2))
        ImportTests.sub検索と読込(frm, FncCSV作成("入替.csv", ImportTests.C_種別, ImportTests.C_ヘッド,
                                                 "200,1,20261215,20261225,0900,2100,冬の特売,4901234567894,150,100,0,0,0"))
        Assert.Equal("1", frm.lblOK_Co.Text)
        ' With 店舗 on column 2 and 特売コード on column 1, the CSV row's first field, 200, becomes the
        ' code and its second field, 1, becomes the store.
        Assert.Equal({1, 200}, {gudtTOKBI(1).mintTENPO, gudtTOKBI(1).mintCD})
        frm.Close()
    End Sub

    <Fact>
    Public Sub 確定の確かめ_同じ列の2行は取消で確定できず_OKなら列0の警告の後に確定する()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim blnOpen As Boolean
        ' Cancel on the first duplicate prompt blocks confirmation and keeps the screen open. On
        ' the second F12, OK lets confirmation go on to the column-0 warning and then close the
        ' screen.
        Dim dlg = Fnc定義画面(frm, True,
            Sub(d)
                gtxtC(3).Text = "1"
                gtxtC(4).Text = ""
                subKey(d, Keys.F12)
                blnOpen = d.Visible
                subKey(d, Keys.F12)
                Assert.False(d.Visible)
            End Sub,
            DialogAnswerer.Answer(DialogResult.Cancel), DialogAnswerer.FirstButton, DialogAnswerer.Answer(DialogResult.OK))
        Dim strDup = "店舗 : と 特売コード :が、同一列を参照しています。"
        Assert.Equal({strDup, "定義エラーの為、確定できません。", strDup, "開始日 : 列 ０ は、無視されます。"}, dlg.mlstMsg)
        Assert.True(blnOpen)
        Assert.Equal({1, 1, 0}, Fnc列().Take(3))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 名前がMT0580_でないファイルは読まず_書出しは頭にMT0580_を付けた名前になる()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim strDir = FncTempDir("name")
        Dim strOther = Path.Combine(strDir, "other.xml")
        ' other.xml holds the content of the shipped definition under a name without the MT0580_
        ' prefix, so only its name can cause the rejection.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "MT0580_特売CSV取込.xml"), strOther)
        Dim strMsg As String = ""
        Dim dlg = Fnc定義画面(frm, True,
            Sub(d)
                gtxtC(3).Text = "9"
                subKey(d, Keys.F8)
                strMsg = d.CntFP.mcntFPstrMsg
                Assert.Equal("9", gtxtC(3).Text)
                subKey(d, Keys.F9)
            End Sub,
            DialogAnswerer.FileName(strOther), DialogAnswerer.FirstButton, DialogAnswerer.FileName(Path.Combine(strDir, "MT0580abc.xml")))
        Assert.Equal("商品ＣＳＶ取込定義ファイル以外 : other.xml が選択されました。", dlg.mlstMsg(0))
        Assert.Equal("商品ＣＳＶ取込定義ファイル以外が、選択されました。", strMsg)
        ' The save typed as MT0580abc.xml lands as MT0580_MT0580abc.xml, so starting with MT0580
        ' without the underscore is not enough to skip the prefix.
        Assert.Equal({"MT0580_MT0580abc.xml", "other.xml"}, Directory.GetFiles(strDir).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 列の上下キーは先頭の上で最後へ_最後の下で先頭へ回る()
        subDB再読込()
        Dim frm = Fnc起動()
        Fnc定義画面(frm, True, Sub(d)
                                  gtxtC(2).Focus()
                                  subKey(d, Keys.Up)
                                  ' gtxtC(2) is the first item and gtxtC(14) the last, so Up from
                                  ' the first item wraps to the last.
                                  Assert.Same(gtxtC(14), d.ActiveControl)
                                  subKey(d, Keys.Down)
                                  Assert.Same(gtxtC(2), d.ActiveControl)
                                  subKey(d, Keys.Down)
                                  Assert.Same(gtxtC(3), d.ActiveControl)
                              End Sub)
        frm.Close()
    End Sub

    <Fact>
    Public Sub INIの定義ファイルに書き出した定義を次の起動で読む()
        subDB再読込()
        Dim frm = Fnc起動()
        Fnc定義画面(frm, True, Sub(d)
                                  gtxtC(2).Text = "2"
                                  gtxtC(3).Text = "1"
                                  subKey(d, Keys.F9)
                              End Sub,
                    DialogAnswerer.FileName(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "MT0580_特売CSV取込.xml")))
        ' Saving to the INI definition file without F12 leaves this run's columns unchanged. The
        ' new order {2, 1} appears only once a fresh start reads that file.
        Assert.Equal({1, 2}, Fnc列().Take(2))
        frm.Close()

        frm = Fnc起動(False)
        Assert.Equal({2, 1}, Fnc列().Take(2))
        frm.Close()
    End Sub

End Class
