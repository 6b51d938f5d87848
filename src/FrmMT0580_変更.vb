' A dialog form edits a column-mapping definition: a title, a type name, two line flags and, for
' rows 2 to 14, an "in use" check, a column number and a second check per item. It works on
' module-level globals (gudt項目Data, gstrMT0580Title, gint1LineFlag, gint2LineFlag, gstr種別) and on
' the control arrays glblM, gChkT, gtxtC and gchkM that Load fills, so Load must run before
' anything indexes them. Function keys arrive through CntFP. F8 reads an XML file into mXml画面定義,
' then into the globals, then onto the screen. F9 patches the loaded records with screen values
' and serializes them. F12 validates and copies the screen into the globals, while F3 and F5
' change only the screen.
Imports MT0580.ModMT0580_Main
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

Public Class FrmMT0580_変更
    ''' <summary>
    ''' Read-only mode, read when the form is shown: it disables every F-key but F1 and every input
    ''' control, so it must be set before Shown fires.
    ''' </summary>
    Public gblnRead_only As Boolean
    ''' <summary>
    ''' Result flag for whoever opened the form: False when F1 closes it, True only after F12 has
    ''' validated and committed the screen.
    ''' </summary>
    Public gblnSetFlag As Boolean
    ' ''Xml書出し形式
    ' ''XmlConfig.xml


    Public mXml画面定義 As New XmlData
    Public mstr画面定義_File As String = "\INI\MT0580_商品CSV取込.xml"
    ''' <summary>
    ''' Full path of the last definition file opened by F8, set in Fnc定義_File_Read.
    ''' </summary>
    Public mstrXml画面定義_File As String
    ''' <summary>
    ''' Definition files are written and read with this same encoding; Fnc文字列 also truncates by
    ''' Shift_JIS byte counts.
    ''' </summary>
    Public Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    ''' <summary>
    ''' One serializer for XmlData, shared by save and load so both use the same element layout.
    ''' </summary>
    Public serializer As New XmlSerializer(GetType(XmlData))


    ''' <summary>
    ''' Enabled state per F-key slot 1 to 24 (slot 0 unused), pushed to CntFP by subFkey_Function.
    ''' </summary>
    Private Fkey(24) As Boolean
    ''' <summary>
    ''' Scratch record shared by SubXml書出し_Set and SubXML_1line_Head: the setter splits a record
    ''' into it and patches fields, then the head writer joins whatever it currently holds.
    ''' </summary>
    Private mstrdata() As String
    ''' <summary>
    ''' Highest item row; rows 2 to mintMax hold the items, row 1 exists in the arrays but is
    ''' skipped by display, commit and validation.
    ''' </summary>
    Private mintMax As Integer = 14

    ''' <summary>
    ''' Each constant is both the CntFP slot and the F-key number, matching the F1-based slot
    ''' numbering in KeyDown.
    ''' </summary>
    Private Const C_F戻る As Integer = 1
    Private Const C_F中止 As Integer = 3
    Private Const C_F初期化 As Integer = 5
    Private Const C_F読込 As Integer = 8
    Private Const C_F書出 As Integer = 9
    Private Const C_F確定 As Integer = 12


    ''' <summary>
    ''' Binds the designer controls into 1-based module arrays so every other routine can address a
    ''' row by index; index 0 is left unset.
    ''' </summary>
    Private Sub FrmMT0580_変更_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ''Labelセット
        glblM(1) = lblM01
        glblM(2) = lblM02
        glblM(3) = lblM03
        glblM(4) = lblM04
        glblM(5) = lblM05
        glblM(6) = lblM06
        glblM(7) = lblM07
        glblM(8) = lblM08
        glblM(9) = lblM09
        glblM(10) = lblM10
        glblM(11) = lblM11
        glblM(12) = lblM12
        glblM(13) = lblM13
        glblM(14) = lblM14

        gChkT(1) = ChkT01
        gChkT(2) = ChkT02
        gChkT(3) = ChkT03
        gChkT(4) = ChkT04
        gChkT(5) = ChkT05
        gChkT(6) = ChkT06
        gChkT(7) = ChkT07
        gChkT(8) = ChkT08
        gChkT(9) = ChkT09
        gChkT(10) = ChkT10
        gChkT(11) = ChkT11
        gChkT(12) = chkT12
        gChkT(13) = ChkT13
        gChkT(14) = chkT14


        gtxtC(1) = TxtC01
        gtxtC(2) = TxtC02
        gtxtC(3) = TxtC03
        gtxtC(4) = TxtC04
        gtxtC(5) = TxtC05
        gtxtC(6) = TxtC06
        gtxtC(7) = TxtC07
        gtxtC(8) = TxtC08
        gtxtC(9) = TxtC09
        gtxtC(10) = TxtC10
        gtxtC(11) = TxtC11
        gtxtC(12) = Txtc12
        gtxtC(13) = TxtC13
        gtxtC(14) = txtC14


        gchkM(1) = ChkM01
        gchkM(2) = ChkM02
        gchkM(3) = ChkM03
        gchkM(4) = ChkM04
        gchkM(5) = ChkM05
        gchkM(6) = ChkM06
        gchkM(7) = ChkM07
        gchkM(8) = ChkM08
        gchkM(9) = ChkM09
        gchkM(10) = ChkM10
        gchkM(11) = ChkM11
        gchkM(12) = chkM12
        gchkM(13) = ChkM13
        gchkM(14) = chkM14

    End Sub

    ''' <summary>
    ''' Builds the header and F-key bar, then snapshots each slot's enabled state into Fkey before
    ''' sub処理開始 overrides six of them. Without the snapshot, slots not named here would be switched
    ''' off when subFkey_Function pushes Fkey back.
    ''' </summary>
    Private Sub FrmMT0580_変更_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


        CntHP.mcntHP_Init()   'Haeder
        CntFP.mcntFP_Init()   'F-Key

        'Haeder-Set
        CntHP.mcntHP_NAME(0) = "ＣＳＶ取込定義　設定"
        CntHP.mcntHP_Disp()

        'F-Key
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(C_F戻る) = True
        CntFP.mcntFPstrL_NAME(C_F戻る) = "F1"
        CntFP.mcntFPstrB_NAME(C_F戻る) = "戻る"
        CntFP.mcntFPcolBColor(C_F戻る) = Color.LightCoral
        CntFP.mcntFPcolFColor(C_F戻る) = Color.Black

        CntFP.mcntFPintF_FUNC(C_F中止) = True
        CntFP.mcntFPstrL_NAME(C_F中止) = "F3"
        CntFP.mcntFPstrB_NAME(C_F中止) = "中止"
        CntFP.mcntFPcolBColor(C_F中止) = Color.LightPink
        CntFP.mcntFPcolFColor(C_F中止) = Color.Red

        CntFP.mcntFPintF_FUNC(C_F読込) = True
        CntFP.mcntFPstrL_NAME(C_F読込) = "F8"
        CntFP.mcntFPstrB_NAME(C_F読込) = "読込"
        CntFP.mcntFPcolBColor(C_F読込) = gcolB新規
        CntFP.mcntFPcolFColor(C_F読込) = gcolF新規

        CntFP.mcntFPintF_FUNC(C_F書出) = True
        CntFP.mcntFPstrL_NAME(C_F書出) = "F9"
        CntFP.mcntFPstrB_NAME(C_F書出) = "書出"
        CntFP.mcntFPcolBColor(C_F書出) = gcolB削除
        CntFP.mcntFPcolFColor(C_F書出) = gcolF削除

        CntFP.mcntFPintF_FUNC(C_F初期化) = True
        CntFP.mcntFPstrL_NAME(C_F初期化) = "F5"
        CntFP.mcntFPstrB_NAME(C_F初期化) = "初期化"
        CntFP.mcntFPcolBColor(C_F初期化) = Color.LightGray
        CntFP.mcntFPcolFColor(C_F初期化) = Color.Black

        CntFP.mcntFPintF_FUNC(C_F確定) = True
        CntFP.mcntFPstrL_NAME(C_F確定) = "F12"
        CntFP.mcntFPstrB_NAME(C_F確定) = "確定"
        CntFP.mcntFPcolBColor(C_F確定) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(C_F確定) = Color.DarkGreen

        ' Copies all 24 slots, including ones this form never configures, so their state survives
        ' the later push-back.
        For ii As Integer = 1 To 24
            Fkey(ii) = CntFP.mcntFPintF_FUNC(ii)
        Next

        CntFP.cntsubFP_Disp(1)

        sub処理開始()


    End Sub

