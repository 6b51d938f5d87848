''' <summary>
''' 本プログラムの設定（CSV 読込・書出フォルダ、ＰＤＦフォルダ、プリンター）
''' グローバルの値を表示し、F12 確定でグローバルと gobjCommDB.Xml初期設定 へ書き戻す
''' （終了時の psb共通終了 で INI に保存される）。F1 戻るは保存せずに閉じる。
''' </summary>
Public Class FrmMT0580_設定
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F1 maps to index 1 and F12 to index 12, through the KeyDown conversion below. These
    ''' constants must keep the numbers that cntFkey_Down passes back to CntFP_cntFkey_Down.
    ''' </summary>
    Private Const C_F戻る As Integer = 1
    Private Const C_F確定 As Integer = 12

    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Private txtCSV_READ_PATH As NnsTextBox.NnsTextBox
    Private chkCSV_READ_Last As CheckBox
    Private txtCSV_WRITE_PATH As NnsTextBox.NnsTextBox
    Private chkCSV_WRITE_Last As CheckBox
    Private txtPDF_PATH As NnsTextBox.NnsTextBox
    Private txtプリンター As NnsTextBox.NnsTextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False   'Text は設定しない（Mono では見出し分だけクライアント領域が縮み、F キー欄が切れる）
        Me.ClientSize = New System.Drawing.Size(1011, 430)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.KeyPreview = True

        CntHP = New cntHaedPanel.cntHeadPanel
        CntHP.SetBounds(0, 0, 1012, 100)
        CntFP = New cntFkeyPanel.cntFkeyPanel
        CntFP.SetBounds(0, 330, 1011, 100)
        CntHP.TabStop = False
        CntFP.TabStop = False
        Me.Controls.Add(CntHP)
        Me.Controls.Add(CntFP)

        txtCSV_READ_PATH = fnc行_Add(0, "ＣＳＶ読込フォルダ")
        chkCSV_READ_Last = fncChk_Add(0, "前回のフォルダから開く")
        txtCSV_WRITE_PATH = fnc行_Add(1, "ＣＳＶ書出フォルダ")
        chkCSV_WRITE_Last = fncChk_Add(1, "前回のフォルダへ書出す")
        txtPDF_PATH = fnc行_Add(2, "ＰＤＦフォルダ")
        txtプリンター = fnc行_Add(3, "プリンター")

        Me.ResumeLayout(False)
    End Sub

    ''' <summary>項目名ラベルと入力欄（文字、200 バイトまで）を intRow 行目に置く</summary>
    Private Function fnc行_Add(ByVal intRow As Integer, ByVal strName As String) As NnsTextBox.NnsTextBox
        Dim lbl As New Label
        Dim txt As New NnsTextBox.NnsTextBox
        ' Rows sit 50 px apart from y=125, so row 3 (printer) starts at y=275. That ends above the
        ' function-key panel placed at y=330.
        lbl.SetBounds(30, 125 + intRow * 50, 200, 26)
        lbl.Text = strName & " :"
        lbl.TextAlign = ContentAlignment.MiddleRight
        txt.SetBounds(240, 124 + intRow * 50, 480, 26)
        txt.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.文字
        txt.NnsMaxByte = 200
        txt.NnsNextFocus = True
        ' Text boxes take even tab indexes (10+2r) and the checkboxes on the same row take the
        ' next odd one (11+2r). Tab therefore goes row 0 text 10, row 0 check 11, row 1 text 12,
        ' and so on.
        txt.TabIndex = 10 + intRow * 2
        Me.Controls.Add(lbl)
        Me.Controls.Add(txt)
        Return txt
    End Function

    Private Function fncChk_Add(ByVal intRow As Integer, ByVal strName As String) As CheckBox
        Dim chk As New CheckBox
        chk.SetBounds(740, 124 + intRow * 50, 260, 26)
        chk.Text = strName
        chk.TabIndex = 11 + intRow * 2
        Me.Controls.Add(chk)
        Return chk
    End Function

    Private Sub FrmMT0580_設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()

        CntHP.mcntHP_NAME(0) = gstrName & "　設定"
        CntHP.mcntHP_Disp()

        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(C_F戻る) = True
        CntFP.mcntFPstrL_NAME(C_F戻る) = "F1"
        CntFP.mcntFPstrB_NAME(C_F戻る) = "戻る"
        CntFP.mcntFPcolBColor(C_F戻る) = Color.LightCoral
        CntFP.mcntFPcolFColor(C_F戻る) = Color.Black

        CntFP.mcntFPintF_FUNC(C_F確定) = True
        CntFP.mcntFPstrL_NAME(C_F確定) = "F12"
        CntFP.mcntFPstrB_NAME(C_F確定) = "確定"
        CntFP.mcntFPcolBColor(C_F確定) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(C_F確定) = Color.DarkGreen
        CntFP.cntsubFP_Disp(1)

        ' Only the flag value 1 shows as checked; 0 or any other stored value shows unchecked.
        txtCSV_READ_PATH.Text = gstrIniCSV_READ_PATH
        chkCSV_READ_Last.Checked = (gintIniCSV_READ_Last = 1)
        txtCSV_WRITE_PATH.Text = gstrIniCSV_WRITE_PATH
        chkCSV_WRITE_Last.Checked = (gintIniCSV_WRITE_Last = 1)
        txtPDF_PATH.Text = gstrIniPDF_PATH
        txtプリンター.Text = gstrIniプリンター
        txtCSV_READ_PATH.Focus()
    End Sub

    Private Sub FrmMT0580_設定_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' Keys.F1 to Keys.F12 are consecutive key codes, so subtracting (F1 - 1) gives 1 to
            ' 12. For example, F12 gives 12, which equals C_F確定.
            CntFP.cntFkey_Down_Chk(e.KeyCode - (Keys.F1 - 1))
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            ' F1 closes without writing anything back, so edits on the screen are discarded.
            Case C_F戻る
                Me.Close()

            Case C_F確定
                ' The values must be stored before Close, because the controls are read inside
                ' Sub確定処理.
                Sub確定処理()
                Me.Close()
        End Select
    End Sub

    ''' <summary>画面の値をグローバルと初期設定（終了時に INI へ保存）へ書き戻す</summary>
    Private Sub Sub確定処理()
        ' Leading and trailing spaces are dropped, so a field holding only blanks is stored as an
        ' empty string.
        gstrIniCSV_READ_PATH = txtCSV_READ_PATH.Text.Trim
        gintIniCSV_READ_Last = If(chkCSV_READ_Last.Checked, 1, 0)
        gstrIniCSV_WRITE_PATH = txtCSV_WRITE_PATH.Text.Trim
        gintIniCSV_WRITE_Last = If(chkCSV_WRITE_Last.Checked, 1, 0)
        gstrIniPDF_PATH = txtPDF_PATH.Text.Trim
        gstrIniプリンター = txtプリンター.Text.Trim

        With gobjCommDB.Xml初期設定
            .XmlCSV_READ_PATH = gstrIniCSV_READ_PATH
            ' The XML settings hold the flags as text, so 1 and 0 are written as "1" and "0".
            .XmlCSV_READ_Last = CStr(gintIniCSV_READ_Last)
            .XmlCSV_WRITE_PATH = gstrIniCSV_WRITE_PATH
            .XmlCSV_WRITE_Last = CStr(gintIniCSV_WRITE_Last)
            .XmlPDF_PATH = gstrIniPDF_PATH
            .Xmlプリンター = gstrIniプリンター
        End With
    End Sub

End Class
