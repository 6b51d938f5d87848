' スタブ（代替）: 共通ダイアログ（マスタ検索・店舗選択・パスワード入力）の代わり。
' 画面は最小限の WinForms。マスタは PostgreSQL（OracleConnection 代替の mnpgConnection）から読む。

Namespace frmDialog
    ''' <summary>3 つのダイアログに共通：確定・取消ボタン、Enter/F12 で確定、Esc/F1 で取消</summary>
    Public MustInherit Class frmDialog基本
        Inherits Form
        Protected WithEvents btnOK As New Button
        Protected WithEvents btnCancel As New Button

        Protected Sub New(ByVal intWidth As Integer, ByVal intHeight As Integer)
            Me.Font = New Font("MS UI Gothic", 11.25!)
            Me.ClientSize = New Size(intWidth, intHeight)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.KeyPreview = True
            btnOK.SetBounds(intWidth - 192, intHeight - 44, 88, 36)
            btnOK.Text = "F12 確定"
            btnCancel.SetBounds(intWidth - 96, intHeight - 44, 88, 36)
            btnCancel.Text = "F1 戻る"
            Me.Controls.AddRange(New Control() {btnOK, btnCancel})
        End Sub

        Protected MustOverride Sub subOK()
        Protected MustOverride Sub subCancel()

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Select Case e.KeyCode
                Case Keys.Enter, Keys.F12 : subOK() : e.Handled = True
                Case Keys.Escape, Keys.F1 : subCancel() : e.Handled = True
            End Select
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            subOK()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            subCancel()
        End Sub
    End Class
End Namespace

Namespace frmMASTER_GET
    ''' <summary>マスタ検索（本プログラムが使うのはマスタ 14 = 担当者 のみ）</summary>
    Public Class mfrmMASTER_GET
        Inherits frmDialog.frmDialog基本
        Public mobjCmn As clsCommDB.mclsCommDB
        Public mcnnMate As OracleConnection
        '検索条件（本プログラムは常に Flag = False で呼ぶため条件は使わない）
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long

        Private WithEvents lvwMaster As New ListView

        Public Sub New()
            MyBase.New(400, 440)
            With lvwMaster
                .SetBounds(8, 8, 384, 380)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                .View = View.Details
                .FullRowSelect = True
                .MultiSelect = False
                .HideSelection = False
                .Columns.Add("コード", 90)
                .Columns.Add("名称", 270)
            End With
            btnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            btnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Me.Controls.Add(lvwMaster)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim cnn As OracleConnection = If(mcnnMate, mobjCmn.mcnnMate)
            Dim strSQL As String = ""
            mblnOutFlag = False
            Select Case mintInMaster
                Case 14
                    Me.Text = "担当者検索"
                    strSQL = "SELECT cd, nm FROM tanto WHERE kaisya = @kaisya ORDER BY cd"
                Case Else
                    Me.Text = "マスタ検索（マスタ " & mintInMaster & " は検索できません）"
            End Select
            If strSQL = "" Then Exit Sub
            Using cmd As New NpgsqlCommand(strSQL, cnn.mnpgConnection)
                cmd.Parameters.AddWithValue("kaisya", mintInKaisya)
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        Dim itm As New ListViewItem(Format(rdr.GetInt64(0), "00000"))
                        itm.SubItems.Add(rdr.GetString(1))
                        itm.Tag = rdr.GetInt64(0)
                        lvwMaster.Items.Add(itm)
                    Loop
                End Using
            End Using
            If lvwMaster.Items.Count > 0 Then
                lvwMaster.Items(0).Selected = True
                lvwMaster.Items(0).Focused = True
            End If
            Me.ActiveControl = lvwMaster
        End Sub

        Protected Overrides Sub subOK()
            If lvwMaster.SelectedItems.Count = 0 Then Exit Sub
            mlngOutCD = CLng(lvwMaster.SelectedItems(0).Tag)
            mblnOutFlag = True
            Me.DialogResult = DialogResult.OK
        End Sub

        Protected Overrides Sub subCancel()
            mblnOutFlag = False
            Me.DialogResult = DialogResult.Cancel
        End Sub


        Private Sub lvwMaster_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwMaster.DoubleClick
            subOK()
        End Sub

    End Class
End Namespace