#Region ""


#Region "キーイベント"
    Private Sub FrmMT0580_変更_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'ファンクションキー
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            ' Subtracting Keys.F1 - 1 turns F1 to F12 into slots 1 to 12.
            CntFP.cntFkey_Down_Chk(e.KeyCode - (System.Windows.Forms.Keys.F1 - 1))
            Exit Sub
        End If
        '上下カーソルキー
        If e.KeyCode = Keys.Up Then
            ' ''アップキー
            If CInt(Me.ActiveControl.Tag) >= 3 Then
                ' The column boxes' Tag holds their row index, set in sub定義_Disp. Up and Down step
                ' through gtxtC by that index, rows 2 to mintMax (row 1 is hidden), and wrap.
                gtxtC(CInt(Me.ActiveControl.Tag) - 1).Focus()
            Else
                gtxtC(mintMax).Focus()
            End If
        ElseIf e.KeyCode = Keys.Down Then
            ' ''ダウンキー
            If CInt(Me.ActiveControl.Tag) < mintMax Then
                gtxtC(CInt(Me.ActiveControl.Tag) + 1).Focus()
            Else
                gtxtC(2).Focus()
            End If

        ElseIf e.KeyCode = Keys.Enter AndAlso CInt(Me.ActiveControl.Tag) > 0 Then
            ' ''Entryキー
            If gchkM(CInt(Me.ActiveControl.Tag)).Visible Then
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If

    End Sub

    Private Sub FrmMT0580_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp



    End Sub
