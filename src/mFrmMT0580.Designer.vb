<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mFrmMT0580
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents lblMemo1 As System.Windows.Forms.Label
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents lbl処理区分 As System.Windows.Forms.Label
    Friend WithEvents txtCSV_File As System.Windows.Forms.TextBox
    Friend WithEvents lblTiTle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTenpoNM As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUPDATE As System.Windows.Forms.CheckBox
    Friend WithEvents chkNEW As System.Windows.Forms.CheckBox
    Friend WithEvents lbl種別 As System.Windows.Forms.Label
    Friend WithEvents lblヘッド As System.Windows.Forms.Label
    Friend WithEvents lblRead_Co As System.Windows.Forms.Label
    Friend WithEvents lblOK_Co As System.Windows.Forms.Label
    Friend WithEvents lblNG_Co As System.Windows.Forms.Label
    Friend WithEvents lblTOKNM_Co As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTOKBI_Co As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnTenpo As System.Windows.Forms.Button
    Friend WithEvents lbl特売 As System.Windows.Forms.Label
    Friend WithEvents txt特売名 As NnsTextBox.NnsTextBox
    Friend WithEvents lbl特売名 As System.Windows.Forms.Label
    Friend WithEvents lbl開始日付 As System.Windows.Forms.Label
    Friend WithEvents lbl開始時間 As System.Windows.Forms.Label
    Friend WithEvents txt特売 As NnsTextBox.NnsTextBox
    Friend WithEvents Txt開始日付 As NnsTextBox.NnsTextBox
    Friend WithEvents lbl終了日付 As System.Windows.Forms.Label
    Friend WithEvents Txt終了日付 As NnsTextBox.NnsTextBox
    Friend WithEvents txt開始時間 As NnsTextBox.NnsTextBox
    Friend WithEvents lbl終了時間 As System.Windows.Forms.Label
    Friend WithEvents txt終了時間 As NnsTextBox.NnsTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        Me.lblMemo1 = New System.Windows.Forms.Label
        Me.CntHP = New cntHaedPanel.cntHeadPanel
        Me.lbl処理区分 = New System.Windows.Forms.Label
        Me.txtCSV_File = New System.Windows.Forms.TextBox
        Me.lblTiTle = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTenpoNM = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkUPDATE = New System.Windows.Forms.CheckBox
        Me.chkNEW = New System.Windows.Forms.CheckBox
        Me.lbl種別 = New System.Windows.Forms.Label
        Me.lblヘッド = New System.Windows.Forms.Label
        Me.lblRead_Co = New System.Windows.Forms.Label
        Me.lblOK_Co = New System.Windows.Forms.Label
        Me.lblNG_Co = New System.Windows.Forms.Label
        Me.lblTOKNM_Co = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTOKBI_Co = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnTenpo = New System.Windows.Forms.Button
        Me.lbl特売 = New System.Windows.Forms.Label
        Me.txt特売名 = New NnsTextBox.NnsTextBox
        Me.lbl特売名 = New System.Windows.Forms.Label
        Me.lbl開始日付 = New System.Windows.Forms.Label
        Me.lbl開始時間 = New System.Windows.Forms.Label
        Me.txt特売 = New NnsTextBox.NnsTextBox
        Me.Txt開始日付 = New NnsTextBox.NnsTextBox
        Me.lbl終了日付 = New System.Windows.Forms.Label
        Me.Txt終了日付 = New NnsTextBox.NnsTextBox
        Me.txt開始時間 = New NnsTextBox.NnsTextBox
        Me.lbl終了時間 = New System.Windows.Forms.Label
        Me.txt終了時間 = New NnsTextBox.NnsTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 616)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabIndex = 0
        Me.CntFP.TabStop = False
        '
        'lblMemo1
        '
        Me.lblMemo1.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo1.ForeColor = System.Drawing.Color.Blue
        Me.lblMemo1.Location = New System.Drawing.Point(8, 592)
        Me.lblMemo1.Name = "lblMemo1"
        Me.lblMemo1.Size = New System.Drawing.Size(996, 24)
        Me.lblMemo1.TabIndex = 0
        Me.lblMemo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, -4)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabIndex = 0
        Me.CntHP.TabStop = False
        '
        'lbl処理区分
        '
        Me.lbl処理区分.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl処理区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理区分.Location = New System.Drawing.Point(4, 60)
        Me.lbl処理区分.Name = "lbl処理区分"
        Me.lbl処理区分.Size = New System.Drawing.Size(256, 32)
        Me.lbl処理区分.TabIndex = 0
        '
        'txtCSV_File
        '
        Me.txtCSV_File.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCSV_File.Location = New System.Drawing.Point(48, 424)
        Me.txtCSV_File.Name = "txtCSV_File"
        Me.txtCSV_File.ReadOnly = True
        Me.txtCSV_File.Size = New System.Drawing.Size(896, 26)
        Me.txtCSV_File.TabIndex = 1
        '
        'lblTiTle
        '
        Me.lblTiTle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTiTle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTiTle.ForeColor = System.Drawing.Color.Blue
        Me.lblTiTle.Location = New System.Drawing.Point(172, 396)
        Me.lblTiTle.Name = "lblTiTle"
        Me.lblTiTle.Size = New System.Drawing.Size(480, 28)
        Me.lblTiTle.TabIndex = 2
        Me.lblTiTle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(128, 456)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 28)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "データ件数 : "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(380, 456)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 28)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "正常件数 : "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(380, 484)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 28)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "エラー件数 : "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTenpoNM
        '
        Me.lblTenpoNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenpoNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenpoNM.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenpoNM.Location = New System.Drawing.Point(256, 272)
        Me.lblTenpoNM.Name = "lblTenpoNM"
        Me.lblTenpoNM.Size = New System.Drawing.Size(632, 100)
        Me.lblTenpoNM.TabIndex = 10
        Me.lblTenpoNM.Text = "対象店舗"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkUPDATE)
        Me.GroupBox1.Controls.Add(Me.chkNEW)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(128, 520)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(816, 68)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "　更新条件"
        '
        'chkUPDATE
        '
        Me.chkUPDATE.AutoSize = True
        Me.chkUPDATE.Location = New System.Drawing.Point(468, 24)
        Me.chkUPDATE.Name = "chkUPDATE"
        Me.chkUPDATE.Size = New System.Drawing.Size(270, 23)
        Me.chkUPDATE.TabIndex = 1
        Me.chkUPDATE.Text = " 　変更のデーターを対象とします"
        Me.chkUPDATE.UseVisualStyleBackColor = True
        '
        'chkNEW
        '
        Me.chkNEW.AutoSize = True
        Me.chkNEW.Location = New System.Drawing.Point(132, 24)
        Me.chkNEW.Name = "chkNEW"
        Me.chkNEW.Size = New System.Drawing.Size(270, 23)
        Me.chkNEW.TabIndex = 0
        Me.chkNEW.Text = " 　新規のデーターを対象とします"
        Me.chkNEW.UseVisualStyleBackColor = True
        '
        'lbl種別
        '
        Me.lbl種別.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl種別.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl種別.ForeColor = System.Drawing.Color.Green
        Me.lbl種別.Location = New System.Drawing.Point(656, 384)
        Me.lbl種別.Name = "lbl種別"
        Me.lbl種別.Size = New System.Drawing.Size(288, 20)
        Me.lbl種別.TabIndex = 12
        Me.lbl種別.Text = "商品CSVファイル"
        Me.lbl種別.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblヘッド
        '
        Me.lblヘッド.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblヘッド.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblヘッド.ForeColor = System.Drawing.Color.Green
        Me.lblヘッド.Location = New System.Drawing.Point(656, 404)
        Me.lblヘッド.Name = "lblヘッド"
        Me.lblヘッド.Size = New System.Drawing.Size(288, 20)
        Me.lblヘッド.TabIndex = 13
        Me.lblヘッド.Text = "商品CSVファイル"
        Me.lblヘッド.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRead_Co
        '
        Me.lblRead_Co.BackColor = System.Drawing.Color.White
        Me.lblRead_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRead_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRead_Co.ForeColor = System.Drawing.Color.Black
        Me.lblRead_Co.Location = New System.Drawing.Point(252, 456)
        Me.lblRead_Co.Name = "lblRead_Co"
        Me.lblRead_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblRead_Co.TabIndex = 14
        Me.lblRead_Co.Text = "0 "
        Me.lblRead_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOK_Co
        '
        Me.lblOK_Co.BackColor = System.Drawing.Color.White
        Me.lblOK_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOK_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOK_Co.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOK_Co.Location = New System.Drawing.Point(504, 456)
        Me.lblOK_Co.Name = "lblOK_Co"
        Me.lblOK_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblOK_Co.TabIndex = 15
        Me.lblOK_Co.Text = "0 "
        Me.lblOK_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNG_Co
        '
        Me.lblNG_Co.BackColor = System.Drawing.Color.White
        Me.lblNG_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNG_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNG_Co.ForeColor = System.Drawing.Color.Red
        Me.lblNG_Co.Location = New System.Drawing.Point(504, 484)
        Me.lblNG_Co.Name = "lblNG_Co"
        Me.lblNG_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblNG_Co.TabIndex = 16
        Me.lblNG_Co.Text = "0 "
        Me.lblNG_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTOKNM_Co
        '
        Me.lblTOKNM_Co.BackColor = System.Drawing.Color.White
        Me.lblTOKNM_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTOKNM_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTOKNM_Co.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTOKNM_Co.Location = New System.Drawing.Point(820, 456)
        Me.lblTOKNM_Co.Name = "lblTOKNM_Co"
        Me.lblTOKNM_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblTOKNM_Co.TabIndex = 18
        Me.lblTOKNM_Co.Text = "0 "
        Me.lblTOKNM_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(632, 456)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 28)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "特売ﾏｽﾀｰ登録件数 :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 396)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 28)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "読込ファイル :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTOKBI_Co
        '
        Me.lblTOKBI_Co.BackColor = System.Drawing.Color.White
        Me.lblTOKBI_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTOKBI_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTOKBI_Co.ForeColor = System.Drawing.Color.Blue
        Me.lblTOKBI_Co.Location = New System.Drawing.Point(820, 484)
        Me.lblTOKBI_Co.Name = "lblTOKBI_Co"
        Me.lblTOKBI_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblTOKBI_Co.TabIndex = 21
        Me.lblTOKBI_Co.Text = "0 "
        Me.lblTOKBI_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(632, 484)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(188, 28)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "特売ﾃﾞｰﾀ登録件数 :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTenpo
        '
        Me.btnTenpo.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTenpo.Location = New System.Drawing.Point(132, 272)
        Me.btnTenpo.Name = "btnTenpo"
        Me.btnTenpo.Size = New System.Drawing.Size(124, 28)
        Me.btnTenpo.TabIndex = 0
        Me.btnTenpo.Text = "対象店舗："
        Me.btnTenpo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTenpo.UseVisualStyleBackColor = True
        '
        'lbl特売
        '
        Me.lbl特売.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl特売.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl特売.Location = New System.Drawing.Point(16, 32)
        Me.lbl特売.Name = "lbl特売"
        Me.lbl特売.Size = New System.Drawing.Size(124, 24)
        Me.lbl特売.TabIndex = 23
        Me.lbl特売.Text = "特売コード"
        Me.lbl特売.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt特売名
        '
        Me.txt特売名.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt特売名.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt特売名.Location = New System.Drawing.Point(140, 60)
        Me.txt特売名.MaxLength = 50
        Me.txt特売名.Name = "txt特売名"
        Me.txt特売名.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全てOK
        Me.txt特売名.NnsDecimal = 0
        Me.txt特売名.NnsDefault = ""
        Me.txt特売名.NnsErrValue = False
        Me.txt特売名.NnsExitCheck = True
        Me.txt特売名.NnsFormat = ""
        Me.txt特売名.NnsMaxByte = 50
        Me.txt特売名.NnsMaxValue = CType(999, Decimal)
        Me.txt特売名.NnsMinValue = CType(1, Decimal)
        Me.txt特売名.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.文字
        Me.txt特売名.NnsMsg = ""
        Me.txt特売名.NnsNextFocus = True
        Me.txt特売名.NnsOnlyChar = ""
        Me.txt特売名.NnsSelAll = True
        Me.txt特売名.Nnsﾏｲﾅｽ = False
        Me.txt特売名.Size = New System.Drawing.Size(508, 26)
        Me.txt特売名.TabIndex = 1
        '
        'lbl特売名
        '
        Me.lbl特売名.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl特売名.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl特売名.Location = New System.Drawing.Point(16, 60)
        Me.lbl特売名.Name = "lbl特売名"
        Me.lbl特売名.Size = New System.Drawing.Size(124, 24)
        Me.lbl特売名.TabIndex = 25
        Me.lbl特売名.Text = "特売名称"
        Me.lbl特売名.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl開始日付
        '
        Me.lbl開始日付.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl開始日付.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl開始日付.Location = New System.Drawing.Point(16, 92)
        Me.lbl開始日付.Name = "lbl開始日付"
        Me.lbl開始日付.Size = New System.Drawing.Size(124, 24)
        Me.lbl開始日付.TabIndex = 27
        Me.lbl開始日付.Text = "開始日付"
        Me.lbl開始日付.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl開始時間
        '
        Me.lbl開始時間.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl開始時間.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl開始時間.Location = New System.Drawing.Point(16, 120)
        Me.lbl開始時間.Name = "lbl開始時間"
        Me.lbl開始時間.Size = New System.Drawing.Size(124, 24)
        Me.lbl開始時間.TabIndex = 31
        Me.lbl開始時間.Text = "開始時間"
        Me.lbl開始時間.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt特売
        '
        Me.txt特売.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt特売.Location = New System.Drawing.Point(140, 32)
        Me.txt特売.MaxLength = 3
        Me.txt特売.Name = "txt特売"
        Me.txt特売.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全てOK
        Me.txt特売.NnsDecimal = 0
        Me.txt特売.NnsDefault = ""
        Me.txt特売.NnsErrValue = False
        Me.txt特売.NnsExitCheck = True
        Me.txt特売.NnsFormat = ""
        Me.txt特売.NnsMaxByte = 3
        Me.txt特売.NnsMaxValue = CType(999, Decimal)
        Me.txt特売.NnsMinValue = CType(1, Decimal)
        Me.txt特売.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.数値のみ_ｶﾝﾏ編集なし
        Me.txt特売.NnsMsg = ""
        Me.txt特売.NnsNextFocus = True
        Me.txt特売.NnsOnlyChar = ""
        Me.txt特売.NnsSelAll = True
        Me.txt特売.Nnsﾏｲﾅｽ = False
        Me.txt特売.Size = New System.Drawing.Size(124, 26)
        Me.txt特売.TabIndex = 0
        Me.txt特売.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt開始日付
        '
        Me.Txt開始日付.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt開始日付.Location = New System.Drawing.Point(140, 92)
        Me.Txt開始日付.MaxLength = 10
        Me.Txt開始日付.Name = "Txt開始日付"
        Me.Txt開始日付.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全てOK
        Me.Txt開始日付.NnsDecimal = 0
        Me.Txt開始日付.NnsDefault = ""
        Me.Txt開始日付.NnsErrValue = False
        Me.Txt開始日付.NnsExitCheck = True
        Me.Txt開始日付.NnsFormat = ""
        Me.Txt開始日付.NnsMaxByte = 10
        Me.Txt開始日付.NnsMaxValue = CType(99999999, Decimal)
        Me.Txt開始日付.NnsMinValue = CType(0, Decimal)
        Me.Txt開始日付.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.日付入力
        Me.Txt開始日付.NnsMsg = ""
        Me.Txt開始日付.NnsNextFocus = True
        Me.Txt開始日付.NnsOnlyChar = ""
        Me.Txt開始日付.NnsSelAll = True
        Me.Txt開始日付.Nnsﾏｲﾅｽ = False
        Me.Txt開始日付.Size = New System.Drawing.Size(124, 26)
        Me.Txt開始日付.TabIndex = 2
        Me.Txt開始日付.Text = " "
        Me.Txt開始日付.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl終了日付
        '
        Me.lbl終了日付.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl終了日付.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl終了日付.Location = New System.Drawing.Point(268, 92)
        Me.lbl終了日付.Name = "lbl終了日付"
        Me.lbl終了日付.Size = New System.Drawing.Size(124, 24)
        Me.lbl終了日付.TabIndex = 29
        Me.lbl終了日付.Text = "終了日付"
        Me.lbl終了日付.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txt終了日付
        '
        Me.Txt終了日付.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt終了日付.Location = New System.Drawing.Point(392, 92)
        Me.Txt終了日付.MaxLength = 10
        Me.Txt終了日付.Name = "Txt終了日付"
        Me.Txt終了日付.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全てOK
        Me.Txt終了日付.NnsDecimal = 0
        Me.Txt終了日付.NnsDefault = ""
        Me.Txt終了日付.NnsErrValue = False
        Me.Txt終了日付.NnsExitCheck = True
        Me.Txt終了日付.NnsFormat = ""
        Me.Txt終了日付.NnsMaxByte = 10
        Me.Txt終了日付.NnsMaxValue = CType(99999999, Decimal)
        Me.Txt終了日付.NnsMinValue = CType(0, Decimal)
        Me.Txt終了日付.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.日付入力
        Me.Txt終了日付.NnsMsg = ""
        Me.Txt終了日付.NnsNextFocus = True
        Me.Txt終了日付.NnsOnlyChar = ""
        Me.Txt終了日付.NnsSelAll = True
        Me.Txt終了日付.Nnsﾏｲﾅｽ = False
        Me.Txt終了日付.Size = New System.Drawing.Size(124, 26)
        Me.Txt終了日付.TabIndex = 3
        Me.Txt終了日付.Text = " "
        Me.Txt終了日付.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt開始時間
        '
        Me.txt開始時間.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt開始時間.Location = New System.Drawing.Point(140, 120)
        Me.txt開始時間.MaxLength = 5
        Me.txt開始時間.Name = "txt開始時間"
        Me.txt開始時間.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全てOK
        Me.txt開始時間.NnsDecimal = 0
        Me.txt開始時間.NnsDefault = ""
        Me.txt開始時間.NnsErrValue = False
        Me.txt開始時間.NnsExitCheck = True
        Me.txt開始時間.NnsFormat = ""
        Me.txt開始時間.NnsMaxByte = 5
        Me.txt開始時間.NnsMaxValue = CType(9999, Decimal)
        Me.txt開始時間.NnsMinValue = CType(0, Decimal)
        Me.txt開始時間.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.数値時間_ｺﾛﾝなし
        Me.txt開始時間.NnsMsg = ""
        Me.txt開始時間.NnsNextFocus = True
        Me.txt開始時間.NnsOnlyChar = ""
        Me.txt開始時間.NnsSelAll = True
        Me.txt開始時間.Nnsﾏｲﾅｽ = False
        Me.txt開始時間.Size = New System.Drawing.Size(124, 26)
        Me.txt開始時間.TabIndex = 4
        Me.txt開始時間.Text = " "
        Me.txt開始時間.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl終了時間
        '
        Me.lbl終了時間.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl終了時間.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl終了時間.Location = New System.Drawing.Point(268, 120)
        Me.lbl終了時間.Name = "lbl終了時間"
        Me.lbl終了時間.Size = New System.Drawing.Size(124, 24)
        Me.lbl終了時間.TabIndex = 33
        Me.lbl終了時間.Text = "終了時間"
        Me.lbl終了時間.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt終了時間
        '
        Me.txt終了時間.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt終了時間.Location = New System.Drawing.Point(392, 120)
        Me.txt終了時間.MaxLength = 5
        Me.txt終了時間.Name = "txt終了時間"
        Me.txt終了時間.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.全てOK
        Me.txt終了時間.NnsDecimal = 0
        Me.txt終了時間.NnsDefault = ""
        Me.txt終了時間.NnsErrValue = False
        Me.txt終了時間.NnsExitCheck = True
        Me.txt終了時間.NnsFormat = ""
        Me.txt終了時間.NnsMaxByte = 5
        Me.txt終了時間.NnsMaxValue = CType(9999, Decimal)
        Me.txt終了時間.NnsMinValue = CType(0, Decimal)
        Me.txt終了時間.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.数値時間_ｺﾛﾝなし
        Me.txt終了時間.NnsMsg = ""
        Me.txt終了時間.NnsNextFocus = True
        Me.txt終了時間.NnsOnlyChar = ""
        Me.txt終了時間.NnsSelAll = True
        Me.txt終了時間.Nnsﾏｲﾅｽ = False
        Me.txt終了時間.Size = New System.Drawing.Size(124, 26)
        Me.txt終了時間.TabIndex = 5
        Me.txt終了時間.Text = " "
        Me.txt終了時間.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl特売)
        Me.GroupBox2.Controls.Add(Me.lbl特売名)
        Me.GroupBox2.Controls.Add(Me.lbl開始日付)
        Me.GroupBox2.Controls.Add(Me.lbl開始時間)
        Me.GroupBox2.Controls.Add(Me.txt終了時間)
        Me.GroupBox2.Controls.Add(Me.lbl終了時間)
        Me.GroupBox2.Controls.Add(Me.txt特売名)
        Me.GroupBox2.Controls.Add(Me.txt開始時間)
        Me.GroupBox2.Controls.Add(Me.Txt終了日付)
        Me.GroupBox2.Controls.Add(Me.lbl終了日付)
        Me.GroupBox2.Controls.Add(Me.Txt開始日付)
        Me.GroupBox2.Controls.Add(Me.txt特売)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Green
        Me.GroupBox2.Location = New System.Drawing.Point(116, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(772, 156)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "特売基本項目"
        '
        'mFrmMT0580
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTenpo)
        Me.Controls.Add(Me.lblTOKBI_Co)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTOKNM_Co)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblNG_Co)
        Me.Controls.Add(Me.lblOK_Co)
        Me.Controls.Add(Me.lblRead_Co)
        Me.Controls.Add(Me.lblヘッド)
        Me.Controls.Add(Me.lbl種別)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTenpoNM)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTiTle)
        Me.Controls.Add(Me.txtCSV_File)
        Me.Controls.Add(Me.lbl処理区分)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.lblMemo1)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.GroupBox2)
        Me.KeyPreview = True
        Me.Name = "mFrmMT0580"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "MT0580特売CSV取込"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
