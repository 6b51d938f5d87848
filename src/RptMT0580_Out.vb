''' <summary>
''' Builds an ActiveReports error list from the global gudtTOKBI array, producing one fetched record
''' per array entry. DataInitialize registers the output fields, fills the header labels and the
''' title, program, sequence and print-time fields, and seeds the progress counters. FetchData then
''' walks the array through the shared cursor mintI and shows the detail band only for entries after
''' index 0 whose mintERR is nonzero. Detail_Format bookmarks each formatted row and alternates its
''' background. The cursor is never reset, so an instance renders the list once.
''' </summary>
Public Class RptMT0580_Out

    ''' <summary>
    ''' Index of the next gudtTOKBI entry to fetch; only FetchData advances it.
    ''' </summary>
    Private mintI As Integer = 0
    ''' <summary>
    ''' DataInitialize overwrites this start value with 0, so the first formatted detail row counts
    ''' as even.
    ''' </summary>
    Private mintDetailCnt As Integer = 1        'Detailカウンタ

    '********************************************************************************
    '   DrawLine用メンバ
    '********************************************************************************
    Dim mintGyo As Integer          '認識してるGyo    
    ''' <summary>
    ''' Read when the report object is constructed, so gudtTOKBI must already be filled by then;
    ''' rows added afterwards are not fetched.
    ''' </summary>
    Dim mintDataMax As Integer = gudtTOKBI.Length   'データ件数       
    Dim mintMaxPage As Integer      '最大ページ
    Dim mintPage As Integer
    Dim mbln1LinePrint As Boolean   '1行レイアウト(FALSE)、2行レイアウト(TRUE)標記
    Dim mintSeq As Integer

    Dim mintTenpo As Integer

    Dim mintInitFlag As Integer

    '********************************************************************************
    '   イベント作成
    '********************************************************************************
    Private Sub RptMT0580_Out_DataInitialize(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' With a single-page setting, the total-page box runs over the whole report, and the
        ' per-page number and its label are hidden.
        If gintIniTotalPage = 1 Then
            Label6.Left = 9.66
            txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False
        End If

        '出力フィールドをActiveReportの内部変数と関連付け。 
        Me.Fields.Add("PGMID")
        Me.Fields.Add("VER")
        Me.Fields.Add("SEQ")
        Me.Fields.Add("HDATE")
        Me.Fields.Add("TITLE")
        Me.Fields.Add("LINE")
        Me.Fields.Add("TENPO")
        Me.Fields.Add("CD")
        Me.Fields.Add("SDATE")
        Me.Fields.Add("EDATE")
        Me.Fields.Add("STIME")
        Me.Fields.Add("ETIME")
        Me.Fields.Add("NM")
        Me.Fields.Add("JAN")
        Me.Fields.Add("UKIN")
        Me.Fields.Add("DKIN")
        Me.Fields.Add("MIX")
        Me.Fields.Add("TAISYO")
        Me.Fields.Add("DELETE")
        Me.Fields.Add("ERR")

        mintDetailCnt = 0

        mintPage = 0                  'ページ初期化

        mintGyo = 0
        mbln1LinePrint = True
        '***** ヘッダー部の書き込み*****

        Call SubHead_set()

        ' マスタ情報
        Fields("TITLE").Value = gHeaderTitle & "エラーリスト"
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The pattern prints the sequence without separators or leading zeros, e.g. 42 becomes
        ' "42".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        Fields("HDATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        ' Element 0 holds the row total, and FetchData writes the running count to element 1.
        gcntFP.mcntFPintPbar(0) = mintDataMax

    End Sub


    Private Sub RptMT0580_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData

        ' With 5 entries, indexes 0 to 4 each yield a record and the sixth call ends the data.
        If mintI > mintDataMax - 1 Then
            eArgs.EOF = True
            Exit Sub
        End If

        'データ行数が1件以上で、空行でない場合
        If mintI = 0 Or gudtTOKBI(mintI).mintERR = 0 Then
            ' Index 0 is always hidden, as is any entry whose mintERR is 0; such entries still
            ' count as fetched records and advance the counters below.
            Me.Detail.Visible = False
        Else

            Me.Detail.Visible = True
            Me.Fields("LINE").Value = Format(gudtTOKBI(mintI).mintCSVLine, "#0")        '行数
            Me.Fields("TENPO").Value = Format(gudtTOKBI(mintI).mintTENPO, "#0")        '店舗
            Me.Fields("CD").Value = Format(gudtTOKBI(mintI).mintCD, "#0")
            Me.Fields("SDATE").Value = Format(gudtTOKBI(mintI).mintSDate, "0000/00/00")
            Me.Fields("EDATE").Value = Format(gudtTOKBI(mintI).mintEDate, "0000/00/00")
            ' The times are held as hhmmss; the seconds are dropped, for example 93000 becomes
            ' "09:30". The dates use the same idea with an eight-digit value.
            Me.Fields("STIME").Value = Format(gudtTOKBI(mintI).mintSTime \ 100, "00:00")
            Me.Fields("ETIME").Value = Format(gudtTOKBI(mintI).mintETime \ 100, "00:00")
            Me.Fields("JAN").Value = Format(gudtTOKBI(mintI).mlngJAN, "#0")
            Me.Fields("NM").Value = gudtTOKBI(mintI).mstrName
            ' Amounts get thousands separators, e.g. 1234567 becomes "1,234,567".
            Me.Fields("UKIN").Value = Format(gudtTOKBI(mintI).mdecUkin, "#,##0")
            Me.Fields("DKIN").Value = Format(gudtTOKBI(mintI).mdecDkin, "#,##0")
            Me.Fields("MIX").Value = Format(gudtTOKBI(mintI).mintMix, "#0")                        'MIX
            Me.Fields("TAISYO").Value = Format(gudtTOKBI(mintI).mintTAISYO, "#0")
            Me.Fields("DELETE").Value = Format(gudtTOKBI(mintI).mintDelete, "#0")
            Me.Fields("ERR").Value = gudtTOKBI(mintI).mstrErr

        End If

        ' Advancing on every call, hidden or not, keeps the cursor aligned with gudtTOKBI and lets
        ' the progress count reach mintDataMax.
        mintI = mintI + 1
        gcntFP.mcntFPintPbar(1) = mintI
        gcntFP.cntsubFP_Disp(6)

        eArgs.EOF = False

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' CInt and CLng throw if the line, store or JAN label text is not numeric.
        Me.Detail.AddBookmark("CSV_ROW : " + Format(CInt(lblLine.Text), "#0") + "\店舗 : " + Format(CInt(lblTenpo.Text), "#0") + "\商品 : " + Format(CLng(lblJAN.Text), "#0"))
        '**** "偶数・奇数行ごとの背景色の設定" ****

        If mintDetailCnt Mod 2 = 0 Then
            Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke
        Else
            Me.Detail.BackColor = System.Drawing.Color.White
        End If
        mintDetailCnt = mintDetailCnt + 1

    End Sub

    Private Sub SubHead_set()
        ' Only header entry 0 is used.
        Dim i As Integer

        i = 0

        '***** ヘッダー部の書き込み*****
        ' ヘッダー項目
        lblH01.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm1
        lblH02.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm2
        lblH03.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm3
        lblH04.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm4
        lblH05.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm5
        lblH06.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm6
        lblH07.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm7
        lblH08.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm8
        lblH09.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm10
        lblh11.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm11
        lblh12.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm12
        lblH13.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm13
        lblH14.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm14
        lblH15.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm15

    End Sub

End Class
