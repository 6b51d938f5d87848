' 読込（F10）でエラー行があるときの出力：画面表示（F5）、印字（F6）、ＰＤＦ（F7）、エラーＣＳＶ（F8）
Public Class OutputTests

    ''' <summary>見本の CSV を読み込んだ画面（エラー 9 行、CSV の 6～14 行目）。書出し先は空のフォルダ</summary>
    Private Shared Function Fnc読込済み(ByVal strDir As String) As mFrmMT0580
        ' Reads the sample file, which gives 3 valid and 9 error rows. The PDF and CSV output
        ' paths are then pointed at subfolders of strDir, so that files written by a test can be
        ' found and counted there.
        subDB再読込()
        Dim frm = Fnc起動()
        ImportTests.sub検索と読込(frm, ImportTests.FncCSV見本())
        gstrIniPDF_PATH = Path.Combine(strDir, "pdf")
        gstrIniCSV_WRITE_PATH = Path.Combine(strDir, "csv")
        Return frm
    End Function

    Private Shared ReadOnly mstrNG行 As String() = Enumerable.Range(6, 9).Select(Function(i) "CSV_ROW : " & i).ToArray()

    Private Shared Function FncNG行(ByVal doc As DataDynamics.ActiveReports.Document) As String()
        ' Takes the part of each bookmark key before the first backslash, so it can be compared
        ' with mstrNG行.
        Return doc.Bookmarks.Select(Function(b) b.Key.Split("\"c)(0)).ToArray()
    End Function

    ''' <summary>F5 の画面で keyPage を順に押し、開いた時と押すたびの頁表示を lstPage に集め、F1 で戻る。帳票を返す（F1 で戻らなければ Nothing）</summary>
    Private Shared Function FncF5(ByVal frm As mFrmMT0580, ByVal lstPage As List(Of String), ByVal ParamArray keyPage() As Keys) As DataDynamics.ActiveReports.Document
        ' Runs inside the print preview dialog and spins DoEvents until the viewer has a Document.
        ' Only then is the page label read, once before any key and once after each key in
        ' keyPage.
        Dim frmP As mFrmRptPrint = Nothing
        Dim blnF1 As Boolean
        Using dlg As New DialogAnswerer(Sub(f)
                                            frmP = CType(f, mFrmRptPrint)
                                            Do While frmP.ARViewer.Document Is Nothing
                                                Application.DoEvents()
                                            Loop
                                            ' On the print form, header slot 9 holds the page
                                            ' text, for example "頁 1 / 2".
                                            lstPage.Add(frmP.CntHP.mcntHP_NAME(9))
                                            For Each k In keyPage
                                                subKey(f, k)
                                                lstPage.Add(frmP.CntHP.mcntHP_NAME(9))
                                            Next
                                            subKey(f, Keys.F1)
                                            ' blnF1 records whether F1 itself hid the form, before
                                            ' Close is forced. Otherwise the function returns
                                            ' Nothing, so a later use of the document fails.
                                            blnF1 = Not f.Visible
                                            f.Close()
                                        End Sub)
            subKey(frm, Keys.F5)
            ' An empty message list means F5 showed no message box, only the preview form.
            Assert.Empty(dlg.mlstMsg)
        End Using
        Return If(blnF1, frmP.ARViewer.Document, Nothing)
    End Function

    <Fact>
    Public Sub F5でエラー行だけの頁が画面に出て_F1で戻る()
        Dim frm = Fnc読込済み(FncTempDir("f5"))
        Dim lstPage As New List(Of String)
        Dim doc = FncF5(frm, lstPage)
        ' gintPrintType is 1 after F5; the F6 and F7 tests below expect 2 and 3.
        Assert.Equal(1, gintPrintType)
        Assert.Equal({"頁 1 / 1"}, lstPage)
        Assert.Equal(mstrNG行, FncNG行(doc))
        Dim lstText = doc.Pages(0).Texts.Select(Function(s) s.Trim).ToList()
        Assert.Contains("特売ＣＳＶ取込  処理エラーリスト", lstText)
        For Each strErr In {",開始日(20261315)", ",店舗(9),商品(4901234567894)", ",差異開始時間(80000)"}
            Assert.Contains(strErr, lstText)
        Next
        ' Each error text starts with a comma, so exactly 9 such texts on the page means one per
        ' error row.
        Assert.Equal(9, lstText.Where(Function(s) s.StartsWith(",")).Count())
        frm.Close()
    End Sub

    <Fact>
    Public Sub F5の画面は1頁21行で_F8で次頁_F7で前頁へ送る()
        subDB再読込()
        Dim frm = Fnc起動()
        ' All 25 rows use the unknown store 9, so every row fails and the list has 25 error lines.
        ImportTests.sub検索と読込(frm, FncCSV作成("頁.csv", {ImportTests.C_種別, ImportTests.C_ヘッド}.Concat(
            Enumerable.Repeat("9,200,20261215,20261225,0900,2100,冬の特売,4901234567894,150,100,0,0,0", 25)).ToArray()))
        Dim lstPage As New List(Of String)
        ' At 21 lines a page, the first F8 moves to page 2, the second F8 stays on the last page,
        ' and F7 goes back to page 1.
        Dim doc = FncF5(frm, lstPage, Keys.F8, Keys.F8, Keys.F7)
        Assert.Equal({"頁 1 / 2", "頁 2 / 2", "頁 2 / 2", "頁 1 / 2"}, lstPage)
        ' The bookmark values are page numbers: 21 rows on page 1 and 4 on page 2.
        Assert.Equal(Enumerable.Repeat(1, 21).Concat(Enumerable.Repeat(2, 4)), doc.Bookmarks.Select(Function(b) b.Value))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F6でPDFフォルダの親のprint下_プリンター名のフォルダに頁の画像が出る()
        Dim strDir = FncTempDir("f6")
        Dim frm = Fnc読込済み(strDir)
        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F6)
            Assert.Empty(dlg.mlstMsg)
        End Using
        Assert.Equal("エラーリストの印字を終了しました。", frm.CntFP.mcntFPstrMsg)
        Assert.Equal(2, gintPrintType)

        ' エラー 9 行は 1 頁。定義にプリンター名が無いので設定（初期設定.xml）のプリンター
        Dim strPNG = Directory.GetFiles(Path.Combine(strDir, "print", "印刷見本"))
        Assert.Single(strPNG)
        ' One page produces one file, named with MT0580, 14 digits and page number p001.
        Assert.Matches("MT0580_\d{14}_p001\.png$", strPNG(0))
        ' The first four bytes are compared with a fixed signature, so an empty file or a file in
        ' another format fails.
        Assert.Equal({&H89, &H50, &H4E, &H47}, File.ReadAllBytes(strPNG(0)).Take(4).Select(Function(b) CInt(b)))

        ' 定義のプリンター名が優先
        gstrPrinterNm = "定義のプリンター"
        ' This time F6 runs without an answerer. The global printer name is used as the folder
        ' name, and it is cleared afterwards because it is shared state.
        subKey(frm, Keys.F6)
        Assert.Single(Directory.GetFiles(Path.Combine(strDir, "print", "定義のプリンター")))
        gstrPrinterNm = ""
        frm.Close()
    End Sub

    <Fact>
    Public Sub F7で選んだファイルにエラー行のPDFが書かれる()
        Dim strDir = FncTempDir("f7")
        Dim frm = Fnc読込済み(strDir)
        Dim strFile = Path.Combine(strDir, "エラー.pdf")
        Using dlg As New DialogAnswerer(DialogAnswerer.FileName(strFile))
            subKey(frm, Keys.F7)
            Assert.Empty(dlg.mlstMsg)
        End Using
        Assert.Equal("ＰＤＦを書出しています。", frm.CntFP.mcntFPstrMsg)
        Assert.Equal(3, gintPrintType)

        ' エラー 9 行の 1 頁
        Dim strPDF = System.Text.Encoding.GetEncoding("ISO-8859-1").GetString(File.ReadAllBytes(strFile))
        Assert.StartsWith("%PDF-", strPDF)
        ' The negative lookahead skips "/Type /Pages" (the page tree), so only single page objects
        ' are counted.
        Assert.Equal(1, System.Text.RegularExpressions.Regex.Matches(strPDF, "/Type\s*/Page(?!s)").Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub F8で選んだファイルにリスト名_列名_エラー行がShift_JISで書かれる()
        Dim strDir = FncTempDir("f8")
        Dim frm = Fnc読込済み(strDir)
        Dim strFile = Path.Combine(strDir, "エラー.csv")
        Using dlg As New DialogAnswerer(DialogAnswerer.FileName(strFile))
            subKey(frm, Keys.F8)
            Assert.Empty(dlg.mlstMsg)
        End Using
        Assert.Equal("エラーＣＳＶの書出しを終了しました。", frm.CntFP.mcntFPstrMsg)

        ' Blank lines are dropped, leaving 11 lines: the title, the column header and 9 error
        ' rows.
        Dim strLine = File.ReadAllLines(strFile, System.Text.Encoding.GetEncoding("Shift_JIS")).Where(Function(s) s <> "").ToArray()
        Assert.Equal(11, strLine.Length)
        Assert.Equal("特売ＣＳＶ取込処理エラーリスト(MT0580)", strLine(0))
        Assert.Equal("ライン,店舗,特売コード,特売名称,開始日,終了日,開始時間,終了時間,商品コード,特売売価,特売原価,ﾐｯｸｽﾏｯﾁ,対象外,削除," &
                     "エラー内容 (No)=NULL(N)=Numeric(Z)=Zero(B)=Byte(差異)=特売条件差異,", strLine(1))
        ' Each line is the CSV line number, the 13 values, a blank field and then the error text.
        ' Times are written as integers, so "0900" becomes 90000 and "2100" becomes 210000.
        Assert.Equal("6,1,201,冬の特売,20261315,20261225,90000,210000,4901234567894,150,100,0,0,0, ,開始日(20261315)", strLine(2))
        Assert.Equal("14,1,100,歳末大売出し,20261201,20261231,80000,210000,4901234567900,150,100,0,0,0, ,差異開始時間(80000)", strLine(10))
        Assert.Equal(Enumerable.Range(6, 9).Select(Function(i) CStr(i)), strLine.Skip(2).Select(Function(s) s.Split(","c)(0)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 保存ダイアログの取消はメッセージだけ_F8は取消_F7は指定誤りで帳票は出ない()
        Dim strDir = FncTempDir("cancel")
        Dim frm = Fnc読込済み(strDir)
        ' With no answers queued, both save dialogs are cancelled, because non-message-box dialogs
        ' are closed with Cancel.
        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F8)
            Assert.Equal("処理を取消しました。", frm.CntFP.mcntFPstrMsg)
            ' gcntFP is cleared before F7, so the final Assert.Null shows that F7 did not set it
            ' again when the file choice was cancelled.
            gcntFP = Nothing
            subKey(frm, Keys.F7)
            Assert.Equal("ファイルの指定に誤りがあります。", frm.CntFP.mcntFPstrMsg)
            Assert.Equal({"DialogForm", "DialogForm"}, dlg.mlstForm)
        End Using
        ' No file is written anywhere under the folder, neither PDF nor CSV.
        Assert.Empty(Directory.GetFiles(strDir, "*", SearchOption.AllDirectories))
        Assert.Null(gcntFP)
        frm.Close()
    End Sub

End Class
