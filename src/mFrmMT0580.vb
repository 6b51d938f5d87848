' Imports sale (特売) item lines from a CSV file whose layout is set by an XML field definition,
' checks each line, and writes the accepted rows to the database in one Oracle transaction. Load
' shares one connection and the ini settings with the global helper objects. Shown reads or
' creates the definition and requires an operator. F11 checks the screen inputs and the file, F10
' parses lines into gudtTOKBI while checking them against the gdtbTOKNM header table, and F12
' inserts new headers and then the detail rows. The Fkey flags enforce that order (F11, then F10,
' then F12), and F5–F8 output the rejected rows. The module globals gudt項目Data, gudtTOKBI and
' gdtbTOKNM carry the state between these steps.
Option Strict Off
Option Explicit On

Imports ModMT0580_Main

Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports System.Data.OracleClient
Imports System.Drawing.Color

''' <summary>
''' Main import form. The code below drives everything through function-key events rather than
''' buttons, apart from the store picker.
''' </summary>
Public Class mFrmMT0580

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each member holds one comma-separated definition line, and XmlSerializer writes each one as
    ''' an element of the ini XML. Item lines use the layout shown in Xml名称: a placeholder field,
    ''' then name, Flag, col, Check, Num, Zero and Byte. sub各項目定義変換処理 reads fields 1–7 into
    ''' gudt項目Data.
    ''' </summary>
    Public Structure XmlData
        Dim Xml名称 As String
        Dim Xmlタイトル As String

        Dim Xml種別 As String
        Dim Xmlヘダー As String
        Dim Xml店舗 As String

        Dim Xml特売 As String
        Dim Xml開始日 As String
        Dim Xml終了日 As String
        Dim Xml開始時間 As String
        Dim Xml終了時間 As String
        Dim Xml特売名 As String
        Dim Xml商品 As String
        Dim Xml特売売価 As String
        Dim Xml特売原価 As String
        Dim Xmlミックス As String
        Dim Xml対象外 As String
        Dim Xml削除 As String

        Dim Xml帳票ヘッダーA As String

        Dim Xmlプリンター As String
    End Structure

    ''' <summary>
    ''' True only when this form opened the shared connection itself, so that FormClosed closes only
    ''' a connection it owns.
    ''' </summary>
    Dim mblnDBOpen As Boolean
    ''' <summary>
    ''' One transaction covers both the header inserts and the detail writes in sub実行処理, so a
    ''' failure in either rolls back both.
    ''' </summary>
    Dim mtrnOracle As OracleTransaction

    ''' <summary>
    ''' Local copy of the 24 function-key enable flags, with index 0 unused. State changes edit
    ''' these flags, and subFkey_Function then pushes them to CntFP.
    ''' </summary>
    Dim Fkey(24) As Boolean

    ''' <summary>
    ''' Set while the operator lookup dialog is open, or when entered from the operator key, so that
    ''' subTANTO_Get skips validation. subTANTO_Get always clears it on exit.
    ''' </summary>
    Dim mblnChk_Cancel As Boolean
    ''' <summary>
    ''' Set True at the start of every operator check and cleared only by subTANTO_OK.
    ''' </summary>
    Dim mblnERR_On As Boolean

    Dim mblnFButton_On As Boolean

    Dim mconCONTROL As New Control
    Dim mlbl処理区分 As New Label
    Dim mintBumon As Integer

    ''' <summary>
    ''' Definition loaded from or written to the XML file. subXml_to_項目Data turns it into gudt項目Data
    ''' and the other globals.
    ''' </summary>
    Public mXml画面定義 As New XmlData 'XML定義
    ''' <summary>
    ''' Relative to the startup folder and must begin with a backslash, because subXml_画面定義_Read
    ''' concatenates it directly onto gstrAPL_PATH.
    ''' </summary>
    Public mstr画面定義_File As String = "\INI\MT0580_特売CSV取込.xml"
    Public mstrXml画面定義_File As String     'XMLファイル名

    ''' <summary>
    ''' Both reading and writing of the definition XML use this encoding, so full-width names in the
    ''' file round-trip unchanged.
    ''' </summary>
    Public Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' VB type names are case-insensitive, so XMLData resolves to the XmlData structure above.
    ''' </summary>
    Public serializer As New XmlSerializer(GetType(XMLData))


    ''' <summary>
    ''' Runs before Shown. It starts the common layer, attaches every global helper to a single
    ''' connection, and copies the ini settings into globals that the rest of the form reads.
    ''' </summary>
    Private Sub mFrmMT0580_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gstrVER = "Ver " & Me.ProductVersion
        gstrAPL_PATH = Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH

        ' `End` stops the whole process at once, so no later code in this form runs when common
        ' start-up fails.
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
            Exit Sub
        End If

        ' If another caller already opened mcnnMate, it is reused and mblnDBOpen stays False. This
        ' keeps FormClosed from closing a connection it did not open.
        If mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
                Exit Sub
            End If
            mcnnMate = gobjCommDB.mcnnMate()
            mblnDBOpen = True
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If
        ' Every helper must share this connection, because sub実行処理 starts the transaction on
        ' mcnnMate and hands it only to gobjToknm and gobjTokbi.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjToknm.mcnnMate = gobjCommDB.mcnnMate
        gobjTokbi.mcnnMate = gobjCommDB.mcnnMate
        gobjMixmt.mcnnMate = gobjCommDB.mcnnMate
        gFrm店舗選択.mcnnMate = gobjCommDB.mcnnMate

        gobjTenpo.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjToknm.mobjcommDB = gobjCommDB
        gobjTokbi.mobjcommDB = gobjCommDB
        gobjMixmt.mobjcommDB = gobjCommDB

        gFrm店舗選択.gobjcommDB = gobjCommDB

        ' Start date and time come from the database clock through pfcGetSysdate, not from the
        ' local machine.
        gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        ' Snapshot of the ini values. FormClosed writes back only the operator, the operator level
        ' and the two last-used CSV paths.
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG

        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック

        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示

        gintIniTotalPage = gobjCommDB.Xml初期設定.XmlTotalPage


    End Sub

    ''' <summary>
    ''' Screen setup runs here rather than in Load, so that message boxes and dialogs (the
    ''' definition error and the operator lookup) appear over a visible form.
    ''' </summary>
    Private Sub FrmMT0580_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Dim i As Integer
        ' Clears indices 0 through 80, that is 81 entries of the product helper's flag array.
        For i = 0 To 80
            gobjSyohn.mbln有効(i) = False
        Next


        ' A definition that cannot be deserialized makes subXml_画面定義_Read close the form. The
        ' IsDisposed test stops setup on a disposed form.
        subXml_画面定義_Read()
        If Me.IsDisposed Then Exit Sub

        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()

        ' Header slots 0–8 hold the title, name, version and the store/terminal/operator
        ' label-value pairs. Slot 9 later receives the operator name.
        CntHP.mcntHP_NAME(0) = gHeaderTitle
        CntHP.mcntHP_NAME(1) = gstrName
        CntHP.mcntHP_NAME(2) = gstrVER


        CntHP.mcntHP_NAME(3) = "店舗番号:"
        CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")

        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")

        CntHP.mcntHP_NAME(7) = "担当者:"
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")

        CntHP.mcntHP_Disp()

        ' Each key entry sets an enable flag, a key label, a caption and two colours. These
        ' initial flags are later overwritten by sub画面初期化 through Fkey.
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(1) = True

        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "終了"
        CntFP.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
        CntFP.mcntFPcolFColor(1) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(3) = True
        CntFP.mcntFPstrL_NAME(3) = "F3"
        CntFP.mcntFPstrB_NAME(3) = "中止"
        CntFP.mcntFPcolBColor(3) = System.Drawing.Color.LightPink
        CntFP.mcntFPcolFColor(3) = System.Drawing.Color.Red


        CntFP.mcntFPintF_FUNC(5) = True
        CntFP.mcntFPstrL_NAME(5) = "F5"
        CntFP.mcntFPstrB_NAME(5) = "ｴﾗｰ表示"
        CntFP.mcntFPcolBColor(5) = gcolBフリー
        CntFP.mcntFPcolFColor(5) = gcolFフリー

        CntFP.mcntFPintF_FUNC(6) = True
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "ｴﾗｰ印字"
        CntFP.mcntFPcolBColor(6) = gcolB新規
        CntFP.mcntFPcolFColor(6) = gcolF新規

        CntFP.mcntFPintF_FUNC(7) = True
        CntFP.mcntFPstrL_NAME(7) = "F7"
        CntFP.mcntFPstrB_NAME(7) = "ｴﾗｰＰＤＦ"
        CntFP.mcntFPcolBColor(7) = gcolB変更
        CntFP.mcntFPcolFColor(7) = gcolF変更

        CntFP.mcntFPintF_FUNC(8) = True
        CntFP.mcntFPstrL_NAME(8) = "F8"
        CntFP.mcntFPstrB_NAME(8) = "ｴﾗｰＣＳＶ"
        CntFP.mcntFPcolBColor(8) = gcolB削除
        CntFP.mcntFPcolFColor(8) = gcolF削除

        CntFP.mcntFPintF_FUNC(9) = True
        CntFP.mcntFPstrL_NAME(9) = "F9"
        CntFP.mcntFPstrB_NAME(9) = "定義確認"
        CntFP.mcntFPcolBColor(9) = gcolB印字
        CntFP.mcntFPcolFColor(9) = gcolF印字

        CntFP.mcntFPintF_FUNC(10) = True
        CntFP.mcntFPstrL_NAME(10) = "F10"
        CntFP.mcntFPstrB_NAME(10) = "読込"
        CntFP.mcntFPcolBColor(10) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(10) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(11) = True
        CntFP.mcntFPstrL_NAME(11) = "F11"
        CntFP.mcntFPstrB_NAME(11) = "検索"
        CntFP.mcntFPcolBColor(11) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(11) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(12) = True
        CntFP.mcntFPstrL_NAME(12) = "F12"
        CntFP.mcntFPstrB_NAME(12) = "実行"
        CntFP.mcntFPcolBColor(12) = System.Drawing.Color.WhiteSmoke
        CntFP.mcntFPcolFColor(12) = System.Drawing.Color.DarkGreen

        ' Entries 13, 17 and 21 carry the labels "F1 ", "F5 " and "F9 ", twelve places above F1,
        ' F5 and F9. The dispatcher handles them as cases 13, 17 and 21.
        CntFP.mcntFPintF_FUNC(13) = True
        CntFP.mcntFPstrL_NAME(13) = "F1 "
        CntFP.mcntFPstrB_NAME(13) = "担当者"
        CntFP.mcntFPcolBColor(13) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(13) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(21) = True
        CntFP.mcntFPstrL_NAME(21) = "F9 "
        CntFP.mcntFPstrB_NAME(21) = "定義変更"
        CntFP.mcntFPcolBColor(21) = System.Drawing.Color.LightPink
        CntFP.mcntFPcolFColor(21) = System.Drawing.Color.Red

        CntFP.mcntFPintF_FUNC(17) = True
        CntFP.mcntFPstrL_NAME(17) = "F5 "
        CntFP.mcntFPstrB_NAME(17) = "設定"
        CntFP.mcntFPcolBColor(17) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(17) = System.Drawing.Color.Black


        ' Copies the layout's flags into Fkey, so that later state changes can start from the
        ' configured set.
        For i = 1 To 24
            Fkey(i) = CntFP.mcntFPintF_FUNC(i)
        Next
        CntFP.cntsubFP_Disp(1)

        sub画面初期化()

        mblnChk_Cancel = False

        ' With mblnChk_Cancel False, this validates the ini operator without a password. An
        ' unknown code opens the lookup dialog.
        subTANTO_Get(False)

        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")

        ' Repeats until glngIni担当者 is a positive number. An ini operator of 0 therefore keeps
        ' prompting until an operator is chosen through the lookup.
        Do Until CLng(CntHP.mcntHP_NAME(8)) > 0
            subTANTO_Get(False)
            CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
        Loop


        CntHP.mcntHP_Disp()

        ' Both new and update rows are written by default. sub実行処理 reads these boxes into
        ' gblnInsert and gblnUpdate.
        chkNEW.Checked = True
        chkUPDATE.Checked = True

        ' Adds the columns and primary keys to the shared tables, so it must run only once: adding
        ' an existing column name to a DataTable throws.
        SubDataTable_set()

    End Sub

    ''' <summary>
    ''' The only path from Fkey to the key panel. Any change to Fkey has no visible effect until
    ''' this runs.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim i As Integer
        For i = 1 To 24
            CntFP.mcntFPintF_FUNC(i) = Fkey(i)
        Next
        CntFP.cntsubFP_Disp(1)
    End Sub

    Private Sub subTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        mconCONTROL = Me.ActiveControl
    End Sub

    ''' <summary>
    ''' The form must have KeyPreview enabled for these to fire while a child control has focus.
    ''' </summary>
    Private Sub FrmMT0580_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = System.Windows.Forms.Keys.ShiftKey Then
            CntFP.cntsubFP_Disp(2)
        ElseIf e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            ' Subtracting one less than F1 turns F1…F24 into 1…24; for example, F5 gives 5.
            CntFP.cntFkey_Down_Chk(e.KeyCode - (System.Windows.Forms.Keys.F1 - 1))

        ElseIf e.KeyCode = System.Windows.Forms.Keys.Home Then

        End If


    End Sub

    Private Sub subForcus実行(ByVal intTabIndex As Integer)

    End Sub

    ''' <summary>
    ''' Releasing Shift returns the panel to display mode 1, undoing the mode 2 set in KeyDown.
    ''' </summary>
    Private Sub FrmMT0580_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.ShiftKey Then
            CntFP.cntsubFP_Disp(1)
        End If
        e.Handled = True
    End Sub

    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse

    End Sub

    ''' <summary>
    ''' Central dispatcher for key-panel presses, using the same 1-based indexes as Fkey and the
    ''' CntFP arrays.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Dim FrmPrint As mFrmRptPrint


        Select Case e
            Case 1 'F1 終了

                Me.Close()

            Case 3 'F3 中止

                sub画面初期化()

            ' gintPrintType tells mFrmRptPrint which mode to run; here it is 1 for the on-screen
            ' error check.
            Case 5 ' F5 ｴﾗｰ確認表示

                FrmPrint = New mFrmRptPrint
                gintPrintType = 1   'エラー確認  

                FrmPrint.ShowDialog()
                FrmPrint.Dispose()
                FrmPrint = Nothing

            ' Status messages are shown before and after the modal print dialog. The CntFP.Refresh
            ' makes the first message paint before ShowDialog blocks.
            Case 6 'F6 プレビュー

                FrmPrint = New mFrmRptPrint
                gintPrintType = 2   'エラー印字  

                ' メッセージ表示；
                With gobjCommDB
                    If .FncGET_MSG(24, 24) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()


                FrmPrint.ShowDialog()
                FrmPrint.Dispose()
                FrmPrint = Nothing

                ' メッセージ表示；
                With gobjCommDB
                    If .FncGET_MSG(25, 25) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)

            ' The print dialog opens in PDF mode only when the file dialog returned status 0.
            ' Otherwise the form is disposed without being shown.
            Case 7 'F7 PDFファイル書込み

                '帳票に出力する
                FrmPrint = New mFrmRptPrint

                ' メッセージ表示；
                With gobjCommDB
                    If .FncGET_MSG(28, 28) = True Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)

                Dim i As Integer
                i = subPDFFile_Out()

                If i = 0 Then
                    gintPrintType = 3

                    FrmPrint.ShowDialog()

                End If
                FrmPrint.Dispose()
                FrmPrint = Nothing


            ' Writes only rows that carry an error flag, through fncCSV_Write_Item.
            Case 8 ' F8 CSVファイル書込み
                subＣＳＶ書出処理()

            ' The same editor form as the definition-change key, opened read-only, so the
            ' definition cannot change here.
            Case 9 'F9 定義確認

                Dim Frm As New FrmMT0580_変更
                Frm.gblnRead_only = True
                Frm.ShowDialog()
                Frm.Dispose()
                Frm = Nothing
                CntFP.cntsubFP_Disp(1)

            ' On success the file name and data-line count from FncCSV_File_Cheak are shown. Only
            ' end, cancel and read stay enabled, so F10 must come next.
            Case 11 'F11 ＣＳＶファイル検索

                If FncCSV検索処理() = True Then

                    txtCSV_File.Text = gstrCSV_File_Name
                    lblRead_Co.Text = Format(gintCSV_File_Co, "#,##0")

                    Fkey(1) = True
                    Fkey(3) = True
                    Fkey(5) = False
                    Fkey(6) = False
                    Fkey(7) = False
                    Fkey(8) = False
                    Fkey(9) = False
                    Fkey(10) = True
                    Fkey(11) = False
                    Fkey(12) = False
                    Fkey(13) = False
                    Fkey(21) = False
                    Fkey(17) = False


                    subFkey_Function()

                    CntFP.cntsubFP_Focus(10)

                End If

            ' FncCSV読込処理 reads gstrCSV_File_Name, set by the F11 file check. A read failure resets
            ' the whole screen through sub画面初期化.
            Case 10 'F10 CSV読込処理

                If FncCSV読込処理(gstrCSV_File_Name) = False Then
                    sub画面初期化()
                    Exit Select

                End If


                lblOK_Co.Text = Format(gintOK_Co, "#0")
                lblNG_Co.Text = Format(gintNG_Co, "#0")


                ' The error outputs (F5–F8) are enabled only when there are rejected rows. Read
                ' and search are disabled, so the same file cannot be read twice without F3.
                Fkey(1) = True
                Fkey(3) = True
                If gintNG_Co = 0 Then
                    Fkey(5) = False
                    Fkey(6) = False
                    Fkey(7) = False
                    Fkey(8) = False
                Else
                    Fkey(5) = True
                    Fkey(6) = True
                    Fkey(7) = True
                    Fkey(8) = True
                End If

                Fkey(10) = False
                Fkey(9) = False
                Fkey(11) = False

                ' Execute is offered only when at least one row passed, for example 0 OK and 5 NG
                ' leaves F12 off.
                If gintOK_Co = 0 Then
                    Fkey(12) = False
                Else
                    Fkey(12) = True
                End If
                Fkey(13) = False
                Fkey(21) = False
                Fkey(17) = False


                subFkey_Function()

                CntFP.cntsubFP_Focus(12)


            Case 12 'F12 実行処理
                sub実行処理()

            ' mblnChk_Cancel is set before the lookup so that subTANTO_Get does not re-validate
            ' while the dialog is handling the choice.
            Case 13 ' F1 担当者
                mblnChk_Cancel = True
                subHome_Key_Down(0)

            Case 17 ' F17 設定
                Dim FrmSet As New FrmMT0580_設定
                FrmSet.ShowDialog()
                FrmSet.Dispose()
                FrmSet = Nothing
                CntFP.cntsubFP_Disp(1)

            ' Only the name, title, kind, header, store, report header and printer lines are
            ' copied to the editor. The screen is rebuilt only when the editor reports a change
            ' through gblnSetFlag.
            Case 21 ' F21 定義変更
                Dim Frm As New FrmMT0580_変更
                Frm.mXml画面定義.Xml名称 = mXml画面定義.Xml名称
                Frm.mXml画面定義.Xmlタイトル = mXml画面定義.Xmlタイトル
                Frm.mXml画面定義.Xml種別 = mXml画面定義.Xml種別
                Frm.mXml画面定義.Xmlヘダー = mXml画面定義.Xmlヘダー
                Frm.mXml画面定義.Xml店舗 = mXml画面定義.Xml店舗
                Frm.mXml画面定義.Xml帳票ヘッダーA = mXml画面定義.Xml帳票ヘッダーA
                Frm.mXml画面定義.Xmlプリンター = mXml画面定義.Xmlプリンター

                Frm.gblnRead_only = False
                Frm.ShowDialog()
                If Frm.gblnSetFlag = True Then
                    sub画面初期化()
                End If

                Frm.Dispose()
                Frm = Nothing
                CntFP.cntsubFP_Disp(1)

        End Select
        e = 0

    End Sub

    Private Sub sub処理区分画面設定()

    End Sub

    ''' <summary>
    ''' Opens the master lookup with both filter conditions off. The master number comes from
    ''' gudt項目Data(intTag).intColam, so with intTag 0 it is the column field of the title definition
    ''' line.
    ''' </summary>
    Private Sub subHome_Key_Down(ByVal intTag As Integer)

        Dim intMaster As Integer

        Dim mfrmMASTER_GET As frmMASTER_GET.mfrmMASTER_GET

        ' With the default title line "…,0001,014,…", item 0 gets intColam 14, which matches Case
        ' 14 below.
        intMaster = gudt項目Data(intTag).intColam

        'ヘルプ呼び出し
        mfrmMASTER_GET = New frmMASTER_GET.mfrmMASTER_GET()
        With mfrmMASTER_GET
            .mobjCmn = gobjCommDB
            .mcnnMate = gobjCommDB.mcnnMate

            .mblnInCond1_Flag = False
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0
            .mlngInCond1_To = 0

            .mblnInCond2_Flag = False
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0

            .mintInMaster = intMaster
            .mintInKaisya = gintIni会社

            ' Set before ShowDialog so that any operator check reached during the dialog is
            ' skipped. Case 14 clears it again before validating.
            mblnChk_Cancel = True
            intMaster = .mintInMaster

            If .mblnInCond1_Flag = True Then
                .Height = 500
                If .mblnInCond2_Flag = True Then
                    .Height = 525
                End If
            End If

            .ShowDialog()

            ' Only master 14 is acted on. The chosen code is written into header slot 8, and
            ' subTANTO_Get(True) then validates it with the password step.
            If .mblnOutFlag = True Then
                Select Case .mintInMaster

                    Case 14
                        CntHP.mcntHP_NAME(8) = Format(.mlngOutCD, "0000")
                        mblnChk_Cancel = False
                        subTANTO_Get(True)

                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                        subFkey_Function()


                    Case 25

                End Select

            Else
                ' When the dialog is cancelled from the operator flow (intTag 0), the key panel is
                ' restored from Fkey.
                If intTag = 0 Then
                    subFkey_Function()

                End If
            End If

            .Dispose()
            mfrmMASTER_GET = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Validates the code in header slot 8 against the operator master. blnCheck False (start-up)
    ''' skips the password; True asks for it whenever the operator's stored password is nonzero.
    ''' </summary>
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)

        Dim lngTANTO As Long
        Dim blnResult As Boolean

        mblnERR_On = True
        ' Skips the check while a lookup is in progress (see mblnChk_Cancel). Only the header is
        ' redisplayed.
        If mblnChk_Cancel = True Then

        Else
            lngTANTO = CntHP.mcntHP_NAME(8)
            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngTANTO
            blnResult = gobjTanto.fncTANTO_Check
            If blnResult = True Then
                If blnCheck = False Then
                    subTANTO_OK(lngTANTO)
                Else
                    If gobjTanto.mintPassWord = 0 Then
                        subTANTO_OK(lngTANTO)
                    Else
                        ' The password dialog is a shared global object. Its mintPassWord is
                        ' compared directly with the operator's stored value.
                        gobjPassWord.ShowDialog()

                        If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                            subTANTO_OK(lngTANTO)

                        Else
                            MsgBox("パスワードが違います。担当者入力できません")
                            mblnERR_On = True
                            ' A wrong password or an unknown code reopens the lookup. A successful
                            ' pick then calls back into this routine with blnCheck True, so the
                            ' two methods recurse until success or cancel.
                            subHome_Key_Down(0)

                        End If

                    End If
                End If
            Else
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                subHome_Key_Down(0)
            End If
        End If
        CntHP.mcntHP_Disp()

        ' Cleared on every exit path, so the next call validates normally.
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Commits an accepted operator to the header (code padded to five digits, for example 42 gives
    ''' "00042") and to the globals that FormClosed saves.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTANTO As Long)
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name

        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel

        mblnERR_On = False

    End Sub

    ''' <summary>
    ''' Writes the session's operator and last-used paths into the ini structure before psb共通終了
    ''' runs, then releases the shared helpers.
    ''' </summary>
    Private Sub mFrmMT0580_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")

        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
        gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast = gstrIniCSV_READ_PATHLast

        gobjCommDB.psb共通終了()

        ' Closes the connection only when Load opened it.
        If mblnDBOpen = True Then
            gobjCommDB.mcnnMate.Close()
        End If

        gobjCommDB = Nothing
        gobjTenpo = Nothing
        gobjTanto = Nothing
        gobjSystm = Nothing
        gobjSyohn = Nothing
        gobjToknm = Nothing
        gobjTokbi = Nothing
        gobjMixmt = Nothing
        gobjPassWord.Dispose()
        gobjPassWord = Nothing
        gobjJan = Nothing
        gFrm店舗選択.Dispose()
        gFrm店舗選択 = Nothing
    End Sub

    ''' <summary>
    ''' Chooses an error-CSV destination through the common write dialog, then writes a title line,
    ''' a heading line and one line per rejected row.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        Dim intRTN As Integer


        With gobjCommDB
            If .FncGET_MSG(26, 26) = True Then
                CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        CntFP.cntsubFP_Disp(5)

        ' Full-width and half-width spaces are stripped from the title. For example, the default
        ' title "特売ＣＳＶ取込  処理" becomes "特売ＣＳＶ取込処理エラーＣＳＶ書出し".
        gobjCommDB.mstrCSV_Write_Title = _
            Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & _
            "エラーＣＳＶ書出し"

        ' gintIniCSV_WRITE_Last 1 starts the dialog in the last-used folder; any other value uses
        ' the fixed ini folder.
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & _
                                            "エラー_" & _
                                            gstrPGMID & _
                                            ".csv"

        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"


        ' Status 0 means a file was chosen. The other values only select which status message is
        ' shown.
        gobjCommDB.pfcCSV_Write_Main()

        intRTN = gobjCommDB.mintCSV_Write_Status

        If intRTN = 0 Then


            If fncCSV_Write_Head() = True Then
                If fncCSV_Write_Item() = True Then
                    With gobjCommDB
                        If .FncGET_MSG(27, 27) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)
                    ' Only a fully successful write updates the last-used path that FormClosed
                    ' saves.
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                End If
            End If

        ElseIf intRTN = 1 Then

            With gobjCommDB
                If .FncGET_MSG(21, 21) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)


        ElseIf intRTN = 2 Then

            With gobjCommDB
                If .FncGET_MSG(22, 22) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)

        Else
            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)

        End If
    End Sub

    ''' <summary>
    ''' Writes the list title as the first record, then the column headings. It returns True only
    ''' when both writes succeed.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean
        Dim strData As String

        strData = Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & "エラーリスト(" & gstrPGMID & ")" & vbCrLf

        ' This first write passes False for the second argument, while every later line passes
        ' True.
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strData) = True Then

            If fncCSV_Write_Title() = True Then
                fncCSV_Write_Head = True
                Exit Function

            End If

        Else
            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With

        End If

        fncCSV_Write_Head = False
    End Function

    ''' <summary>
    ''' Builds the heading line from the report header definition in the same order that
    ''' fncCSV_Write_Item writes fields.
    ''' </summary>
    Private Function fncCSV_Write_Title() As Boolean
        Dim strTITLE As String
        Dim intI As Integer


        strTITLE = ""
        intI = 0

        ' The order is 1,2,3,13,4–12,15,14. With the default header this gives ライン, 店舗, 特売コード,
        ' 特売名称, the dates and times, 商品コード, the prices, ﾐｯｸｽﾏｯﾁ, 対象外, 削除 and then the error text.
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm1 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm2 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm3 & ","

        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm13 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm4 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm5 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm6 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm7 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm8 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm9 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm10 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm11 & ","
        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm12 & ","

        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm15 & ","

        strTITLE = strTITLE & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm14 & ","

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strTITLE) = True Then
            fncCSV_Write_Title = True
            Exit Function

        Else
            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With

        End If

        fncCSV_Write_Title = False
    End Function

    ''' <summary>
    ''' Writes one CSV line per rejected row. It stops and returns False at the first failed write,
    ''' and returns True otherwise.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean

        Dim intI As Integer
        Dim strData As String

        intI = 0

        fncCSV_Write_Item = True

        ' Row 0 of gudtTOKBI is never filled, so the progress maximum and the loop both start
        ' counting from row 1.
        CntFP.mcntFPintPbar(0) = gudtTOKBI.Length - 1
        CntFP.mcntFPintPbar(1) = 0
        CntFP.cntsubFP_Disp(6)

        For intI = 1 To gudtTOKBI.Length - 1

            With gudtTOKBI(intI)


                ' Rows with mintERR 0 are skipped, and the progress bar moves only when a line is
                ' written.
                If .mintERR <> 0 Then
                    strData = ""
                    strData = strData & Format(.mintCSVLine, "#0") & ","
                    strData = strData & Format(.mintTENPO, "#0") & ","

                    strData = strData & Format(.mintCD, "#0") & ","

                    strData = strData & .mstrName & ","

                    strData = strData & Format(.mintSDate, "#0") & ","
                    strData = strData & Format(.mintEDate, "#0") & ","
                    strData = strData & Format(.mintSTime, "#0") & ","
                    strData = strData & Format(.mintETime, "#0") & ","
                    strData = strData & Format(.mlngJAN, "#0") & ","
                    strData = strData & Format(.mdecUkin, "#0") & ","
                    strData = strData & Format(.mdecDkin, "#0") & ","
                    strData = strData & Format(.mintMix, "#0") & ","
                    strData = strData & Format(.mintTAISYO, "#0") & ","
                    strData = strData & Format(.mintDelete, "#0") & ","
                    ' mstrErr starts as a single space, and each error adds a comma and a label. A
                    ' row with an empty store gives " ,店舗(No)", so the error text can span several
                    ' trailing CSV fields.
                    strData = strData & .mstrErr

                    If FncCSV_Write(strData) = False Then
                        fncCSV_Write_Item = False
                        Exit Function

                    End If

                    CntFP.mcntFPintPbar(1) = intI
                    CntFP.cntsubFP_Disp(6)
                End If

            End With

        Next
    End Function

    ''' <summary>
    ''' Appends one line to the open CSV. On failure it shows message 20 and returns False.
    ''' </summary>
    Private Function FncCSV_Write(ByVal strData As String) As Boolean
        FncCSV_Write = True

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strData) = True Then

        Else

            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With

            FncCSV_Write = False
        End If
    End Function

    ''' <summary>
    ''' Checks that every field with Flag 0 (not taken from the CSV) has a screen value. It then
    ''' locks those inputs and runs the file dialog and file check.
    ''' </summary>
    Private Function FncCSV検索処理() As Boolean
        Dim blnFnc_KEY As Boolean

        blnFnc_KEY = True


        If blnFnc_KEY = True Then
            ' Flag 0 means the value comes from the screen, and FncCSV_Data_処理_Go copies it into
            ' every row. An empty box would make its CInt conversion fail during F10.
            If gudt項目Data(3).intFlag = 0 Then
                If txt特売.Text = Nothing Then
                    MsgBox(gudt項目Data(3).strName & "が設定されていません。")
                    blnFnc_KEY = False
                End If
            End If
        End If


        If blnFnc_KEY = True Then
            If gudt項目Data(8).intFlag = 0 Then
                If txt特売名.Text = Nothing Then
                    MsgBox(gudt項目Data(8).strName & "が設定されていません。")
                    blnFnc_KEY = False
                End If
            End If
        End If

        If blnFnc_KEY = True Then
            If gudt項目Data(4).intFlag = 0 Then
                If Txt開始日付.Text = Nothing Then
                    MsgBox(gudt項目Data(4).strName & "が設定されていません。")
                    blnFnc_KEY = False
                End If
            End If
        End If

        If blnFnc_KEY = True Then
            If gudt項目Data(5).intFlag = 0 Then
                If Txt終了日付.Text = Nothing Then
                    MsgBox(gudt項目Data(5).strName & "が設定されていません。")
                    blnFnc_KEY = False
                End If
            End If
        End If

        If blnFnc_KEY = True Then
            If gudt項目Data(6).intFlag = 0 Then
                If txt開始時間.Text = Nothing Then
                    MsgBox(gudt項目Data(6).strName & "が設定されていません。")
                    blnFnc_KEY = False
                End If
            End If
        End If


        If blnFnc_KEY = True Then
            If gudt項目Data(7).intFlag = 0 Then
                If txt終了時間.Text = Nothing Then
                    MsgBox(gudt項目Data(7).strName & "が設定されていません。")
                    blnFnc_KEY = False
                End If
            End If
        End If

        ' When stores are not in the CSV, at least one must be chosen with btnTenpo, because
        ' FncCSV_Data_処理 creates one row per chosen store.
        If gudt項目Data(2).intFlag = 0 Then
            If gintTenpo_max = 0 Then
                MsgBox("対象店舗が設定されていません。")
                blnFnc_KEY = False
            End If
        End If

        If blnFnc_KEY = True Then

            ' Inputs are locked before the read, because F10 reads the text boxes again for each
            ' line. Only sub画面初期化 unlocks them.
            btnTenpo.Enabled = False

            txt特売.Enabled = False
            txt特売名.Enabled = False
            Txt開始日付.Enabled = False
            Txt終了日付.Enabled = False
            txt開始時間.Enabled = False
            txt終了時間.Enabled = False

            blnFnc_KEY = FncCSV検索処理_Go()

        End If


        FncCSV検索処理 = blnFnc_KEY

    End Function

    ''' <summary>
    ''' Fills the common read-dialog settings, runs it, and passes a chosen file to
    ''' FncCSV_File_Cheak. Cancel and error show a status message and return False; status 3 returns
    ''' False silently.
    ''' </summary>
    Private Function FncCSV検索処理_Go() As Boolean
        Dim strFile As String
        Dim intRTN As Integer

        FncCSV検索処理_Go = True

        With gobjCommDB

            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & "ＣＳＶ書出し"

            ' gintIniCSV_READ_Last 1 starts in the last-used read folder; otherwise the fixed ini
            ' folder is used.
            If gintIniCSV_READ_Last = 1 Then
                .mstrCSV_Read_Path = gstrIniCSV_READ_PATHLast
            Else
                .mstrCSV_Read_Path = gstrIniCSV_READ_PATH
            End If

            .mstrCSV_Read_File_Name = "*.CSV"
            .mstrCSV_Raed_Name = "*.CSV"

            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & "_" & gstrPGMID & ".csv"
            .pfcCSV_READ_Main()

            strFile = .mstrCSV_Read_File_Name
            intRTN = .mintCSV_Read_Status

            Select Case intRTN
                Case 0  'OK
                    FncCSV検索処理_Go = FncCSV_File_Cheak(strFile)

                Case 1  'キャンセル
                    With gobjCommDB
                        If .FncGET_MSG(21, 21) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)
                    FncCSV検索処理_Go = False

                Case 2  'エラー
                    With gobjCommDB
                        If .FncGET_MSG(22, 22) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)
                    FncCSV検索処理_Go = False

                Case 3  '存在しない
                    FncCSV検索処理_Go = False

            End Select

        End With
    End Function

    ''' <summary>
    ''' Pre-scans the whole file. It checks the kind line and the column count of every non-skipped
    ''' line, then stores the file name and data-line count that F10 uses.
    ''' </summary>
    Private Function FncCSV_File_Cheak(ByVal strFile As String) As Boolean
        ' The CSV is read in the system default ANSI encoding, not the Shift_JIS used for the
        ' definition XML.
        Dim objCSV_Stream As New StreamReader(strFile, System.Text.Encoding.Default)
        Dim i As Integer
        Dim strLine As String
        Dim strFileData() As String

        FncCSV_File_Cheak = True
        i = 0
        Do While objCSV_Stream.Peek <> -1

            i = i + 1

            strLine = objCSV_Stream.ReadLine

            strFileData = Split(strLine, ",")

            ' The kind check applies only when a kind line is declared and the kind text is not
            ' blank. The default definition leaves it blank, so no comparison is made.
            If gint1LineFlag > 0 And i = 1 And gstr種別 <> "" Then
                If strFileData(0).Trim = gstr種別.Trim Then

                Else
                    MsgBox("ファイルの種別が違います。")
                    FncCSV_File_Cheak = False
                    Exit Do

                End If
            End If

            If i = 1 Then
                If gint1LineFlag > 0 Or gint2LineFlag > 0 Then

                Else
                    ' gintMax_colam is the highest column number among CSV-sourced items. With the
                    ' default definition it is 13, so a line with 12 fields fails.
                    If strFileData.Length < gintMax_colam Then
                        MsgBox("ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & "行番号 : " & Format(i, "#0") & vbCrLf & "カラムが : " & Format(strFileData.Length, "#0") & " カラムしかありません。")
                        FncCSV_File_Cheak = False
                        Exit Do

                    End If
                End If
            End If


            If i = 2 Then
                If gint1LineFlag > 0 And gint2LineFlag > 0 Then

                Else
                    If strFileData.Length < gintMax_colam Then
                        MsgBox("ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & "行番号 : " & Format(i, "#0") & vbCrLf & "カラムが : " & Format(strFileData.Length, "#0") & " カラムしかありません。")
                        FncCSV_File_Cheak = False
                        Exit Do

                    End If
                End If
            End If


            If i > 2 Then
                If strFileData.Length < gintMax_colam Then
                    MsgBox("ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & "行番号 : " & Format(i, "#0") & vbCrLf & "カラムが : " & Format(strFileData.Length, "#0") & " カラムしかありません。")
                    FncCSV_File_Cheak = False
                    Exit Do

                End If
            End If


        Loop


        objCSV_Stream.Close()

        ' Declared kind and header lines are subtracted from the line count. For example, 12 lines
        ' with both flags set gives 10 data lines.
        If FncCSV_File_Cheak = True Then
            gstrCSV_File_Name = strFile
            If gint1LineFlag > 0 Then
                i = i - 1
            End If
            If gint2LineFlag > 0 Then
                i = i - 1
            End If

            ' A file with only kind and header lines, or an empty file, is rejected here.
            If i < 1 Then
                MsgBox("有効なデーターがありません。")
                FncCSV_File_Cheak = False
            Else
                gintCSV_File_Co = i
            End If


        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Wrapper for the F10 read. Its result decides whether the dispatcher shows counts or resets
    ''' the screen.
    ''' </summary>
    Private Function FncCSV読込処理(ByVal strFile As String) As Boolean
        Dim blnFnc_KEY As Boolean


        blnFnc_KEY = True

        If blnFnc_KEY = True Then
            blnFnc_KEY = FncCSV読込処理_Go(strFile)
        End If


        FncCSV読込処理 = blnFnc_KEY

    End Function

    ''' <summary>
    ''' Second pass over the same file. It applies the same line-skipping rules as FncCSV_File_Cheak
    ''' and turns each data line into one or more gudtTOKBI rows.
    ''' </summary>
    Private Function FncCSV読込処理_Go(ByVal strFile As String) As Boolean
        Dim objCSV_Stream As New StreamReader(strFile, System.Text.Encoding.Default)

        Dim i As Integer

        Dim strLine As String

        Dim intNo As Integer

        FncCSV読込処理_Go = True

        gintOK_Co = 0
        gintNG_Co = 0
        gintLine = 0

        intNo = 0

        ' Clears previous rows but keeps slot 0. Data rows start at 1 through gintLine.
        ReDim gudtTOKBI(0)


        ' Uses the count that F11 placed in lblRead_Co as the progress maximum, which is why F10
        ' is enabled only after F11.
        CntFP.mcntFPintPbar(0) = CInt(lblRead_Co.Text.Trim)
        CntFP.mcntFPintPbar(1) = 0
        CntFP.cntsubFP_Disp(6)

        ' Reloads the header table for each read, which discards header rows added by an earlier
        ' read.
        subTOKBI_Table_get()

        Do While objCSV_Stream.Peek <> -1


            strLine = objCSV_Stream.ReadLine

            i = i + 1
            ' Recorded before any row is created, so that SubgobjTOKBI_New stamps each row with
            ' its source line number for the error list.
            gintCSVLine = i

            ' These skip tests must match those in FncCSV_File_Cheak. Otherwise the data count and
            ' the rows produced would differ.
            If i = 1 Then
                If gint1LineFlag > 0 Or gint2LineFlag > 0 Then

                Else
                    intNo = intNo + 1

                    If FncCSV_Data_処理(strLine) = False Then
                        FncCSV読込処理_Go = False
                        Exit Do

                    End If

                End If
            End If

            If i = 2 Then
                If gint1LineFlag > 0 And gint2LineFlag > 0 Then

                Else
                    intNo = intNo + 1

                    If FncCSV_Data_処理(strLine) = False Then
                        FncCSV読込処理_Go = False
                        Exit Do

                    End If

                End If
            End If

            If i > 2 Then
                intNo = intNo + 1

                If FncCSV_Data_処理(strLine) = False Then
                    FncCSV読込処理_Go = False
                    Exit Do

                End If

            End If

            ' Progress counts data lines read, not rows created, so it matches the maximum taken
            ' from lblRead_Co.
            CntFP.mcntFPintPbar(1) = intNo
            CntFP.cntsubFP_Disp(6)

        Loop

        objCSV_Stream.Close()

        lblOK_Co.Text = Format(gintOK_Co, "#,##0")
        lblNG_Co.Text = Format(gintNG_Co, "#,##0")


    End Function

    ''' <summary>
    ''' Creates rows for one CSV line. When the store comes from the CSV (Flag 1) there is one row;
    ''' otherwise there is one row per store chosen on screen, each prefilled with that store.
    ''' </summary>
    Private Function FncCSV_Data_処理(ByVal strData As String) As Boolean
        Dim i As Integer

        FncCSV_Data_処理 = True

        If gudt項目Data(2).intFlag = 1 Then


            gintLine = gintLine + 1
            ReDim Preserve gudtTOKBI(gintLine)
            Call SubgobjTOKBI_New(gintLine)

            FncCSV_Data_処理 = FncCSV_Data_処理_Go(strData)

        Else


            ' For example, 3 data lines with 2 chosen stores produce rows 1–6, and each CSV line
            ' is checked twice, once per store.
            For i = 1 To gintTenpo_max
                gintLine = gintLine + 1
                ReDim Preserve gudtTOKBI(gintLine)
                Call SubgobjTOKBI_New(gintLine)

                gudtTOKBI(gintLine).mintTENPO = gintTenpo(i)
                FncCSV_Data_処理_Go(strData)
            Next

        End If


    End Function

    ''' <summary>
    ''' Fills row gintLine. Screen-sourced fields come first, then each CSV-sourced item from its
    ''' column. The row is then matched against the header table, and the OK and NG counters are
    ''' updated.
    ''' </summary>
    Private Function FncCSV_Data_処理_Go(ByVal strData As String) As Boolean
        Dim strDataAry() As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        FncCSV_Data_処理_Go = True
        i = gintLine

        ' Only items with Flag 0 take screen values. Dates lose their slashes, so a value typed as
        ' yyyy/mm/dd becomes yyyymmdd.
        If gudt項目Data(3).intFlag = 0 Then gudtTOKBI(i).mintCD = CInt(txt特売.Text)
        If gudt項目Data(8).intFlag = 0 Then gudtTOKBI(i).mstrName = txt特売名.Text
        If gudt項目Data(4).intFlag = 0 Then gudtTOKBI(i).mintSDate = CInt(Replace(Txt開始日付.Text, "/", ""))
        If gudt項目Data(5).intFlag = 0 Then gudtTOKBI(i).mintEDate = CInt(Replace(Txt終了日付.Text, "/", ""))
        ' Screen times are hhmm, and multiplying by 100 stores them as hhmmss to match the CSV
        ' path in FncCSV_Data_Set. For example, "12:30" gives 1230, which becomes 123000.
        If gudt項目Data(6).intFlag = 0 Then gudtTOKBI(i).mintSTime = CInt(Replace(txt開始時間.Text, ":", "")) * 100
        If gudt項目Data(7).intFlag = 0 Then gudtTOKBI(i).mintETime = CInt(Replace(txt終了時間.Text, ":", "")) * 100

        strDataAry = Split(strData, ",")

        ' Columns are 1-based in the definition. With the default layout, 商品 (col 8) is read from
        ' strDataAry(7). The product and mix lookups use the store already on the row, so a
        ' CSV-sourced store column must come before them.
        For j = 0 To gintMax_colam - 1
            For k = 2 To 14

                If gudt項目Data(k).intFlag = 1 Then
                    If gudt項目Data(k).intColam = j + 1 Then

                        If FncCSV_Data_Check_Main(gintLine, k, strDataAry(j).Trim) = True Then

                        Else
                            FncCSV_Data_処理_Go = False
                            Exit For

                        End If

                    End If
                End If

            Next
            If FncCSV_Data_処理_Go = False Then
                Exit For
            End If

        Next

        ' The product-level check through FncJAN_Chk runs only for rows without errors. Its result
        ' sets mblnNew, which decides whether the new or the update checkbox governs the row in
        ' F12.
        If FncTOKBI_Check(gintLine) = True Then
            With gobjTokbi

                .mintKaisya = gintIni会社
                .mintTenpo = gudtTOKBI(gintLine).mintTENPO
                .mintCd = gudtTOKBI(gintLine).mintCD
                .mlngJAN = gudtTOKBI(gintLine).mlngJAN

                gudtTOKBI(gintLine).mblnNew = .FncJAN_Chk

            End With
        End If

        If gudtTOKBI(i).mintERR = 0 Then
            gintOK_Co = gintOK_Co + 1
        Else
            gintNG_Co = gintNG_Co + 1
        End If

        ' Labels are refreshed every 100 rows, not every CSV line. The final counts are written
        ' again after the read loop.
        If i Mod 100 = 0 Then
            lblOK_Co.Text = Format(gintOK_Co, "#,##0")
            lblNG_Co.Text = Format(gintNG_Co, "#,##0")
            lblOK_Co.Refresh()
            lblNG_Co.Refresh()
        End If

    End Function


    ''' <summary>
    ''' Applies the null, numeric, zero and byte checks in that order, stopping at the first
    ''' failure. A failure is recorded on the row through pseudo-items 90 and 91, because blnResult
    ''' is never cleared.
    ''' </summary>
    Private Function FncCSV_Data_Check_Main(ByVal intLine As Integer, ByVal intXml As Integer, ByVal strData As String) As Boolean
        Dim blnResult As Boolean
        Dim strColam As String

        Dim intNumeric As Integer
        Dim intZero As Integer
        Dim intByte As Integer


        blnResult = True
        strColam = gudt項目Data(intXml).strName.Trim
        intNumeric = gudt項目Data(intXml).intNumeric
        intZero = gudt項目Data(intXml).intZero
        intByte = gudt項目Data(intXml).intByte

        ' String comparison with Nothing is also true for an empty string, so a blank field is
        ' tagged "(No)".
        If strData = Nothing Then
            Call FncCSV_Data_Set(intLine, 90, "1")
            Call FncCSV_Data_Set(intLine, 91, strColam & "(No)")

        ElseIf FncNumeric_check(strData, intNumeric) = True Then
            If FncZero_check(strData, intZero, intNumeric) = True Then
                If FncByte_check(strData, intByte, intNumeric) = True Then
                    Call FncCSV_Data_Set(intLine, intXml, strData)

                Else
                    Call FncCSV_Data_Set(intLine, 90, "1")
                    Call FncCSV_Data_Set(intLine, 91, strColam & "(B)")

                End If

            Else
                Call FncCSV_Data_Set(intLine, 90, "1")
                Call FncCSV_Data_Set(intLine, 91, strColam & "(Z)")

            End If

        Else
            Call FncCSV_Data_Set(intLine, 90, "1")
            Call FncCSV_Data_Set(intLine, 91, strColam & "(N)")
        End If

        FncCSV_Data_Check_Main = blnResult

    End Function

    ''' <summary>
    ''' IsNumeric is tested only when the definition's Num field is 1. Otherwise any text passes.
    ''' </summary>
    Private Function FncNumeric_check(ByVal strData As String, ByVal intNumeric As Integer) As Boolean
        Dim blnResult As Boolean

        blnResult = True


        If intNumeric = 1 Then
            If IsNumeric(strData) Then
            Else
                blnResult = False
            End If
        End If

        FncNumeric_check = blnResult
    End Function

    ''' <summary>
    ''' Runs only after the numeric check passed, so CLng has a numeric string. A value of 0 is
    ''' rejected only when both Num and Zero are 1.
    ''' </summary>
    Private Function FncZero_check(ByVal strData As String, ByVal intZero As Integer, ByVal intNumeric As Integer) As Boolean
        Dim blnResult As Boolean


        blnResult = True

        If intNumeric = 1 Then
            If intZero = 1 Then

                If CLng(strData) = 0 Then
                    blnResult = False
                End If

            End If
        End If

        FncZero_check = blnResult

    End Function

    ''' <summary>
    ''' Byte is a Shift_JIS byte limit for text items and a digit limit for numeric ones.
    ''' </summary>
    Private Function FncByte_check(ByVal strData As String, ByVal intByte As Integer, ByVal intnumeric As Integer) As Boolean
        Dim intI As Integer
        Dim lngJ As Long
        Dim blnResult As Boolean


        blnResult = True
        If intnumeric = 0 Then

            ' Full-width characters count as two bytes in Shift_JIS. For example, the default name
            ' limit of 50 allows 25 full-width characters.
            intI = Encoding.GetEncoding("Shift_JIS").GetByteCount(strData)


            If intI > intByte Then
                blnResult = False
            End If
        Else
            ' For example, Byte 3 gives a limit of 10^3 − 1 = 999, so "1000" fails.
            lngJ = Math.Pow(10, intByte) - 1
            If CLng(strData) > lngJ Then
                blnResult = False
            End If

        End If


        FncByte_check = blnResult

    End Function

    ''' <summary>
    ''' Stores one validated value into row intLine and runs any master or range check for that
    ''' item. Codes 90 and 91 only set the error flag and append error text.
    ''' </summary>
    Private Function FncCSV_Data_Set(ByVal intLine As Integer, ByVal intXml As Integer, ByVal strData As String) As Boolean
        Dim blnResult As Boolean
        Dim strColam As String
        Dim intCheck As Integer

        blnResult = True
        strColam = ""
        intCheck = 1

        ' The pseudo-codes 90 and 91 have no definition entry, so they keep an empty name and
        ' intCheck 1.
        If intXml < 90 Then
            strColam = gudt項目Data(intXml).strName.Trim
            intCheck = gudt項目Data(intXml).intCheck
        End If


        With gudtTOKBI(intLine)


            Select Case intXml


                ' The store is assigned first so that the later product and mix lookups on this
                ' row can use it. Store 0 passes FncTenpo_Check without a lookup.
                Case 2 '    店舗 処理策
                    .mintTENPO = strData.Trim
                    If intCheck = 1 Then

                        If FncTenpo_Check(.mintTENPO) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintTENPO & ")"
                        End If
                    End If


                Case 3 '  特売コード 処理策
                    .mintCD = strData.Trim

                ' Dates are checked whatever the Check setting is. FncDate_Check treats 0 as
                ' valid.
                Case 4 '  開始日付 処理策
                    .mintSDate = strData.Trim
                    If FncDate_Check(.mintSDate) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintSDate & ")"
                    End If

                Case 5 '  終了日付 処理策
                    .mintEDate = strData.Trim
                    If FncDate_Check(.mintEDate) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintEDate & ")"
                    End If

                ' CSV times are hhmm and become hhmmss. For example, "0930" gives 930 × 100 =
                ' 93000, which FncTime_Check reads as 9:30.
                Case 6 '  開始時間 処理策
                    .mintSTime = CInt(strData.Trim) * 100
                    If FncTime_Check(.mintSTime) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintSTime & ")"
                    End If


                Case 7 '  終了時間 処理策
                    .mintETime = CInt(strData.Trim) * 100
                    If FncTime_Check(.mintETime) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintETime & ")"
                    End If


                Case 8 ' 特売名称 処理策
                    .mstrName = strData.Trim


                ' The product is looked up for this row's store, excluding deleted products. A
                ' missing product is an error only when Check is 1.
                Case 9 ' 商品 処理策
                    .mlngJAN = strData.Trim


                    gobjSyohn.mintKaisya = gintIni会社
                    gobjSyohn.mintTenpo = gudtTOKBI(intLine).mintTENPO
                    gobjSyohn.mlngCd = gudtTOKBI(intLine).mlngJAN

                    If gobjSyohn.fncSyohn_Check_NoDelete = False Then
                        If intCheck = 1 Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mlngJAN & ")"
                        End If
                    Else

                        ' When the sale price or cost is not taken from the CSV (Flag 0), it is
                        ' copied from the product master, provided the full product record can be
                        ' read.
                        gobjSyohn.sub商品_Clear_All()
                        gobjSyohn.mudtSYOHN(0).mintKAISYA = gintIni会社
                        gobjSyohn.mudtSYOHN(0).mintTENPO = gudtTOKBI(intLine).mintTENPO
                        gobjSyohn.mudtSYOHN(0).mlngCD = gudtTOKBI(intLine).mlngJAN

                        If gudt項目Data(10).intFlag = 0 Or gudt項目Data(11).intFlag = 0 Then
                            If gobjSyohn.fnc商品_get = True Then

                                If gudt項目Data(10).intFlag = 0 Then
                                    gudtTOKBI(intLine).mdecUkin = gobjSyohn.mudtSYOHN(0).mdecUKIN
                                End If

                                If gudt項目Data(11).intFlag = 0 Then
                                    gudtTOKBI(intLine).mdecDkin = gobjSyohn.mudtSYOHN(0).mdecDKIN
                                End If
                            End If
                        End If
                    End If

                Case 10 ' 特売売価 処理策
                    .mdecUkin = strData.Trim
                Case 11 ' 特売原価 処理策
                    .mdecDkin = strData.Trim

                ' With Check 1, the mix-match code must exist for this row's store.
                Case 12 'ミックスマッチ 処理策
                    .mintMix = strData.Trim

                    If intCheck = 1 Then

                        gobjMixmt.mintKAISYA = gintIni会社
                        gobjMixmt.mintTENPO = gudtTOKBI(intLine).mintTENPO
                        gobjMixmt.mintCD = gudtTOKBI(intLine).mintMix

                        If gobjMixmt.fncMixmt_Check = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintMix & ")"
                        End If

                    End If

                ' Only values greater than 1 are flagged, for both 対象外 here and 削除 below.
                Case 13 ' 対象外
                    .mintTAISYO = strData.Trim
                    If gudtTOKBI(intLine).mintTAISYO > 1 Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintTAISYO & ")"
                    End If


                Case 14 ' 削除
                    .mintDelete = strData.Trim
                    If gudtTOKBI(intLine).mintDelete > 1 Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strColam & "(" & gudtTOKBI(intLine).mintDelete & ")"
                    End If

                ' Pseudo-item 90 marks the row as rejected. Pseudo-item 91 appends its label to
                ' the error text with a leading comma.
                Case 90
                    .mintERR = 1

                Case 91
                    .mstrErr = .mstrErr & "," & strData

            End Select
        End With

        FncCSV_Data_Set = blnResult

    End Function


    ''' <summary>
    ''' Resets a freshly allocated row. Every new row starts as new (mblnNew True), error-free and
    ''' with mstrErr " ", and FncTOKBI_Check and FncJAN_Chk adjust it later.
    ''' </summary>
    Private Sub SubgobjTOKBI_New(ByVal intLine As Integer)
        With gudtTOKBI(intLine)


            ' gintCSVLine is the physical line number, including kind and header lines, and it is
            ' what the error list reports.
            .mintCSVLine = gintCSVLine

            .mintKAISYA = 0
            .mintTENPO = 0
            .mintCD = 0

            .mstrName = ""
            .mintSDate = 0
            .mintEDate = 0
            .mintSTime = 0
            .mintETime = 0
            .mdecDkin = 0
            .mdecUkin = 0
            .mintMix = 0
            .mintTAISYO = 0
            .mintDelete = 0


            .mblnNew = True

            .mintERR = 0
            .mstrErr = " "


        End With

    End Sub

    ''' <summary>
    ''' Loads the definition XML, or creates it with defaults when the file is missing, then
    ''' converts it into gudt項目Data and the screen labels.
    ''' </summary>
    Private Sub subXml_画面定義_Read()

        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File


        ' A missing file is replaced by the defaults, which are also written to disk for later
        ' runs.
        If System.IO.File.Exists(mstrXml画面定義_File) Then
        Else

            subXML_NoFile()

            subXml_to_項目Data()
            Exit Sub
        End If

        'XMLファイルをデシリアライズ
        Dim sr As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

        Try
            ' Any deserialization error shows message 90 and closes the form. Shown detects this
            ' through IsDisposed.
            mXml画面定義 = serializer.Deserialize(sr)
            sr.Close()

            subXml_to_項目Data()

        Catch ex As Exception
            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(90, 90) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With

            sr.Close()
            Me.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Builds the default definition and writes it to the XML path in Shift_JIS, overwriting any
    ''' existing file.
    ''' </summary>
    Private Sub subXML_NoFile()
        Dim sw As System.IO.StreamWriter


        ' Item lines follow the Flag, col, Check, Num, Zero and Byte layout named in this header
        ' line. Each numeric field is zero-padded text that later converts implicitly to Integer.
        mXml画面定義.Xml名称 = "Dummy,   特売ＣＳＶ取込オリジナル,Flag,col,Check,Num,Zero,Byte,,"
        mXml画面定義.Xmlタイトル = "Dummy,   特売ＣＳＶ取込  処理,0001,014,00000,000,0000,0000,,"


        mXml画面定義.Xml種別 = "Dummy,                           ,0001,000,00000,000,0000,0000,,"
        mXml画面定義.Xmlヘダー = "Dummy,                     特売,0001,000,00000,000,0000,0000,,"
        ' Store: Flag 1 (from the CSV), column 1, Check 1 (master lookup), Num 1, Zero 1 (0
        ' rejected), Byte 5, so at most 99999.
        mXml画面定義.Xml店舗 = "Dummy,                       店舗,0001,001,00001,001,0001,0005,,"

        mXml画面定義.Xml特売 = "Dummy,                 特売コード,0001,002,00001,001,0001,0003,,"

        mXml画面定義.Xml開始日 = "Dummy,                   開始日,0001,003,00000,001,0001,0008,,"
        mXml画面定義.Xml終了日 = "Dummy,                   終了日,0001,004,00000,001,0001,0008,,"
        mXml画面定義.Xml開始時間 = "Dummy,               開始時間,0001,005,00000,001,0000,0004,,"
        mXml画面定義.Xml終了時間 = "Dummy,               終了時間,0001,006,00000,001,0001,0004,,"
        mXml画面定義.Xml特売名 = "Dummy,                 特売名称,0001,007,00000,000,0000,0050,,"

        mXml画面定義.Xml商品 = "Dummy,                       商品,0001,008,00001,001,0000,0014,,"
        mXml画面定義.Xml特売売価 = "Dummy,               特売売価,0001,009,00000,001,0000,0008,,"
        mXml画面定義.Xml特売原価 = "Dummy,               特売原価,0001,010,00000,001,0000,0008,,"
        mXml画面定義.Xmlミックス = "Dummy,         ミックスマッチ,0001,011,00001,001,0000,0003,,"
        mXml画面定義.Xml対象外 = "Dummy,                   対象外,0001,012,00000,001,0000,0001,,"
        mXml画面定義.Xml削除 = "Dummy,                       削除,0001,013,00000,001,0000,0001,,"

        ' Field 0 is skipped and fields 1–30 become report headings. The trailing commas make
        ' Split return at least the 31 fields that sub帳票ヘッダー項目定義変換処理 indexes.
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,ライン,店舗,特売コード,開始日,終了日,開始時間,終了時間,商品コード,特売売価,特売原価,ﾐｯｸｽﾏｯﾁ,対象外,特売名称,エラー内容 (No)=NULL(N)=Numeric(Z)=Zero(B)=Byte(差異)=特売条件差異,削除,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xmlプリンター = ""

        sw = New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)

        serializer.Serialize(sw, mXml画面定義)
        sw.Close()

    End Sub

    ''' <summary>
    ''' Converts every definition line into globals. It also sets the kind and header flags and the
    ''' screen labels, which sub画面初期化 and the CSV routines read later.
    ''' </summary>
    Public Sub subXml_to_項目Data()
        Dim strData() As String

        ' This value is overwritten when the title line is parsed below, so item 0's column field
        ' is what finally selects the lookup master.
        gudt項目Data(0).intColam = 14
        strData = Split(mXml画面定義.Xml名称, ",")
        gstrMT0580Title = strData(1).Trim


        strData = Split(mXml画面定義.Xmlタイトル, ",")
        gHeaderTitle = strData(1).Trim


        ' Field 2 is the flag for a kind line, and field 1 is the expected kind text that
        ' FncCSV_File_Cheak compares with column 0.
        strData = Split(mXml画面定義.Xml種別, ",")
        gint1LineFlag = strData(2)
        gstr種別 = strData(1).Trim

        strData = Split(mXml画面定義.Xmlヘダー, ",")
        gint2LineFlag = strData(2)




        strData = Split(mXml画面定義.Xmlタイトル, ",")
        sub各項目定義変換処理(strData, 0)


        ' Reset after the title line is parsed, so that the title's column value (14 by default)
        ' does not count toward the CSV column maximum.
        gintMax_colam = 0

        strData = Split(mXml画面定義.Xml店舗, ",")
        sub各項目定義変換処理(strData, 2)

        strData = Split(mXml画面定義.Xml特売, ",")
        sub各項目定義変換処理(strData, 3)

        strData = Split(mXml画面定義.Xml開始日, ",")
        sub各項目定義変換処理(strData, 4)
        strData = Split(mXml画面定義.Xml終了日, ",")
        sub各項目定義変換処理(strData, 5)
        strData = Split(mXml画面定義.Xml開始時間, ",")
        sub各項目定義変換処理(strData, 6)
        strData = Split(mXml画面定義.Xml終了時間, ",")
        sub各項目定義変換処理(strData, 7)
        strData = Split(mXml画面定義.Xml特売名, ",")
        sub各項目定義変換処理(strData, 8)

        strData = Split(mXml画面定義.Xml商品, ",")
        sub各項目定義変換処理(strData, 9)

        strData = Split(mXml画面定義.Xml特売売価, ",")
        sub各項目定義変換処理(strData, 10)

        strData = Split(mXml画面定義.Xml特売原価, ",")
        sub各項目定義変換処理(strData, 11)


        strData = Split(mXml画面定義.Xmlミックス, ",")
        sub各項目定義変換処理(strData, 12)
        strData = Split(mXml画面定義.Xml対象外, ",")
        sub各項目定義変換処理(strData, 13)
        strData = Split(mXml画面定義.Xml削除, ",")
        sub各項目定義変換処理(strData, 14)


        ' Only report header slot 0 is used, by fncCSV_Write_Title.
        strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        sub帳票ヘッダー項目定義変換処理(strData, 0)

        gstrPrinterNm = mXml画面定義.Xmlプリンター

        ' Screen labels take the item names from the definition, so renaming an item changes both
        ' the label and the error text.
        lbl特売.Text = gudt項目Data(3).strName
        lbl特売名.Text = gudt項目Data(8).strName
        lbl開始日付.Text = gudt項目Data(4).strName
        lbl終了日付.Text = gudt項目Data(5).strName
        lbl開始時間.Text = gudt項目Data(6).strName
        lbl終了時間.Text = gudt項目Data(7).strName


    End Sub

    ''' <summary>
    ''' Parses one item line into gudt項目Data(intI). The line needs at least 8 fields, and the Flag
    ''' through Byte fields must be numeric text.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        With gudt項目Data(intI)
            .strDummy = strData(0)
            .strName = strData(1).Trim
            .intFlag = strData(2)
            .intColam = strData(3)
            .intCheck = strData(4)
            .intNumeric = strData(5)
            .intZero = strData(6)
            .intByte = strData(7)

            ' Only CSV-sourced items raise gintMax_colam, the minimum field count required of each
            ' data line.
            If .intFlag > 0 Then
                If .intColam > gintMax_colam Then
                    gintMax_colam = .intColam

                End If
            End If
        End With

    End Sub


    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)

    End Sub

    ''' <summary>
    ''' Copies fields 1–30 of the header line. Field 0 is not stored.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        With gudt帳票ヘッダー項目Data(intI)


            .mstrHeaderNm1 = strData(1)
            .mstrHeaderNm2 = strData(2)
            .mstrHeaderNm3 = strData(3)
            .mstrHeaderNm4 = strData(4)
            .mstrHeaderNm5 = strData(5)
            .mstrHeaderNm6 = strData(6)
            .mstrHeaderNm7 = strData(7)
            .mstrHeaderNm8 = strData(8)
            .mstrHeaderNm9 = strData(9)
            .mstrHeaderNm10 = strData(10)
            .mstrHeaderNm11 = strData(11)
            .mstrHeaderNm12 = strData(12)
            .mstrHeaderNm13 = strData(13)
            .mstrHeaderNm14 = strData(14)
            .mstrHeaderNm15 = strData(15)
            .mstrHeaderNm16 = strData(16)
            .mstrHeaderNm17 = strData(17)
            .mstrHeaderNm18 = strData(18)
            .mstrHeaderNm19 = strData(19)
            .mstrHeaderNm20 = strData(20)
            .mstrHeaderNm21 = strData(21)
            .mstrHeaderNm22 = strData(22)
            .mstrHeaderNm23 = strData(23)
            .mstrHeaderNm24 = strData(24)
            .mstrHeaderNm25 = strData(25)
            .mstrHeaderNm26 = strData(26)
            .mstrHeaderNm27 = strData(27)
            .mstrHeaderNm28 = strData(28)
            .mstrHeaderNm29 = strData(29)
            .mstrHeaderNm30 = strData(30)
        End With

    End Sub

    ''' <summary>
    ''' Called once from Shown; each table builds its columns and key before loading.
    ''' </summary>
    Private Sub SubDataTable_set()
        SubDataTable_Tenpo()
        SubDataTable_Tanto()
        SubDatatable_Tokbi()
    End Sub

    ''' <summary>
    ''' The primary key on CD lets FncTenpo_Check use Rows.Find instead of a query per line.
    ''' </summary>
    Private Sub SubDataTable_Tenpo()
        Dim cols(0) As DataColumn
        cols(0) = gdtbTenpo.Columns.Add("CD", GetType(Integer))
        gdtbTenpo.PrimaryKey = cols

        gobjTenpo.mintKAISYA = gintIni会社
        gobjTenpo.fncSQL_DataTable_Index_Get(gdtbTenpo)


    End Sub

    Private Sub SubDataTable_Tanto()
        Dim cols2(0) As DataColumn
        cols2(0) = gdtbTanto.Columns.Add("CD", GetType(Long))
        gdtbTanto.PrimaryKey = cols2

        gobjTanto.mintKAISYA = gintIni会社
        gobjTanto.fncSQL_DataTable_Index_Get(gdtbTanto)

    End Sub

    ''' <summary>
    ''' Looks up a store code in the cached store table; no match returns False.
    ''' </summary>
    Private Function FncTenpo_Check(ByVal intCD As Integer) As Boolean
        FncTenpo_Check = True

        Dim row As DataRow
        Dim objkey(0) As Object

        ' Code 0 is accepted without a lookup.
        If intCD = 0 Then Exit Function

        objkey(0) = intCD
        row = gdtbTenpo.Rows.Find(objkey)

        If row Is Nothing Then
            FncTenpo_Check = False
        End If

    End Function

    ''' <summary>
    ''' Same pattern as FncTenpo_Check, over the operator table with a Long key. Code 0 is accepted.
    ''' </summary>
    Private Function FncTanto_Check(ByVal lngCD As Long) As Boolean
        FncTanto_Check = True

        Dim row As DataRow
        Dim objkey(0) As Object

        If lngCD = 0 Then Exit Function

        objkey(0) = lngCD
        row = gdtbTanto.Rows.Find(objkey)

        If row Is Nothing Then
            FncTanto_Check = False
        End If

    End Function

    ''' <summary>
    ''' Checks a yyyymmdd integer by formatting it as yyyy/mm/dd and asking IsDate, so a month of 13
    ''' or a day of 32 fails. 0 is accepted as "no date".
    ''' </summary>
    Private Function FncDate_Check(ByVal intdate As Integer) As Boolean
        Dim strDate As String

        FncDate_Check = True

        If intdate = 0 Then Exit Function

        strDate = Format(intdate, "0000/00/00")

        If IsDate(strDate) = True Then
        Else
            FncDate_Check = False
        End If

        Exit Function


    End Function

    ''' <summary>
    ''' Checks an hhmmss integer for hour &lt; 24 and minute &lt; 60. Seconds are not checked.
    ''' </summary>
    Private Function FncTime_Check(ByVal intTime As Integer) As Boolean

        Dim hh As Integer
        Dim mn As Integer

        FncTime_Check = True

        ' Because Mod binds after the division, 123000 gives hh = 12 and mn = 1230 Mod 100 = 30. A
        ' CSV "2560" becomes 256000, giving hh = 25, which fails.
        hh = Int(intTime / 10000)
        mn = Int(intTime / 100 Mod 100)

        ' 0 and 999999 are accepted as they are, skipping the range checks.
        If intTime = 0 Or intTime = 999999 Then
        Else
            If hh < 24 Then
                If mn < 60 Then

                Else
                    FncTime_Check = False
                End If
            Else
                FncTime_Check = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens the shared store picker, shows the chosen names, and rebuilds gintTenpo from the
    ''' picker's selection.
    ''' </summary>
    Private Sub btnTenpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTenpo.Click
        Dim intI As Integer
        Dim strTenpoNM As String


        With gFrm店舗選択

            .gobjcommDB = gobjCommDB

            .mint店舗選択 = 10
            .mintGroup_S = 0
            .mintTenpo_E = 99999

            .gobjcommDB.mbln起動終了No_Log = True


            .ShowDialog()

            ' Each chosen name is followed by a comma in the label, for example "A,B,".
            If .mblnOutFlag = True Then
                strTenpoNM = ""
                For intI = 0 To .mintTenpo_Max - 1
                    If .mudtTENPO_SET(intI).blnTSEL = True Then
                        strTenpoNM = strTenpoNM & .mudtTENPO_SET(intI).strTNM.Trim & ","
                    End If
                Next

                lblTenpoNM.Text = strTenpoNM

            End If


        End With

        ' The list is rebuilt from the picker's current selection even when the dialog returned
        ' without mblnOutFlag.
        If gFrm店舗選択.mintTenpo_Max = 0 Then
            MsgBox("対象店舗が設定されていません。")
        Else


            With gFrm店舗選択
                gintTenpo_max = 0

                For intI = 0 To .mintTenpo_Max - 1
                    If .mudtTENPO_SET(intI).blnTSEL = True Then
                        gintTenpo_max = gintTenpo_max + 1
                        ' gintTenpo is 1-based, to match the For 1 To gintTenpo_max loop in
                        ' FncCSV_Data_処理. For example, picking the 1st and 3rd of three stores
                        ' gives gintTenpo(1), gintTenpo(2) and gintTenpo_max 2.
                        ReDim Preserve gintTenpo(gintTenpo_max)
                        gintTenpo(gintTenpo_max) = .mudtTENPO_SET(intI).intCd

                    End If
                Next
            End With

        End If

    End Sub

    ''' <summary>
    ''' Defines the header cache keyed by store and sale code. NEW marks rows created during this
    ''' read; it defaults to 0, and FncTOKBI_Check adds rows with NEW 1.
    ''' </summary>
    Private Sub SubDatatable_Tokbi()
        Dim cols(1) As DataColumn

        cols(0) = gdtbTOKNM.Columns.Add("TENPO", GetType(Integer))
        cols(1) = gdtbTOKNM.Columns.Add("CD", GetType(Integer))

        gdtbTOKNM.Columns("TENPO").DefaultValue = 0
        gdtbTOKNM.Columns("CD").DefaultValue = 0

        gdtbTOKNM.PrimaryKey = cols

        gdtbTOKNM.Columns.Add("NM", GetType(String))
        gdtbTOKNM.Columns.Add("SDATE", GetType(Integer))
        gdtbTOKNM.Columns.Add("EDATE", GetType(Integer))
        gdtbTOKNM.Columns.Add("STIME", GetType(Integer))
        gdtbTOKNM.Columns.Add("ETIME", GetType(Integer))
        gdtbTOKNM.Columns.Add("NEW", GetType(Integer))

        gdtbTOKNM.Columns("NM").DefaultValue = ""
        gdtbTOKNM.Columns("SDATE").DefaultValue = 0
        gdtbTOKNM.Columns("EDATE").DefaultValue = 0
        gdtbTOKNM.Columns("STIME").DefaultValue = 0
        gdtbTOKNM.Columns("ETIME").DefaultValue = 0
        gdtbTOKNM.Columns("NEW").DefaultValue = 0

    End Sub

    ''' <summary>
    ''' Empties the cache and reloads it for the company, so each read starts from the database
    ''' state.
    ''' </summary>
    Private Sub subTOKBI_Table_get()

        gdtbTOKNM.Clear()

        With gobjToknm
            .mintKaisya = gintIni会社
            .fncSQL_DataTable_Index_Get_1(gdtbTOKNM)

        End With

    End Sub

    ''' <summary>
    ''' Matches a row's store and code against the header cache. An unknown pair adds a NEW row, so
    ''' later lines with the same pair are compared with this first line's dates and times.
    ''' </summary>
    Private Function FncTOKBI_Check(ByVal intLine As Integer) As Boolean
        Dim row As DataRow
        Dim objkey(1) As Object

        Dim rowNew As DataRow


        FncTOKBI_Check = True

        objkey(0) = gudtTOKBI(intLine).mintTENPO
        objkey(1) = gudtTOKBI(intLine).mintCD

        row = gdtbTOKNM.Rows.Find(objkey)

        ' Only error-free rows create a header, so a rejected first line does not fix the dates
        ' for the lines that follow.
        If row Is Nothing Then
            If gudtTOKBI(intLine).mintERR = 0 Then

                rowNew = gdtbTOKNM.NewRow()
                rowNew("TENPO") = gudtTOKBI(intLine).mintTENPO
                rowNew("CD") = gudtTOKBI(intLine).mintCD

                rowNew("NM") = gudtTOKBI(intLine).mstrName
                rowNew("SDATE") = gudtTOKBI(intLine).mintSDate
                rowNew("EDATE") = gudtTOKBI(intLine).mintEDate
                rowNew("STIME") = gudtTOKBI(intLine).mintSTime
                rowNew("ETIME") = gudtTOKBI(intLine).mintETime
                rowNew("NEW") = 1
                gdtbTOKNM.Rows.Add(rowNew)

            End If

        Else

            ' For an existing header, the row takes the header's name, overriding the CSV or
            ' screen name.
            If gudtTOKBI(intLine).mstrName <> CStr(row("NM")) Then
                gudtTOKBI(intLine).mstrName = row("NM")

            End If

            ' ElseIf reports only the first differing field, in the order start date, end date,
            ' start time and end time.
            If CInt(row("SDATE")) <> gudtTOKBI(intLine).mintSDate Then
                gudtTOKBI(intLine).mintERR = 1
                gudtTOKBI(intLine).mstrErr = gudtTOKBI(intLine).mstrErr & _
                                               ",差異開始日付(" & gudtTOKBI(intLine).mintSDate & ")"
            ElseIf CInt(row("EDATE")) <> gudtTOKBI(intLine).mintEDate Then
                gudtTOKBI(intLine).mintERR = 1
                gudtTOKBI(intLine).mstrErr = gudtTOKBI(intLine).mstrErr & _
                                               ",差異終了日付(" & gudtTOKBI(intLine).mintEDate & ")"
            ElseIf CInt(row("STIME")) <> gudtTOKBI(intLine).mintSTime Then
                gudtTOKBI(intLine).mintERR = 1
                gudtTOKBI(intLine).mstrErr = gudtTOKBI(intLine).mstrErr & _
                                               ",差異開始時間(" & gudtTOKBI(intLine).mintSTime & ")"
            ElseIf CInt(row("ETIME")) <> gudtTOKBI(intLine).mintETime Then
                gudtTOKBI(intLine).mintERR = 1
                gudtTOKBI(intLine).mstrErr = gudtTOKBI(intLine).mstrErr & _
                                               ",差異終了時間(" & gudtTOKBI(intLine).mintETime & ")"
            End If

        End If

        ' Returns False for any error on the row, including field errors recorded before this
        ' check.
        If gudtTOKBI(intLine).mintERR = 0 Then
        Else
            FncTOKBI_Check = False
        End If


    End Function

    ''' <summary>
    ''' Selects the whole text of the clicked box. sender must be a TextBox.
    ''' </summary>
    Private Sub subTextBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        CType(sender, TextBox).SelectAll()

    End Sub

    ''' <summary>
    ''' Reuses the common write dialog with a PDF filter to choose the PDF target, always starting
    ''' from the ini PDF folder, and returns the dialog status for F7.
    ''' </summary>
    Private Function subPDFFile_Out() As Integer

        Dim intRTN As Integer


        gobjCommDB.mstrCSV_Write_Title = _
            Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & _
            "ＰＤＦ書出し"

        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH

        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", "", 1, -1), " ", "", 1, -1) & _
                                            "_" & _
                                            gstrPGMID & _
                                            ".PDF"

        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"


        gobjCommDB.pfcCSV_Write_Main()

        intRTN = gobjCommDB.mintCSV_Write_Status

        If intRTN = 0 Then

            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(29, 29) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)

        ElseIf intRTN = 1 Then

            With gobjCommDB
                If .FncGET_MSG(22, 22) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)

        ElseIf intRTN = 2 Then

            With gobjCommDB
                If .FncGET_MSG(23, 23) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)

        Else

            ' メッセージ表示；
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            CntFP.cntsubFP_Disp(5)

        End If

        Return intRTN

    End Function

    ''' <summary>
    ''' Writes the accepted data inside one transaction: new headers first, then detail rows. It
    ''' commits only if both phases succeed, and the screen is reset only after a commit.
    ''' </summary>
    Private Sub sub実行処理()

        gblnInsert = chkNEW.Checked
        gblnUpdate = chkUPDATE.Checked

        ' gudtTOKBI.Length includes the unused slot 0, so the progress maximum is one more than
        ' the number of rows.
        gintTOKNM_Max = gdtbTOKNM.Rows.Count
        gintTOKBI_Max = gudtTOKBI.Length

        gintTOKNM_Co = 0
        gintTOKTR_Co = 0
        lblTOKNM_Co.Text = "0"
        lblTOKBI_Co.Text = "0"
        lblTOKNM_Co.Refresh()
        lblTOKBI_Co.Refresh()


        gobjTokbi.SubTAISYO_Check()

        ' The transaction is handed to both writers before any statement runs.
        mtrnOracle = mcnnMate.BeginTransaction

        gobjToknm.mtrnOracle = mtrnOracle
        gobjTokbi.mtrnOracle = mtrnOracle


        CntFP.mcntFPintPbar(0) = gintTOKNM_Max + gintTOKBI_Max
        CntFP.mcntFPintPbar(1) = 0
        CntFP.cntsubFP_Disp(6)

        If Fnc実行処理_TOKNM_Main() = True Then
            If Fnc実行処理_TOKBI_Main() = True Then

                mtrnOracle.Commit()
                MsgBox("実行処理を終了しました。")
                sub画面初期化()


            Else
                mtrnOracle.Rollback()
                MsgBox("実行中にエラーが発生しました。")

            End If

        Else

            mtrnOracle.Rollback()
            MsgBox("実行中にエラーが発生しました。")


        End If

    End Sub

    ''' <summary>
    ''' Inserts the header rows created during the read (NEW 1), only when new rows are enabled.
    ''' Each insert is logged, and the first failure returns False.
    ''' </summary>
    Private Function Fnc実行処理_TOKNM_Main() As Boolean
        Dim row As DataRow
        Dim strSQL As String

        Dim blnFnc_KEY As Boolean

        Dim i As Integer
        Dim intI As Integer

        blnFnc_KEY = True

        intI = gdtbTOKNM.Rows.Count - 1


        If gblnInsert = True Then

            For i = 0 To intI
                CntFP.mcntFPintPbar(1) = i
                CntFP.cntsubFP_Disp(6)
                Me.Refresh()

                row = gdtbTOKNM.Rows(i)

                ' Rows loaded from the database keep NEW at its default of 0 and are not inserted
                ' again.
                If row("NEW") = 1 Then
                    strSQL = ""
                    With gobjToknm

                        .sub特売名_Clear_All()


                        .mintKaisya = gintIni会社
                        .mintTenpo = row("TENPO")
                        .mintCd = row("CD")

                        .mudtTOKNM(0).mintSTRDATE = row("SDATE")
                        .mudtTOKNM(0).mintENDDATE = row("EDATE")
                        .mudtTOKNM(0).mintSTRTIME = row("STIME")
                        .mudtTOKNM(0).mintENDTIME = row("ETIME")

                        .mudtTOKNM(0).mstrNM = row("NM")

                        .mudtTOKNM(0).mintTNMTNO = gintIni端末
                        .mudtTOKNM(0).mstrPGMID = gstrPGMID


                        .SubInsertSQL(strSQL)

                        If .FncSQL_Write_Exec_NO(strSQL) = True Then

                            gobjCommDB.psbログ出力(gstrPGMID & " ,特売登録  ,店舗 : " & Format(.mintTenpo, "#0") & " ,特売番号 : " & Format(.mintCd, "#0") & " ,追加登録しました。")

                        Else
                            Fnc実行処理_TOKNM_Main = False
                            Exit Function
                        End If

                    End With

                    gintTOKNM_Co = gintTOKNM_Co + 1
                    lblTOKNM_Co.Text = Format(gintTOKNM_Co, "#0")
                    lblTOKNM_Co.Refresh()


                End If

            Next


        End If

        Return blnFnc_KEY

    End Function


    ''' <summary>
    ''' Writes every error-free row. New rows are written only with gblnInsert and existing rows
    ''' only with gblnUpdate, and the loop stops at the first failure.
    ''' </summary>
    Private Function Fnc実行処理_TOKBI_Main() As Boolean
        Dim blnFnc_KEY As Boolean
        Dim intI As Integer
        blnFnc_KEY = True


        For intI = 1 To gudtTOKBI.Length - 1
            ' Progress continues from where the header phase left off.
            CntFP.mcntFPintPbar(1) = gintTOKNM_Max + intI
            CntFP.cntsubFP_Disp(6)
            CntFP.Refresh()

            If gudtTOKBI(intI).mintERR <> 0 Then

            Else

                With gobjTokbi

                    ReDim .mudtM(0)


                    .mintKaisya = gintIni会社
                    .mintTenpo = gudtTOKBI(intI).mintTENPO
                    .mintCd = gudtTOKBI(intI).mintCD
                    .mlngJAN = gudtTOKBI(intI).mlngJAN

                    .mudtM(0).intSTRDATE = gudtTOKBI(intI).mintSDate
                    .mudtM(0).intENDDATE = gudtTOKBI(intI).mintEDate
                    .mudtM(0).intSTRTIME = gudtTOKBI(intI).mintSTime
                    .mudtM(0).intENDTIME = gudtTOKBI(intI).mintETime

                    .mudtM(0).decUKIN = gudtTOKBI(intI).mdecUkin
                    .mudtM(0).decDKIN = gudtTOKBI(intI).mdecDkin
                    .mudtM(0).intMIX = gudtTOKBI(intI).mintMix
                    .mudtM(0).intTAISYO = gudtTOKBI(intI).mintTAISYO
                    .mudtM(0).intDELFLAG = gudtTOKBI(intI).mintDelete

                    .mintTNMTNO = gintIni端末
                    .mstrPGMID = gstrPGMID


                    If gblnInsert = True Then
                        If gudtTOKBI(intI).mblnNew = True Then
                            blnFnc_KEY = Fnc実行処理_TOKBI_Sub(intI)
                        End If
                    End If

                    If gblnUpdate = True Then
                        If gudtTOKBI(intI).mblnNew = False Then
                            blnFnc_KEY = Fnc実行処理_TOKBI_Sub(intI)
                        End If
                    End If
                    If blnFnc_KEY = False Then Exit For
                    ' Also true while the counter is still 0, so the label refreshes until the
                    ' first row is written.
                    If gintTOKTR_Co Mod 100 = 0 Then
                        lblTOKBI_Co.Text = Format(gintTOKTR_Co, "#,##0")
                        lblTOKBI_Co.Refresh()
                    End If

                End With

            End If

        Next

        lblTOKBI_Co.Text = Format(gintTOKTR_Co, "#,##0")
        lblTOKBI_Co.Refresh()

        ' A summary is logged only when the loop finished without error.
        If blnFnc_KEY = True Then
            gobjCommDB.psbログ出力(gstrPGMID & " ,特売登録ＴＲに  ," & Format(gintTOKTR_Co, "#0") & " 件追加登録しました。")

        End If

        Return blnFnc_KEY


    End Function

    ''' <summary>
    ''' Counts the row, writes it through Fnc実行処理_TOKBI_GO, and, when 対象外 is 0, also through
    ''' Fnc実行処理_STOKBI_GO.
    ''' </summary>
    Private Function Fnc実行処理_TOKBI_Sub(ByVal intI As Integer) As Boolean
        Dim blnFnc_KEY As Boolean

        blnFnc_KEY = True

        gintTOKTR_Co = gintTOKTR_Co + 1

        If Fnc実行処理_TOKBI_GO(intI) = True Then
            If gudtTOKBI(intI).mintTAISYO = 0 Then
                If Fnc実行処理_STOKBI_GO(intI) = True Then

                Else
                    blnFnc_KEY = False
                End If
            End If
        Else
            blnFnc_KEY = False
        End If

        Return blnFnc_KEY

    End Function


    ''' <summary>
    ''' Runs the statement from SubCSV_Delate_SQL(False), then, unless the row's delete flag is set,
    ''' the statement from SubCSV_Insert_SQL(False). A delete-flagged row therefore only runs the
    ''' first statement.
    ''' </summary>
    Private Function Fnc実行処理_TOKBI_GO(ByVal intI As Integer) As Boolean

        Dim blnFnc_KEY As Boolean

        blnFnc_KEY = True

        With gobjTokbi

            ' mstrSQL is reset to empty before each builder call.
            .mstrSQL = ""
            .SubCSV_Delate_SQL(False)

            If .FncSQL_Write_Exec_NO() = True Then
                If gudtTOKBI(intI).mintDelete = 0 Then
                    .mstrSQL = ""
                    .SubCSV_Insert_SQL(False)

                    blnFnc_KEY = .FncSQL_Write_Exec_NO()

                End If

            Else
                blnFnc_KEY = False
            End If

        End With


        Return blnFnc_KEY

    End Function

    ''' <summary>
    ''' Same delete-then-insert pair with the True argument, run for every row whose 対象外 is 0.
    ''' </summary>
    Private Function Fnc実行処理_STOKBI_GO(ByVal intI As Integer) As Boolean

        Dim blnFnc_KEY As Boolean

        blnFnc_KEY = True

        With gobjTokbi

            .mstrSQL = ""
            .SubCSV_Delate_SQL(True)

            If .FncSQL_Write_Exec_NO() = True Then

                .mstrSQL = ""
                .SubCSV_Insert_SQL(True)

                If .FncSQL_Write_Exec_NO() = True Then
                Else
                    blnFnc_KEY = False
                End If


            Else
                blnFnc_KEY = False
            End If

        End With


        Return blnFnc_KEY

    End Function


    ''' <summary>
    ''' Returns the screen to its start state: labels from the definition, cleared inputs and
    ''' counts, inputs enabled only for screen-sourced fields, no stores chosen, and only the start
    ''' keys enabled.
    ''' </summary>
    Public Sub sub画面初期化()

        If gudt項目Data(2).intFlag = 1 Then
            btnTenpo.Visible = False
            lblTenpoNM.Visible = False
        End If


        lblTiTle.Text = gstrMT0580Title.Trim


        ' The labels test for exactly 1, while FncCSV_File_Cheak tests for any value above 0.
        If gint1LineFlag = 1 Then

            If gstr種別 = "" Then
                lbl種別.Text = "種別の行があります。"

            Else
                lbl種別.Text = "種別の行があります。種別は : " & gstr種別 & " です。 "
            End If

        Else
            lbl種別.Text = "種別の行はありません。"
        End If

        If gint2LineFlag = 1 Then
            lblヘッド.Text = "ヘッドの行があります。"

        Else
            lblヘッド.Text = "ヘッドの行はありません。"
        End If


        txtCSV_File.Text = ""
        lblRead_Co.Text = ""
        lblOK_Co.Text = ""
        lblNG_Co.Text = ""
        lblTenpoNM.Text = ""

        lblTOKNM_Co.Text = ""
        lblTOKBI_Co.Text = ""

        txt特売.Text = ""
        txt特売名.Text = ""
        Txt開始日付.Text = ""
        Txt終了日付.Text = ""
        txt開始時間.Text = ""
        txt終了時間.Text = ""

        ' The store button and label are shown by default and hidden again when stores come from
        ' the CSV.
        btnTenpo.Visible = True
        lblTenpoNM.Visible = True

        If gudt項目Data(2).intFlag = 1 Then
            btnTenpo.Visible = False
            lblTenpoNM.Visible = False

        End If

        ' Inputs are unlocked after an F11 lock, then relocked for items whose Flag is 1 (taken
        ' from the CSV).
        txt特売.Enabled = True
        txt特売名.Enabled = True
        Txt開始日付.Enabled = True
        Txt終了日付.Enabled = True
        txt開始時間.Enabled = True
        txt終了時間.Enabled = True

        If gudt項目Data(3).intFlag = 1 Then
            txt特売.Enabled = False
        End If

        If gudt項目Data(8).intFlag = 1 Then
            txt特売名.Enabled = False
        End If

        If gudt項目Data(4).intFlag = 1 Then
            Txt開始日付.Enabled = False
        End If

        If gudt項目Data(5).intFlag = 1 Then
            Txt終了日付.Enabled = False
        End If

        If gudt項目Data(6).intFlag = 1 Then
            txt開始時間.Enabled = False
        End If

        If gudt項目Data(7).intFlag = 1 Then
            txt終了時間.Enabled = False
        End If

        ' Clears the picker's selection and gintTenpo_max together, so a new read cannot reuse the
        ' previous stores.
        gFrm店舗選択.mstr名称 = "対象店舗自由"
        gFrm店舗選択.subProc_Ｇ全解除()
        gintTenpo_max = 0
        btnTenpo.Enabled = True

        ' Start state: end, cancel, view definition, search, operator, settings and change
        ' definition are on. Read, execute and the error outputs are off.
        Fkey(1) = True
        Fkey(3) = True
        Fkey(5) = False
        Fkey(6) = False
        Fkey(7) = False
        Fkey(8) = False
        Fkey(10) = False
        Fkey(9) = True
        Fkey(11) = True
        Fkey(12) = False
        Fkey(13) = True
        Fkey(17) = True
        Fkey(21) = True

        subFkey_Function()

        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        CntFP.mcntFPintPbar(0) = 0
        CntFP.mcntFPintPbar(1) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

End Class