Namespace frm店舗選択
    Public Structure udtTENPO_SET
        Dim blnTSEL As Boolean
        Dim strTNM As String
        Dim intCd As Integer
    End Structure

    ''' <summary>
    ''' 対象店舗の選択（一度生成して ShowDialog を繰り返す）。表示のたびに会社の店舗
    ''' （mintGroup_S～mintTenpo_E）を読み直し、前回確定したチェックを店舗コードで引き継ぐ。
    ''' mudtTENPO_SET / mintTenpo_Max は確定（OK）したときだけ書き換える。
    ''' mint店舗選択 は選択方式（本プログラムは 10 = 店舗を自由に複数選択 のみ）。
    ''' </summary>
    Public Class mfrm店舗選択
        Inherits frmDialog.frmDialog基本
        Public mcnnMate As OracleConnection
        Public gobjcommDB As clsCommDB.mclsCommDB
        Public mint店舗選択 As Integer
        Public mintGroup_S As Integer
        Public mintTenpo_E As Integer
        Public mstr名称 As String
        Public mblnOutFlag As Boolean
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As udtTENPO_SET

        Private mudtWork As New List(Of udtTENPO_SET)
        Private lstTenpo As New CheckedListBox

        Public Sub New()
            MyBase.New(360, 440)
            lstTenpo.SetBounds(8, 8, 344, 380)
            lstTenpo.CheckOnClick = True
            Me.Controls.Add(lstTenpo)
        End Sub

        ''' <summary>全店舗のチェックを外す</summary>
        Public Sub subProc_Ｇ全解除()
            Dim i As Integer
            For i = 0 To mintTenpo_Max - 1
                mudtTENPO_SET(i).blnTSEL = False
            Next
            For i = 0 To lstTenpo.Items.Count - 1
                lstTenpo.SetItemChecked(i, False)
            Next
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Me.Visible Then sub店舗_Read()
        End Sub

        Private Sub sub店舗_Read()
            Dim cnn As OracleConnection = If(mcnnMate, gobjcommDB.mcnnMate)
            Dim udt As udtTENPO_SET
            Me.Text = mstr名称
            mblnOutFlag = False
            mudtWork.Clear()
            lstTenpo.Items.Clear()
            Using cmd As New NpgsqlCommand("SELECT cd, nm FROM tenpo WHERE kaisya = @kaisya AND cd BETWEEN @cd_s AND @cd_e ORDER BY cd", cnn.mnpgConnection)
                cmd.Parameters.AddWithValue("kaisya", CInt(gobjcommDB.Xml初期設定.Xml会社))
                cmd.Parameters.AddWithValue("cd_s", mintGroup_S)
                cmd.Parameters.AddWithValue("cd_e", mintTenpo_E)
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        udt.intCd = rdr.GetInt32(0)
                        udt.strTNM = rdr.GetString(1)
                        udt.blnTSEL = fnc選択中(udt.intCd)
                        mudtWork.Add(udt)
                        lstTenpo.Items.Add(Format(udt.intCd, "0000") & "  " & udt.strTNM, udt.blnTSEL)
                    Loop
                End Using
            End Using
            Me.ActiveControl = lstTenpo
        End Sub

        Private Function fnc選択中(ByVal intCd As Integer) As Boolean
            For i As Integer = 0 To mintTenpo_Max - 1
                If mudtTENPO_SET(i).intCd = intCd Then Return mudtTENPO_SET(i).blnTSEL
            Next
            Return False
        End Function

        Protected Overrides Sub subOK()
            Dim udt As udtTENPO_SET
            ReDim mudtTENPO_SET(Math.Max(mudtWork.Count - 1, 0))
            For i As Integer = 0 To mudtWork.Count - 1
                udt = mudtWork(i)
                udt.blnTSEL = lstTenpo.GetItemChecked(i)
                mudtTENPO_SET(i) = udt
            Next
            mintTenpo_Max = mudtWork.Count
            mblnOutFlag = True
            Me.DialogResult = DialogResult.OK
        End Sub

        Protected Overrides Sub subCancel()
            mblnOutFlag = False
            Me.DialogResult = DialogResult.Cancel
        End Sub


    End Class
End Namespace

Namespace frmPassWord
    ''' <summary>パスワード入力（数字）。確定で mintPassWord に入力値、取消では 0（パスワードなし扱いで一致しない）。</summary>
    Public Class mfrmPassWord
        Inherits frmDialog.frmDialog基本
        Public mintPassWord As Integer

        Private WithEvents txtPassWord As New TextBox
        Private lblPassWord As New Label

        Public Sub New()
            MyBase.New(300, 120)
            Me.Text = "パスワード入力"
            lblPassWord.SetBounds(12, 14, 276, 20)
            lblPassWord.Text = "パスワードを入力してください。"
            txtPassWord.SetBounds(12, 40, 276, 24)
            txtPassWord.PasswordChar = "*"c
            txtPassWord.MaxLength = 9
            Me.Controls.AddRange(New Control() {lblPassWord, txtPassWord})
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Me.Visible Then
                txtPassWord.Text = ""
                mintPassWord = 0
                Me.ActiveControl = txtPassWord
            End If
        End Sub

        Private Sub txtPassWord_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPassWord.KeyPress
            '半角数字と制御文字（BackSpace 等）以外は受け付けない
            If (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Protected Overrides Sub subOK()
            mintPassWord = CInt(Val(txtPassWord.Text))
            Me.DialogResult = DialogResult.OK
        End Sub

        Protected Overrides Sub subCancel()
            mintPassWord = 0
            Me.DialogResult = DialogResult.Cancel
        End Sub


    End Class
End Namespace
