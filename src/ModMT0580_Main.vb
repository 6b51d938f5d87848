Option Strict Off
Option Explicit On

''' <summary>
''' MT0580 特売CSV取込 の共通モジュール（グローバル変数・構造体・起動処理）
''' </summary>
Public Module ModMT0580_Main

    '********************************************************************************
    '   構造体
    '********************************************************************************
    ''' <summary>画面定義の項目（0:タイトル 2～14:各項目）</summary>
    Public Structure udt項目Data
        Dim strDummy As String
        Dim strName As String
        Dim intFlag As Integer
        Dim intColam As Integer
        Dim intCheck As Integer
        Dim intNumeric As Integer
        Dim intZero As Integer
        Dim intByte As Integer
    End Structure

    ''' <summary>帳票ヘッダー項目名</summary>
    Public Structure udt帳票ヘッダー項目Data
        Dim mstrHeaderNm1 As String
        Dim mstrHeaderNm2 As String
        Dim mstrHeaderNm3 As String
        Dim mstrHeaderNm4 As String
        Dim mstrHeaderNm5 As String
        Dim mstrHeaderNm6 As String
        Dim mstrHeaderNm7 As String
        Dim mstrHeaderNm8 As String
        Dim mstrHeaderNm9 As String
        Dim mstrHeaderNm10 As String
        Dim mstrHeaderNm11 As String
        Dim mstrHeaderNm12 As String
        Dim mstrHeaderNm13 As String
        Dim mstrHeaderNm14 As String
        Dim mstrHeaderNm15 As String
        Dim mstrHeaderNm16 As String
        Dim mstrHeaderNm17 As String
        Dim mstrHeaderNm18 As String
        Dim mstrHeaderNm19 As String
        Dim mstrHeaderNm20 As String
        Dim mstrHeaderNm21 As String
        Dim mstrHeaderNm22 As String
        Dim mstrHeaderNm23 As String
        Dim mstrHeaderNm24 As String
        Dim mstrHeaderNm25 As String
        Dim mstrHeaderNm26 As String
        Dim mstrHeaderNm27 As String
        Dim mstrHeaderNm28 As String
        Dim mstrHeaderNm29 As String
        Dim mstrHeaderNm30 As String
    End Structure

    ''' <summary>CSV 1行（店舗ごと）の取込データ</summary>
    Public Structure udtTOKBI
        Dim mintCSVLine As Integer
        Dim mintKAISYA As Integer
        Dim mintTENPO As Integer
        Dim mintCD As Integer
        Dim mstrName As String
        Dim mintSDate As Integer
        Dim mintEDate As Integer
        Dim mintSTime As Integer
        Dim mintETime As Integer
        ''' <summary>
        ''' A 13-digit JAN code does not fit in Integer, whose maximum is 2,147,483,647 (10 digits),
        ''' so Long is used.
        ''' </summary>
        Dim mlngJAN As Long
        ''' <summary>
        ''' Decimal keeps amounts exact, without binary floating-point rounding.
        ''' </summary>
        Dim mdecUkin As Decimal
        Dim mdecDkin As Decimal
        Dim mintMix As Integer
        Dim mintTAISYO As Integer
        Dim mintDelete As Integer
        Dim mblnNew As Boolean
        Dim mintERR As Integer
        Dim mstrErr As String
    End Structure

    '********************************************************************************
    '   プログラム情報
    '********************************************************************************
    Public gstrPGMID As String
    ''' <summary>
    ''' Set in sub起動準備 and shown in the header of the settings form and the error-list form.
    ''' </summary>
    Public gstrName As String
    Public gstrVER As String
    Public gstrAPL_PATH As String

    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer

    '********************************************************************************
    '   初期設定（INI）
    '********************************************************************************
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    ''' <summary>
    ''' The settings form reads and writes this path and its _Last flag, where 1 means checked and 0
    ''' unchecked.
    ''' </summary>
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    ''' <summary>
    ''' Stored as 1 or 0 by the settings form; any value other than 1 is shown there as unchecked.
    ''' </summary>
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    ''' <summary>
    ''' mFrmRptPrint uses the parent of this folder as the base for print output; when it is empty,
    ''' the program folder is used instead.
    ''' </summary>
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    ''' <summary>
    ''' Used by mFrmRptPrint only when gstrPrinterNm is empty.
    ''' </summary>
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
    Public gintIni下代表示 As Integer
    Public gintIniTotalPage As Integer

    '********************************************************************************
    '   画面定義
    '********************************************************************************
    Public gudt項目Data(14) As udt項目Data
    ''' <summary>
    ''' A bound of (0) gives exactly one element, at index 0.
    ''' </summary>
    Public gudt帳票ヘッダー項目Data(0) As udt帳票ヘッダー項目Data
    Public gstrMT0580Title As String
    Public gHeaderTitle As String
    Public gint1LineFlag As Integer
    Public gint2LineFlag As Integer
    Public gstr種別 As String
    Public gintMax_colam As Integer
    ''' <summary>
    ''' mFrmRptPrint prints to this printer name first and falls back to gstrIniプリンター when it is
    ''' empty.
    ''' </summary>
    Public gstrPrinterNm As String

    '定義変更画面のコントロール配列（1～14）
    Public glblM(14) As Label
    ''' <summary>
    ''' Declared with upper bound 14, so index 0 exists but the screen uses 1 to 14.
    ''' </summary>
    Public gChkT(14) As CheckBox
    Public gtxtC(14) As NnsTextBox.NnsTextBox
    Public gchkM(14) As CheckBox

    Public gobjReadFD As OpenFileDialog
    Public gobjWriteFD As SaveFileDialog

    '********************************************************************************
    '   取込処理
    '********************************************************************************
    Public gstrCSV_File_Name As String
    Public gintCSV_File_Co As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is sized with ReDim.
    ''' </summary>
    Public gudtTOKBI() As udtTOKBI
    Public gintLine As Integer
    Public gintCSVLine As Integer
    Public gintOK_Co As Integer
    Public gintNG_Co As Integer

    ''' <summary>
    ''' Unsized like gudtTOKBI; it has no elements until ReDim.
    ''' </summary>
    Public gintTenpo() As Integer
    Public gintTenpo_max As Integer

    Public gblnInsert As Boolean
    Public gblnUpdate As Boolean
    Public gintTOKNM_Max As Integer
    Public gintTOKBI_Max As Integer
    Public gintTOKNM_Co As Integer
    Public gintTOKTR_Co As Integer

    ''' <summary>
    ''' Selects the mode of mFrmRptPrint: 1 shows on screen, 2 prints, 3 writes a PDF. Any other
    ''' value closes that form without output.
    ''' </summary>
    Public gintPrintType As Integer
    ''' <summary>
    ''' mFrmRptPrint points this at its own function-key panel just before running the report, so it
    ''' is Nothing until that form is first shown.
    ''' </summary>
    Public gcntFP As cntFkeyPanel.cntFkeyPanel

    Public gdtbTenpo As DataTable
    Public gdtbTanto As DataTable
    Public gdtbTOKNM As DataTable

    '********************************************************************************
    '   ファンクションキーの色（B:背景 F:文字）
    '********************************************************************************
    Public gcolBフリー As Color = Color.LightSkyBlue
    Public gcolFフリー As Color = Color.Black
    Public gcolB新規 As Color = Color.LightGreen
    Public gcolF新規 As Color = Color.Black
    Public gcolB変更 As Color = Color.Khaki
    Public gcolF変更 As Color = Color.Black
    Public gcolB削除 As Color = Color.LightSalmon
    Public gcolF削除 As Color = Color.Black
    Public gcolB印字 As Color = Color.Plum
    Public gcolF印字 As Color = Color.Black

    '********************************************************************************
    '   共通オブジェクト
    '********************************************************************************
    Public mcnnMate As New System.Data.OracleClient.OracleConnection

    Public gobjCommDB As clsCommDB.mclsCommDB
    Public gobjTenpo As clsTENPO.mclsTENPO
    Public gobjTanto As clsTANTO.mclsTANTO
    Public gobjSystm As clsSYSTM.mclsSYSTM
    Public gobjSyohn As clsSYOHN.mclsSYOHN
    Public gobjToknm As clsTOKNM.mclsTOKNM
    Public gobjTokbi As clsTOKBI.mclsTOKBI
    Public gobjMixmt As clsMIXMT.mclsMIXMT
    Public gFrm店舗選択 As frm店舗選択.mfrm店舗選択
    Public gobjPassWord As frmPassWord.mfrmPassWord
    Public gobjJan As clsJAN.mclsJAN

    ''' <summary>起動準備：プログラム情報の設定と共通オブジェクトの生成（メイン画面の表示前）</summary>
    Public Sub sub起動準備()
        ' Must run before any form is created, because the forms read gstrName and gobjCommDB.
        gstrPGMID = "MT0580"
        gstrName = "特売ＣＳＶ取込"

        gdtbTenpo = New DataTable
        gdtbTanto = New DataTable
        gdtbTOKNM = New DataTable

        gobjCommDB = New clsCommDB.mclsCommDB
        gobjTenpo = New clsTENPO.mclsTENPO
        gobjTanto = New clsTANTO.mclsTANTO
        gobjSystm = New clsSYSTM.mclsSYSTM
        gobjSyohn = New clsSYOHN.mclsSYOHN
        gobjToknm = New clsTOKNM.mclsTOKNM
        gobjTokbi = New clsTOKBI.mclsTOKBI
        gobjMixmt = New clsMIXMT.mclsMIXMT
        gFrm店舗選択 = New frm店舗選択.mfrm店舗選択
        gobjPassWord = New frmPassWord.mfrmPassWord
        gobjJan = New clsJAN.mclsJAN
    End Sub

    Public Sub Main()
        ' Both calls must come before the first window is created;
        ' SetCompatibleTextRenderingDefault throws if a window already exists.
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' Globals and shared objects are prepared here so they exist before the main form's
        ' constructor runs.
        sub起動準備()

        ' Blocks until the main form closes, then Main returns and the program ends.
        Application.Run(New mFrmMT0580)
    End Sub

End Module