#End Region

#Region "mcntfkey_Down"
    ''' <summary>
    ''' Dispatches F-key presses by slot number. F3 reloads the screen from the committed globals,
    ''' which discards unconfirmed edits. F12 commits and closes only when Fnc設定_Check passes.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case C_F戻る
                'ファンクション
                gblnSetFlag = False

                Me.Close()

            Case C_F中止
                'Ｆ3 中止
                sub定義_Disp()

            Case C_F読込
                'Ｆ8 読込
                Fnc定義検索処理_Main()
                Me.Refresh()

            Case C_F書出
                'Ｆ9 書出
                Fnc定義書出処理_Main()
                Me.Refresh()

            Case C_F初期化
                'Ｆ5 初期化
                sub初期化_Disp()
                Me.Refresh()

            Case C_F確定
                'Ｆ12 確定
                If Fnc設定_Check() Then
                    Sub確定処理()
                    gblnSetFlag = True

                    Me.Close()
                Else
                    MsgBox("定義エラーの為、確定できません。")
                End If

        End Select

    End Sub
#End Region

#End Region

#Region ""
    ''' <summary>
    ''' Clears only the screen, for rows 1 to mintMax: checks off and columns "0". The globals are
    ''' untouched until F12, so F3 can bring the committed values back.
    ''' </summary>
    Private Sub sub初期化_Disp()
        Dim ii As Integer

        For ii = 1 To mintMax
            gChkT(ii).Checked = False
            gtxtC(ii).Text = "0"
            gchkM(ii).Checked = False
        Next
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Checks the in-use rows. A column of 0 only warns and skips the row. Each later in-use row
    ''' with the same column asks OK/Cancel; OK keeps checking and Cancel makes the result False.
    ''' Example: rows 3 and 5 both set to column 4 give one prompt, and Cancel there blocks F12. A
    ''' run that shows only zero-column warnings still returns True.
    ''' </summary>
    Private Function Fnc設定_Check() As Boolean
        Dim blnR As Boolean = True
        Dim ii As Integer
        Dim jj As Integer

        For ii = 2 To mintMax
            If gChkT(ii).Checked Then
                ' Val stops at the first non-numeric character, so "4a" counts as column 4 and
                ' text with no leading number counts as 0.
                If CInt(Val(gtxtC(ii).Text)) = 0 Then
                    MsgBox(glblM(ii).Text & " 列 ０ は、無視されます。")
                    Continue For
                End If
                ' Starting at ii + 1 compares each pair once, so a duplicate is reported from the
                ' earlier row.
                For jj = ii + 1 To mintMax
                    If ii <> jj AndAlso gChkT(jj).Checked AndAlso CInt(Val(gtxtC(ii).Text)) = CInt(Val(gtxtC(jj).Text)) Then
                        Dim msg As MsgBoxResult = MsgBox(glblM(ii).Text & " と " & glblM(jj).Text & "が、同一列を参照しています。", MsgBoxStyle.OkCancel)
                        If msg = MsgBoxResult.Cancel Then
                            blnR = False
                            ' Pushing both counters past mintMax ends both loops after the current
                            ' pass, so the first Cancel stops all further checking.
                            ii = 9999
                            jj = 9999
                        End If

                    End If
                Next
            End If
        Next
        Return blnR
    End Function

#Region "処理開始"
    ''' <summary>
    ''' Sets the F-key enables from read-only mode, pushes them to CntFP, then fills the screen.
    ''' Fkey must already hold the Shown snapshot.
    ''' </summary>
    Private Sub sub処理開始()

        '初期表示

        '起動時のFunctionキー初期化
        If gblnRead_only Then
            Fkey(C_F戻る) = True    'true false
            Fkey(C_F中止) = False
            Fkey(C_F初期化) = False
            Fkey(C_F読込) = False
            Fkey(C_F書出) = False
            Fkey(C_F確定) = False
        Else
            Fkey(C_F戻る) = True    'true false
            Fkey(C_F中止) = True
            Fkey(C_F初期化) = True
            Fkey(C_F読込) = True
            Fkey(C_F書出) = True
            Fkey(C_F確定) = True
        End If

        subFkey_Function()

        sub定義_Disp()

    End Sub

    ''' <summary>
    ''' Fills the screen from the globals for rows 2 to mintMax. Each column box's Tag is set to its
    ''' row so KeyDown can navigate. Read-only mode disables every editable control, otherwise
    ''' enables them.
    ''' </summary>
    Private Sub sub定義_Disp()
        Dim ii As Integer


        txtName.Text = gstrMT0580Title.Trim
        ChkSyobetu.Checked = CBool(gint1LineFlag)
        txtSyubetu_Nm.Text = gstr種別
        ChkHeder.Checked = CBool(gint2LineFlag)
        If gblnRead_only Then
            txtName.Enabled = False
            ChkSyobetu.Enabled = False
            txtSyubetu_Nm.Enabled = False
            ChkHeder.Enabled = False
        Else
            txtName.Enabled = True
            ChkSyobetu.Enabled = True
            txtSyubetu_Nm.Enabled = True
            ChkHeder.Enabled = True
        End If

        For ii = 2 To mintMax
            glblM(ii).Text = gudt項目Data(ii).strName.Trim & " :"
            gChkT(ii).Checked = CBool(gudt項目Data(ii).intFlag)
            ' The "#0" format shows 0 as "0", not as an empty string.
            gtxtC(ii).Text = Format(gudt項目Data(ii).intColam, "#0")
            gtxtC(ii).Tag = ii
            gchkM(ii).Checked = CBool(gudt項目Data(ii).intCheck)

            If gblnRead_only Then
                gChkT(ii).Enabled = False
                gtxtC(ii).Enabled = False
                gchkM(ii).Enabled = False
            Else
                gChkT(ii).Enabled = True
                gtxtC(ii).Enabled = True
                gchkM(ii).Enabled = True

            End If
        Next
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Copies the screen into the globals and recomputes gintMax_colam as the largest column among
    ''' in-use rows. Example: rows with columns 3 and 7 in use and a row with column 12 not in use
    ''' give 7.
    ''' </summary>
    Private Sub Sub確定処理()
        Dim ii As Integer

        gintMax_colam = 0


        gstrMT0580Title = txtName.Text.Trim
        ' CInt(True) is -1 in VB, so multiplying by -1 stores checked as 1 and unchecked as 0.
        gint1LineFlag = CInt(ChkSyobetu.Checked) * -1
        gstr種別 = txtSyubetu_Nm.Text.Trim
        gint2LineFlag = CInt(ChkHeder.Checked) * -1

        For ii = 2 To mintMax
            gudt項目Data(ii).intFlag = CInt(gChkT(ii).Checked) * -1
            gudt項目Data(ii).intColam = CInt(Val(gtxtC(ii).Text))
            gudt項目Data(ii).intCheck = CInt(gchkM(ii).Checked) * -1
            If gudt項目Data(ii).intFlag > 0 Then
                If gudt項目Data(ii).intColam > gintMax_colam Then
                    gintMax_colam = gudt項目Data(ii).intColam
                End If
            End If

        Next


    End Sub

    ''' <summary>
    ''' Pushes Fkey into CntFP slot by slot and redraws the bar; it is the only path from Fkey to
    ''' the bar after Shown.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim ii As Integer

        For ii = 1 To 24
            CntFP.mcntFPintF_FUNC(ii) = Fkey(ii)
        Next
        CntFP.cntsubFP_Disp(1)

    End Sub


