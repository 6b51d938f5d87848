' 検索（F11）と読込（F10）：画面定義とマスタによる各行の確かめ
Public Class ImportTests

    ''' <summary>
    ''' The first CSV line must be this kind line, and the second is the header line.
    ''' </summary>
    Public Const C_種別 As String = "特売"
    ''' <summary>
    ''' There are 13 header columns, and every data row in these tests has 13 values in the same
    ''' order.
    ''' </summary>
    Public Const C_ヘッド As String = "店舗,特売コード,開始日,終了日,開始時間,終了時間,特売名称,商品,売価,原価,ミックス,対象外,削除"

    ''' <summary>既定の定義（種別の行とヘッドの行あり、店舗は 1 列目）の CSV：正しい 3 行と誤りの 9 行</summary>
    Public Shared Function FncCSV見本() As String
        ' Rows 1 to 3 are valid. Each of rows 4 to 12 breaks one rule: month 13, hour 25, store 9,
        ' an unknown item, mix-match 7, a five-digit code, end time 0000, price "abc", and a start
        ' time that differs from the existing code 100.
        Return FncCSV作成("見本.csv", C_種別, C_ヘッド,
            "1,200,20261215,20261225,0900,2100,冬の特売,4901234567894,150,100,0,0,0",
            "1,200,20261215,20261225,0900,2100,冬の特売,4901234567900,120,70,1,0,0",
            "2,200,20261215,20261225,0900,2100,冬の特売,4901234567894,150,100,1,1,0",
            "1,201,20261315,20261225,0900,2100,冬の特売,4901234567894,150,100,0,0,0",
            "1,202,20261215,20261225,2500,2100,冬の特売,4901234567894,150,100,0,0,0",
            "9,200,20261215,20261225,0900,2100,冬の特売,4901234567894,150,100,0,0,0",
            "1,200,20261215,20261225,0900,2100,冬の特売,4900000000001,150,100,0,0,0",
            "1,200,20261215,20261225,0900,2100,冬の特売,4901234567917,150,100,7,0,0",
            "1,1000,20261215,20261225,0900,2100,冬の特売,4901234567894,150,100,0,0,0",
            "1,203,20261215,20261225,0900,0000,冬の特売,4901234567894,150,100,0,0,0",
            "1,203,20261215,20261225,0900,2100,冬の特売,4901234567894,abc,100,0,0,0",
            "1,100,20261201,20261231,0800,2100,歳末大売出し,4901234567900,150,100,0,0,0")
    End Function

    ''' <summary>F11 でファイルを選び、F10 で読み込む</summary>
    Public Shared Sub sub検索と読込(ByVal frm As mFrmMT0580, ByVal strFile As String)
        ' The F11 file dialog is answered with strFile. F10 is pressed after the answerer is
        ' disposed, so nothing answers dialogs while the file is read.
        Using dlg As New DialogAnswerer(DialogAnswerer.FileName(strFile))
            subKey(frm, Keys.F11)
        End Using
        subKey(frm, Keys.F10)
    End Sub

    <Fact>
    Public Sub 検索で件数が出て_読込で正常とエラーの件数と理由が出る()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim strFile = FncCSV見本()

        Using dlg As New DialogAnswerer(DialogAnswerer.FileName(strFile))
            subKey(frm, Keys.F11)
        End Using
        Assert.Equal(strFile, frm.txtCSV_File.Text)
        ' 12 counts only the data rows; the kind line and the header line are not included.
        Assert.Equal("12", frm.lblRead_Co.Text)
        ' After a successful search, F10 becomes available and F11 is disabled.
        Assert.True(frm.CntFP.mcntFPintF_FUNC(10))
        Assert.False(frm.CntFP.mcntFPintF_FUNC(11))

        subKey(frm, Keys.F10)
        Assert.Equal("3", frm.lblOK_Co.Text)
        Assert.Equal("9", frm.lblNG_Co.Text)
        ' mcntFPintPbar(1) ends at 12, the number of rows read.
        Assert.Equal(12, frm.CntFP.mcntFPintPbar(1))
        ' Entry 0 of gudtTOKBI is skipped, because rows start at index 1 in CSV order. Trim
        ' removes padding around each error text.
        Dim strErr = gudtTOKBI.Skip(1).Select(Function(u) u.mstrErr.Trim).ToArray()
        ' The letter in brackets marks the kind of error. The time "2500" shows up as 250000
        ' because times are held as HHMMSS integers, and "0800" shows up as 80000 for the same
        ' reason.
        Assert.Equal({"", "", "", ",開始日(20261315)", ",開始時間(250000)", ",店舗(9),商品(4901234567894)", ",商品(4900000000001)",
                      ",ミックスマッチ(7)", ",特売コード(B)", ",終了時間(Z)", ",特売売価(N)", ",差異開始時間(80000)"}, strErr)
        ' With error rows present, the output keys F5 and F8 and the execute key F12 are all
        ' enabled.
        Assert.True(frm.CntFP.mcntFPintF_FUNC(5) And frm.CntFP.mcntFPintF_FUNC(8) And frm.CntFP.mcntFPintF_FUNC(12))
        frm.Close()
    End Sub

    <Fact>
    Public Sub 画面から入れる定義の項目は画面の値が各行に入る()
        subDB再読込()
        Dim frm = Fnc起動()
        ' Indexes 3 to 8 are the definition items from 特売コード to 特売名称, in header order. Flag 0
        ' makes each item take its value from the screen, and sub画面初期化 is needed to apply the
        ' change.
        For Each i In {3, 4, 5, 6, 7, 8}
            gudt項目Data(i).intFlag = 0
        Next
        frm.sub画面初期化()
        frm.txt特売.Text = "200"
        frm.txt特売名.Text = "1212"
        ' 特売名称は文字の欄：離れても数値の編集（カンマ）はされない
        ControlTests.subInvoke(frm.txt特売名, "OnLeave", EventArgs.Empty)
        ' The start date uses slashes and the end date does not; both give plain eight-digit
        ' integers. "0930" becomes 93000.
        frm.Txt開始日付.Text = "2026/12/01"
        frm.Txt終了日付.Text = "20261224"
        frm.txt開始時間.Text = "0930"
        frm.txt終了時間.Text = "2000"

        ' The columns supplied from the screen hold 0 or are empty in this CSV row, so the
        ' asserted values can only come from the screen.
        sub検索と読込(frm, FncCSV作成("画面.csv", C_種別, C_ヘッド, "1,0,0,0,0,0,,4901234567894,150,100,0,0,0"))
        Assert.Equal("1", frm.lblOK_Co.Text)
        With gudtTOKBI(1)
            Assert.Equal({200, 20261201, 20261224, 93000, 200000}, {.mintCD, .mintSDate, .mintEDate, .mintSTime, .mintETime})
            Assert.Equal("1212", .mstrName)
        End With
        frm.Close()
    End Sub

    <Fact>
    Public Sub 検索は画面の必須項目_種別の違い_列の不足で止まる()
        subDB再読込()
        Dim frm = Fnc起動()

        ' 特売コードを画面から入れる定義で、空のまま
        gudt項目Data(3).intFlag = 0
        Using dlg As New DialogAnswerer()
            subKey(frm, Keys.F11)
            Assert.Equal({"特売コードが設定されていません。"}, dlg.mlstMsg)
            Assert.DoesNotContain("DialogForm", dlg.mlstForm)
        End Using
        gudt項目Data(3).intFlag = 1

        ' gstr種別 makes the search compare it with the file's first line, which is "OTHER" here. It
        ' is cleared again afterwards because it is global state.
        gstr種別 = "TOKUBAI"
        Using dlg As New DialogAnswerer(DialogAnswerer.FileName(FncCSV作成("種別.csv", "OTHER", C_ヘッド)))
            subKey(frm, Keys.F11)
            Assert.Equal({"ファイルの種別が違います。"}, dlg.mlstMsg)
        End Using
        gstr種別 = ""
        frm.sub画面初期化()

        ' A row with only 3 of the 13 columns causes the format error, and the file name box is
        ' left empty.
        Using dlg As New DialogAnswerer(DialogAnswerer.FileName(FncCSV作成("列.csv", C_種別, C_ヘッド, "1,200,20261215")))
            subKey(frm, Keys.F11)
            Assert.StartsWith("ファイルフォーマットエラーがありました", dlg.mlstMsg.Single())
        End Using
        Assert.Equal("", frm.txtCSV_File.Text)
        frm.Close()
    End Sub

End Class