#End Region

    Private Sub ChkSyobetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSyobetu.CheckedChanged


    End Sub

#End Region

#Region "定義書込み"
    ''
    Private Function Fnc定義書出処理_Main() As Boolean

        Dim blnR As Boolean
        Dim objCommDB As clsCommDB.mclsCommDB
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        objCommDB = gobjCommDB

        objCommDB.mstrCSV_Write_Path = gstrAPL_PATH & "\INI"
        objCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & "_定義書込み"
        objCommDB.mstrCSV_Write_File_Name = "MT0580*.XML"
        objCommDB.mstrCSV_Write_Name = "MT0580_*.XML"
        ' The chosen path is filled in later by Fnc定義_write_File_Get, and only when the name
        ' passes the pattern check.
        objCommDB.mstrCSV_Write_File_Name = Nothing

        ' The dialog lives in a module-level field that the file-get routine reads, so it is
        ' created just before the call and disposed right after.
        gobjWriteFD = New SaveFileDialog
        objCommDB.mintCSV_Write_Status = Fnc定義_write_File_Get()
        gobjWriteFD.Dispose()
        gobjWriteFD = Nothing


        Select Case objCommDB.mintCSV_Write_Status

            Case 0
                '正常

                blnR = Fnc定義_File_write(objCommDB.mstrCSV_Write_File_Name)

            Case 1
                'データなし

                If gobjCommDB.FncGET_MSG(21, 21) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)

                blnR = False

            Case 2
                'ファイル無し
                If gobjCommDB.FncGET_MSG(22, 22) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)

                blnR = False

            Case 3
                '種別違い　txt 以外を選択
                CntFP.mcntFPstrMsg = "商品ＣＳＶ取込定義ファイル以外を指定しました。"
                CntFP.cntsubFP_Disp(5)

                blnR = False

        End Select

        objCommDB = Nothing

        Return blnR

    End Function

    ''' <summary>
    ''' Shows the save dialog and returns 0 when a usable path is stored in mstrCSV_Write_File_Name,
    ''' 1 on cancel, and 3 when the name fails the pattern. Like is case-sensitive here, so both
    ''' sides are upper-cased.
    ''' </summary>
    Private Function Fnc定義_write_File_Get() As Integer
        Dim ii As Integer
        Dim intR As Integer = 0

        Dim strN As String
        Dim strP As String

        With gobjWriteFD
            .Title = gobjCommDB.mstrCSV_Write_Title
            .InitialDirectory = gobjCommDB.mstrCSV_Write_Path

            .FilterIndex = 2
            .RestoreDirectory = True

            .OverwritePrompt = True
            .CreatePrompt = True
            If gobjCommDB.mstrCSV_Write_Name = Nothing Then
                .Filter = "定義ファイル(*.xml)|*.Xml"
            Else
                .Filter = "ファイル(" & gobjCommDB.mstrCSV_Write_Name & ")|" & gobjCommDB.mstrCSV_Write_Name
            End If


            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                'OK
                If gobjCommDB.mstrCSV_Write_Name = Nothing Then
                    Exit Function
                End If
                ' The last path separator splits the chosen path into folder (strP) and file name
                ' (strN).
                ii = .FileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar)

                strN = .FileName.Substring(ii + 1)
                gobjCommDB.mstrCSV_Write_File_Name = ""
                ' A name without the prefix gets "MT0580_" added. Example: "abc.xml" becomes
                ' "MT0580_abc.xml" and passes, while "abc.txt" becomes "MT0580_abc.txt" and still
                ' fails, giving status 3.
                If strN.ToUpper Like gobjCommDB.mstrCSV_Write_Name.ToUpper Then
                Else
                    strN = "MT0580_" & .FileName.Substring(ii + 1)
                End If
                strP = .FileName.Substring(0, ii + 1)


                If strN.ToUpper Like gobjCommDB.mstrCSV_Write_Name.ToUpper Then
                    gobjCommDB.mstrCSV_Write_File_Name = strP & strN
                Else
                    MsgBox("商品ＣＳＶ取込定義ファイル以外 : " & strN & " が選択されました。")
                    intR = 3
                End If

            Else
                'Cancell
                intR = 1
            End If
        End With

        Return intR

    End Function

    ''' <summary>
    ''' Patches mXml画面定義 with screen values, then serializes it, overwriting the file (append False)
    ''' in Shift_JIS. The result is always True; errors from the writer are not caught here.
    ''' </summary>
    Private Function Fnc定義_File_write(ByVal strFile As String) As Boolean

        Dim blnR As Boolean = True

        SubXml書出し_Set()

        Dim objFS = New StreamWriter(strFile, False, Shift_JIS)

        serializer.Serialize(objFS, mXml画面定義)       'シリアル化
        objFS.Close()

        MsgBox("商品ＣＳＶ取込定義ファイル" & vbCrLf & vbCrLf & strFile & " を登録しました。　")

        Return blnR

    End Function

    ''' <summary>
    ''' Uses the records already in mXml画面定義 as templates. Each is split, only some fields are
    ''' replaced, and the record is joined again, so those records must already have at least eight
    ''' comma fields, as a loaded file provides. Xmlタイトル, Xml帳票ヘッダーA and Xmlプリンター are not touched
    ''' and are saved exactly as loaded.
    ''' </summary>
    Private Sub SubXml書出し_Set()
        Dim strWk As String
        Dim strW1 As String

        ' Padding with spaces guarantees at least 50 (and 27) bytes, so Fnc文字列 can always take
        ' that many bytes and the field has a fixed width. Example: "ABC" is saved as "ABC"
        ' followed by 47 spaces.
        strWk = txtName.Text.Trim & Space(50)
        strW1 = txtSyubetu_Nm.Text.Trim & Space(27)

        mstrdata = Split(mXml画面定義.Xml名称, ",")
        mstrdata(1) = Fnc文字列(strWk, 50)         '名称
        Call SubXML_1line_Head(mXml画面定義.Xml名称)

        mstrdata = Split(mXml画面定義.Xml種別, ",")
        ' Checked is stored as "0001" and unchecked as "0000", the form that CInt turns back into
        ' 1 and 0 on load.
        mstrdata(2) = Format(CInt(ChkSyobetu.Checked) * -1, "0000")  '見出し行フラグ
        mstrdata(1) = Fnc文字列(strW1, 27)      '種別名
        Call SubXML_1line_Head(mXml画面定義.Xml種別)

        mstrdata = Split(mXml画面定義.Xmlヘダー, ",")
        mstrdata(2) = Format(CInt(ChkHeder.Checked) * -1, "0000")  '見出し行フラグ
        Call SubXML_1line_Head(mXml画面定義.Xmlヘダー)

        ' ''店舗コード	特売産別	開始日	終了日	開始時間	終了時間	特売名	商品コード	特売売価	特売原価	ミックスあり	対象外	削除
        Call SubXML_1line_Item(mXml画面定義.Xml店舗, 2)             ' ２店舗コード
        Call SubXML_1line_Item(mXml画面定義.Xml特売, 3)          ' ３特売分類
        Call SubXML_1line_Item(mXml画面定義.Xml開始日, 4)           ' ４開始日
        Call SubXML_1line_Item(mXml画面定義.Xml終了日, 5)          ' ５終了日
        Call SubXML_1line_Item(mXml画面定義.Xml開始時間, 6)             ' ６開始時間
        Call SubXML_1line_Item(mXml画面定義.Xml終了時間, 7)            ' ７終了時間
        Call SubXML_1line_Item(mXml画面定義.Xml特売名, 8)             ' ８特売名
        Call SubXML_1line_Item(mXml画面定義.Xml商品, 9)          ' ９商品コード
        Call SubXML_1line_Item(mXml画面定義.Xml特売売価, 10)            ' １０特売売価
        Call SubXML_1line_Item(mXml画面定義.Xml特売原価, 11)         ' １１特売原価
        Call SubXML_1line_Item(mXml画面定義.Xmlミックス, 12)           ' １２ミックス対象
        Call SubXML_1line_Item(mXml画面定義.Xml対象外, 13)           ' １３対象外処理
        Call SubXML_1line_Item(mXml画面定義.Xml削除, 14)               ' １４削除処理

    End Sub

    ''' <summary>
    ''' Returns the first intI bytes of strdata in Shift_JIS, so the length is counted in bytes, not
    ''' characters. The bytes must number at least intI, which the caller's space padding ensures.
    ''' </summary>
    Private Function Fnc文字列(ByVal strdata As String, ByVal intI As Integer) As String
        Dim getdata As String = ""

        Dim encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

        Dim bytes = encoding.GetBytes(strdata)
        getdata = encoding.GetString(bytes, 0, intI)


        Return getdata

    End Function

    ''' <summary>
    ''' Joins fields 0 to 7 of mstrdata, each followed by a comma, plus one more comma. Example:
    ''' fields a to h give "a,b,c,d,e,f,g,h,,". ByRef writes the result straight into the XmlData
    ''' field that was passed.
    ''' </summary>
    Private Sub SubXML_1line_Head(ByRef strName As String)
        Dim data As String

        data = mstrdata(0) & ","
        data = data & mstrdata(1) & ","
        data = data & mstrdata(2) & ","
        data = data & mstrdata(3) & ","
        data = data & mstrdata(4) & ","
        data = data & mstrdata(5) & ","
        data = data & mstrdata(6) & ","
        data = data & mstrdata(7) & ","
        strName = data & ","

    End Sub

    ''' <summary>
    ''' Builds an item record in the layout that sub各項目定義変換処理 reads back: 0 strDummy, 1 name, 2
    ''' flag, 3 column, 4 check, 5 numeric, 6 zero, 7 byte. Example: column 7 is written as "007".
    ''' Field 0 is not read back on load.
    ''' </summary>
    Private Sub SubXML_1line_Item(ByRef strName As String, ByVal intI As Integer)
        Dim data As String

        data = gudt項目Data(intI).strDummy & ","
        data = data & gudt項目Data(intI).strName & ","
        data = data & Format(CInt(gChkT(intI).Checked) * -1, "0000") & ","
        data = data & Format(CInt(Val(gtxtC(intI).Text)), "000") & ","
        data = data & Format(CInt(gchkM(intI).Checked) * -1, "0000") & ","
        data = data & Format(gudt項目Data(intI).intNumeric, "0000") & ","
        data = data & Format(gudt項目Data(intI).intZero, "0000") & ","
        data = data & Format(gudt項目Data(intI).intByte, "0000") & ","
        strName = data & ","

    End Sub
#End Region

#Region "定義読込み"
#Region "calc再計算処理"
    ''' <summary>
    ''' Loads a definition. It sets title, folder and name pattern, gets a path from
    ''' fnc定義_Read_File_Get, and on status 0 reads the file. Otherwise it shows the matching message
    ''' on the F-key bar and returns False.
    ''' </summary>
    Private Function Fnc定義検索処理_Main() As Boolean

        Dim blnR As Boolean
        Dim objCommDB As clsCommDB.mclsCommDB
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        objCommDB = gobjCommDB

        objCommDB.mstrCSV_Read_Path = gstrAPL_PATH & "\INI"
        objCommDB.mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & "_定義読込み"
        objCommDB.mstrCSV_Read_File_Name = "MT0580_" & "*.XML"
        ' The read pattern is the save pattern, so every saved definition can be read back.
        objCommDB.mstrCSV_Raed_Name = "MT0580_*.XML"
        objCommDB.mstrCSV_Raed_File_DateTime = Nothing

        gobjReadFD = New OpenFileDialog

        objCommDB.mintCSV_Read_Status = fnc定義_Read_File_Get()
        gobjReadFD.Dispose()
        gobjReadFD = Nothing

        Select Case objCommDB.mintCSV_Read_Status

            Case 0
                '正常

                blnR = Fnc定義_File_Read(objCommDB.mstrCSV_Read_File_Name)

            Case 1
                'データなし

                If gobjCommDB.FncGET_MSG(21, 21) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)

                blnR = False

            Case 2
                'ファイル無し
                If gobjCommDB.FncGET_MSG(22, 22) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)

                blnR = False

            Case 3
                '種別違い　txt 以外を選択
                CntFP.mcntFPstrMsg = "商品ＣＳＶ取込定義ファイル以外が、選択されました。"
                CntFP.cntsubFP_Disp(5)

                blnR = False

        End Select

        objCommDB = Nothing

        Return blnR

    End Function

    ''' <summary>
    ''' Shows the open dialog with the name box preset to the pattern and the read-only box ticked.
    ''' It returns 0 with the path and creation time stored in gobjCommDB, 1 on cancel, or 3 when
    ''' the file name does not match the pattern.
    ''' </summary>
    Private Function fnc定義_Read_File_Get() As Integer
        Dim ii As Integer
        Dim intR As Integer = 0

        Dim strN As String

        With gobjReadFD
            .Title = gobjCommDB.mstrCSV_Read_Title
            .InitialDirectory = gobjCommDB.mstrCSV_Read_Path
            .CheckFileExists = True
            .FilterIndex = 2
            If gobjCommDB.mstrCSV_Raed_Name = Nothing Then
                .Filter = "定義ファイル(MT0580_*.xml)|MT0580_*.Xml"
                .FileName = ""
            Else
                .Filter = "ファイル(" & gobjCommDB.mstrCSV_Raed_Name & ")|" & gobjCommDB.mstrCSV_Raed_Name
                .FileName = gobjCommDB.mstrCSV_Raed_Name
            End If

            .ShowReadOnly = True    'True なし　Falseあり
            .ReadOnlyChecked = True ''設定 ◎

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                'OK
                If gobjCommDB.mstrCSV_Raed_Name = Nothing Then
                    Exit Function
                End If
                ii = .FileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar)

                strN = .FileName.Substring(ii + 1)
                If strN.ToUpper Like gobjCommDB.mstrCSV_Raed_Name.ToUpper Then
                    gobjCommDB.mstrCSV_Read_File_Name = .FileName
                    gobjCommDB.mstrCSV_Raed_File_DateTime = CStr(File.GetCreationTime(.FileName))
                Else
                    MsgBox("商品ＣＳＶ取込定義ファイル以外 : " & strN & " が選択されました。")
                    intR = 3
                End If

            Else
                'Cancell
                intR = 1

            End If
        End With

        Return intR

    End Function

    ''' <summary>
    ''' Deserializes the file with DTDs prohibited and no resolver. It then loads the globals and
    ''' refreshes the screen in that order, so the globals change at once, before any F12. On any
    ''' failure it shows message 90 and closes the form. A missing file does nothing and still
    ''' returns True.
    ''' </summary>
    Private Function Fnc定義_File_Read(ByVal strFile As String) As Boolean

        Dim blnR As Boolean = True

        mstrXml画面定義_File = strFile
        If System.IO.File.Exists(mstrXml画面定義_File) Then

            Dim objFS As New StreamReader(mstrXml画面定義_File, Shift_JIS)

            Try
                Dim xmlSettings As New System.Xml.XmlReaderSettings
                xmlSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                xmlSettings.XmlResolver = Nothing
                mXml画面定義 = CType(serializer.Deserialize(System.Xml.XmlReader.Create(objFS, xmlSettings)), XmlData)
                objFS.Close()
                subXml_to_項目Data()

                sub定義_Disp()

            Catch ex As Exception
                With gobjCommDB
                    If .FncGET_MSG(90, 90) Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                objFS.Close()
                Me.Close()

            End Try


        End If


        Return blnR

    End Function

    ''' <summary>
    ''' Spreads the loaded records into the globals: title, header title, type name, the two line
    ''' flags, the title row into slot 0, item rows 2 to 14, the report header and the printer name.
    ''' Each record must have enough comma fields for the indexes used, or the index access throws
    ''' into the caller's Catch.
    ''' </summary>
    Public Sub subXml_to_項目Data()
        Dim mstrdata() As String

        gudt項目Data(0).intColam = mintMax

        mstrdata = Split(mXml画面定義.Xml名称, ",")
        gstrMT0580Title = mstrdata(1).Trim

        mstrdata = Split(mXml画面定義.Xmlタイトル, ",")
        gHeaderTitle = mstrdata(1).Trim

        mstrdata = Split(mXml画面定義.Xml種別, ",")
        ' CInt turns the saved "0001"/"0000" text into 1 or 0.
        gint1LineFlag = CInt(mstrdata(2))
        gstr種別 = mstrdata(1).Trim

        mstrdata = Split(mXml画面定義.Xmlヘダー, ",")
        gint2LineFlag = CInt(mstrdata(2))

        mstrdata = Split(mXml画面定義.Xmlタイトル, ",")
        Call sub各項目定義変換処理(mstrdata, 0)


        ' The reset comes after the title row is converted, so only item rows 2 to 14 set the
        ' maximum.
        gintMax_colam = 0           ''8999改竄防止最大取込み列　算出用
        ''店舗コード	特売産別	開始日	終了日	開始時間	終了時間	特売名	商品コード	特売売価	特売原価	ミックスあり	対象外	削除

        mstrdata = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(mstrdata, 2)             ' ２店舗コード
        mstrdata = Split(mXml画面定義.Xml特売, ",")
        Call sub各項目定義変換処理(mstrdata, 3)             ' ３特売分類
        mstrdata = Split(mXml画面定義.Xml開始日, ",")
        Call sub各項目定義変換処理(mstrdata, 4)             ' ４開始日
        mstrdata = Split(mXml画面定義.Xml終了日, ",")
        Call sub各項目定義変換処理(mstrdata, 5)             ' ５終了日
        mstrdata = Split(mXml画面定義.Xml開始時間, ",")
        Call sub各項目定義変換処理(mstrdata, 6)             ' ６開始時間
        mstrdata = Split(mXml画面定義.Xml終了時間, ",")
        Call sub各項目定義変換処理(mstrdata, 7)             ' ７終了時間
        mstrdata = Split(mXml画面定義.Xml特売名, ",")
        Call sub各項目定義変換処理(mstrdata, 8)             ' ８特売名
        mstrdata = Split(mXml画面定義.Xml商品, ",")
        Call sub各項目定義変換処理(mstrdata, 9)             ' ９商品コード
        mstrdata = Split(mXml画面定義.Xml特売売価, ",")
        Call sub各項目定義変換処理(mstrdata, 10)             ' １０特売売価
        mstrdata = Split(mXml画面定義.Xml特売原価, ",")
        Call sub各項目定義変換処理(mstrdata, 11)             ' １１特売原価
        mstrdata = Split(mXml画面定義.Xmlミックス, ",")
        Call sub各項目定義変換処理(mstrdata, 12)             ' １２ミックス対象
        mstrdata = Split(mXml画面定義.Xml対象外, ",")
        Call sub各項目定義変換処理(mstrdata, 13)             ' １３対象外処理
        mstrdata = Split(mXml画面定義.Xml削除, ",")
        Call sub各項目定義変換処理(mstrdata, 14)             ' １４削除処理
        ''帳票

        mstrdata = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(mstrdata, 0)


        gstrPrinterNm = mXml画面定義.Xmlプリンター

    End Sub

    ''' <summary>
    ''' Converts one split record into gudt項目Data(intI) using fields 1 to 7 and mirrors the in-use
    ''' flag into gobjSyohn. When the row is in use, it raises gintMax_colam to the row's column if
    ''' that column is larger.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        gudt項目Data(intI).strName = strData(1).Trim      'Dim項目数
        gudt項目Data(intI).intFlag = CInt(strData(2))       'Dim初期画面
        gobjSyohn.mbln有効(intI) = CBool(gudt項目Data(intI).intFlag)
        gudt項目Data(intI).intColam = CInt(strData(3))     '項目番号
        gudt項目Data(intI).intCheck = CInt(strData(4))       'Dim削除可能
        gudt項目Data(intI).intNumeric = CInt(strData(5))   '数値項目
        gudt項目Data(intI).intZero = CInt(strData(6))       'Dimゼロサプレス
        gudt項目Data(intI).intByte = CInt(strData(7))       'Dimbyte
        If gudt項目Data(intI).intFlag > 0 Then
            If gudt項目Data(intI).intColam > gintMax_colam Then
                gintMax_colam = gudt項目Data(intI).intColam
            End If
        End If

    End Sub

    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)

    End Sub


    ''' <summary>
    ''' Copies fields 1 to 30 of the report-header record as they are, untrimmed, so the record
    ''' needs at least 31 comma fields.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm30 = strData(30)

    End Sub

#End Region

#End Region

    ' ''Xml書出し形式
    Public Structure XmlData
        ''' <summary>
        ''' Every field holds one comma-separated record. XmlSerializer writes each public field as
        ''' a child element named after the field, in declaration order, so renaming or reordering
        ''' fields changes the file format that saving and loading share.
        ''' </summary>
        Public Xml名称 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xmlタイトル As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml種別 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xmlヘダー As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml店舗 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml特売 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml開始日 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml終了日 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml開始時間 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml終了時間 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml特売名 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml商品 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml特売売価 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml特売原価 As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xmlミックス As String                '項目数	項目説明	初期画面（A=可視可能、B=可視不能、Z=可視しない）	（空欄）	初期値	編集可任意/必須	MF端子項目ID	日本語項目名称	（空欄）	（空欄）	入力チェック	ゼロサプレス表示（0=無、1=有）	バイト数
        Public Xml対象外 As String
        Public Xml削除 As String

        Public Xml帳票ヘッダーA As String
        Public Xmlプリンター As String
    End Structure



End Class
