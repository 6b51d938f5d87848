Imports MT0580.ModMT0580_Main
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT0580_変更
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblH1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblM02 = New System.Windows.Forms.Label
        Me.lblM01 = New System.Windows.Forms.Label
        Me.lblM04 = New System.Windows.Forms.Label
        Me.lblM03 = New System.Windows.Forms.Label
        Me.lblM08 = New System.Windows.Forms.Label
        Me.lblM07 = New System.Windows.Forms.Label
        Me.lblM06 = New System.Windows.Forms.Label
        Me.lblM05 = New System.Windows.Forms.Label
        Me.lblM11 = New System.Windows.Forms.Label
        Me.lblM10 = New System.Windows.Forms.Label
        Me.lblM09 = New System.Windows.Forms.Label
        Me.ChkT01 = New System.Windows.Forms.CheckBox
        Me.ChkM01 = New System.Windows.Forms.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.ChkM02 = New System.Windows.Forms.CheckBox
        Me.ChkT02 = New System.Windows.Forms.CheckBox
        Me.ChkM04 = New System.Windows.Forms.CheckBox
        Me.ChkT04 = New System.Windows.Forms.CheckBox
        Me.ChkM03 = New System.Windows.Forms.CheckBox
        Me.ChkT03 = New System.Windows.Forms.CheckBox
        Me.ChkM08 = New System.Windows.Forms.CheckBox
        Me.ChkT08 = New System.Windows.Forms.CheckBox
        Me.ChkM07 = New System.Windows.Forms.CheckBox
        Me.ChkT07 = New System.Windows.Forms.CheckBox
        Me.ChkM06 = New System.Windows.Forms.CheckBox
        Me.ChkT06 = New System.Windows.Forms.CheckBox
        Me.ChkM05 = New System.Windows.Forms.CheckBox
        Me.ChkT05 = New System.Windows.Forms.CheckBox
        Me.ChkM11 = New System.Windows.Forms.CheckBox
        Me.ChkT11 = New System.Windows.Forms.CheckBox
        Me.ChkM10 = New System.Windows.Forms.CheckBox
        Me.ChkT10 = New System.Windows.Forms.CheckBox
        Me.ChkM09 = New System.Windows.Forms.CheckBox
        Me.ChkT09 = New System.Windows.Forms.CheckBox
        Me.ChkHeder = New System.Windows.Forms.CheckBox
        Me.ChkSyobetu = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtName = New NnsTextBox.NnsTextBox
        Me.txtSyubetu_Nm = New NnsTextBox.NnsTextBox
        Me.TxtC11 = New NnsTextBox.NnsTextBox
        Me.TxtC10 = New NnsTextBox.NnsTextBox
        Me.TxtC09 = New NnsTextBox.NnsTextBox
        Me.TxtC08 = New NnsTextBox.NnsTextBox
        Me.TxtC07 = New NnsTextBox.NnsTextBox
        Me.TxtC06 = New NnsTextBox.NnsTextBox
        Me.TxtC05 = New NnsTextBox.NnsTextBox
        Me.TxtC04 = New NnsTextBox.NnsTextBox
        Me.TxtC03 = New NnsTextBox.NnsTextBox
        Me.TxtC02 = New NnsTextBox.NnsTextBox
        Me.TxtC01 = New NnsTextBox.NnsTextBox
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        Me.CntHP = New cntHaedPanel.cntHeadPanel
        Me.lblM12 = New System.Windows.Forms.Label
        Me.chkT12 = New System.Windows.Forms.CheckBox
        Me.Txtc12 = New NnsTextBox.NnsTextBox
        Me.chkM12 = New System.Windows.Forms.CheckBox
        Me.lblM13 = New System.Windows.Forms.Label
        Me.ChkT13 = New System.Windows.Forms.CheckBox
        Me.TxtC13 = New NnsTextBox.NnsTextBox
        Me.ChkM13 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkM14 = New System.Windows.Forms.CheckBox
        Me.txtC14 = New NnsTextBox.NnsTextBox
        Me.chkT14 = New System.Windows.Forms.CheckBox
        Me.lblM14 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblH1
        '
        Me.lblH1.AutoEllipsis = True
        Me.lblH1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblH1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH1.Location = New System.Drawing.Point(12, 124)
        Me.lblH1.Name = "lblH1"
        Me.lblH1.Size = New System.Drawing.Size(88, 16)
        Me.lblH1.TabIndex = 2
        Me.lblH1.Tag = "0"
        Me.lblH1.Text = "名称 :"
        Me.lblH1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Tag = "0"
        Me.Label1.Text = "種別 :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "0"
        Me.Label2.Text = "タイトル :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM02
        '
        Me.lblM02.AutoEllipsis = True
        Me.lblM02.CausesValidation = False
        Me.lblM02.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM02.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM02.Location = New System.Drawing.Point(8, 279)
        Me.lblM02.Name = "lblM02"
        Me.lblM02.Size = New System.Drawing.Size(88, 16)
        Me.lblM02.TabIndex = 6
        Me.lblM02.Tag = "0"
        Me.lblM02.Text = "名称 :"
        Me.lblM02.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM01
        '
        Me.lblM01.AutoEllipsis = True
        Me.lblM01.CausesValidation = False
        Me.lblM01.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM01.Location = New System.Drawing.Point(8, 259)
        Me.lblM01.Name = "lblM01"
        Me.lblM01.Size = New System.Drawing.Size(88, 16)
        Me.lblM01.TabIndex = 5
        Me.lblM01.Tag = "0"
        Me.lblM01.Text = "名称 :"
        Me.lblM01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblM01.Visible = False
        '
        'lblM04
        '
        Me.lblM04.AutoEllipsis = True
        Me.lblM04.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM04.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM04.Location = New System.Drawing.Point(8, 319)
        Me.lblM04.Name = "lblM04"
        Me.lblM04.Size = New System.Drawing.Size(88, 16)
        Me.lblM04.TabIndex = 8
        Me.lblM04.Tag = "0"
        Me.lblM04.Text = "名称 :"
        Me.lblM04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM03
        '
        Me.lblM03.AutoEllipsis = True
        Me.lblM03.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM03.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM03.Location = New System.Drawing.Point(8, 299)
        Me.lblM03.Name = "lblM03"
        Me.lblM03.Size = New System.Drawing.Size(88, 16)
        Me.lblM03.TabIndex = 7
        Me.lblM03.Tag = "0"
        Me.lblM03.Text = "名称 :"
        Me.lblM03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM08
        '
        Me.lblM08.AutoEllipsis = True
        Me.lblM08.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM08.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM08.Location = New System.Drawing.Point(8, 399)
        Me.lblM08.Name = "lblM08"
        Me.lblM08.Size = New System.Drawing.Size(88, 16)
        Me.lblM08.TabIndex = 12
        Me.lblM08.Tag = "0"
        Me.lblM08.Text = "名称 :"
        Me.lblM08.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM07
        '
        Me.lblM07.AutoEllipsis = True
        Me.lblM07.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM07.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM07.Location = New System.Drawing.Point(8, 379)
        Me.lblM07.Name = "lblM07"
        Me.lblM07.Size = New System.Drawing.Size(88, 16)
        Me.lblM07.TabIndex = 11
        Me.lblM07.Tag = "0"
        Me.lblM07.Text = "名称 :"
        Me.lblM07.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM06
        '
        Me.lblM06.AutoEllipsis = True
        Me.lblM06.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM06.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM06.Location = New System.Drawing.Point(8, 359)
        Me.lblM06.Name = "lblM06"
        Me.lblM06.Size = New System.Drawing.Size(88, 16)
        Me.lblM06.TabIndex = 10
        Me.lblM06.Tag = "0"
        Me.lblM06.Text = "名称 :"
        Me.lblM06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM05
        '
        Me.lblM05.AutoEllipsis = True
        Me.lblM05.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM05.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM05.Location = New System.Drawing.Point(8, 339)
        Me.lblM05.Name = "lblM05"
        Me.lblM05.Size = New System.Drawing.Size(88, 16)
        Me.lblM05.TabIndex = 9
        Me.lblM05.Tag = "0"
        Me.lblM05.Text = "名称 :"
        Me.lblM05.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM11
        '
        Me.lblM11.AutoEllipsis = True
        Me.lblM11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM11.Location = New System.Drawing.Point(300, 299)
        Me.lblM11.Name = "lblM11"
        Me.lblM11.Size = New System.Drawing.Size(88, 16)
        Me.lblM11.TabIndex = 15
        Me.lblM11.Tag = "0"
        Me.lblM11.Text = "名称 :"
        Me.lblM11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM10
        '
        Me.lblM10.AutoEllipsis = True
        Me.lblM10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM10.Location = New System.Drawing.Point(300, 279)
        Me.lblM10.Name = "lblM10"
        Me.lblM10.Size = New System.Drawing.Size(88, 16)
        Me.lblM10.TabIndex = 14
        Me.lblM10.Tag = "0"
        Me.lblM10.Text = "名称 :"
        Me.lblM10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblM09
        '
        Me.lblM09.AutoEllipsis = True
        Me.lblM09.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM09.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM09.Location = New System.Drawing.Point(300, 256)
        Me.lblM09.Name = "lblM09"
        Me.lblM09.Size = New System.Drawing.Size(88, 16)
        Me.lblM09.TabIndex = 13
        Me.lblM09.Tag = "0"
        Me.lblM09.Text = "名称 :"
        Me.lblM09.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkT01
        '
        Me.ChkT01.AutoSize = True
        Me.ChkT01.CausesValidation = False
        Me.ChkT01.Location = New System.Drawing.Point(108, 261)
        Me.ChkT01.Name = "ChkT01"
        Me.ChkT01.Size = New System.Drawing.Size(15, 14)
        Me.ChkT01.TabIndex = 4
        Me.ChkT01.Tag = "0"
        Me.ChkT01.UseVisualStyleBackColor = True
        Me.ChkT01.Visible = False
        '
        'ChkM01
        '
        Me.ChkM01.AutoSize = True
        Me.ChkM01.CausesValidation = False
        Me.ChkM01.Location = New System.Drawing.Point(208, 258)
        Me.ChkM01.Name = "ChkM01"
        Me.ChkM01.Size = New System.Drawing.Size(15, 14)
        Me.ChkM01.TabIndex = 6
        Me.ChkM01.Tag = "0"
        Me.ChkM01.UseVisualStyleBackColor = True
        Me.ChkM01.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoEllipsis = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(100, 232)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 20)
        Me.Label26.TabIndex = 40
        Me.Label26.Tag = "0"
        Me.Label26.Text = "対象"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.AutoEllipsis = True
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(136, 232)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 20)
        Me.Label23.TabIndex = 41
        Me.Label23.Tag = "0"
        Me.Label23.Text = "　　　列"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.AutoEllipsis = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(188, 232)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 20)
        Me.Label24.TabIndex = 42
        Me.Label24.Tag = "0"
        Me.Label24.Text = "ＭＦﾁｪｯｸ"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoEllipsis = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(476, 232)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 20)
        Me.Label25.TabIndex = 49
        Me.Label25.Tag = "0"
        Me.Label25.Text = "ＭＦﾁｪｯｸ"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoEllipsis = True
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(424, 232)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 20)
        Me.Label27.TabIndex = 48
        Me.Label27.Tag = "0"
        Me.Label27.Text = "　　　列"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoEllipsis = True
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(388, 232)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 20)
        Me.Label28.TabIndex = 47
        Me.Label28.Tag = "0"
        Me.Label28.Text = "対象"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChkM02
        '
        Me.ChkM02.AutoSize = True
        Me.ChkM02.CausesValidation = False
        Me.ChkM02.Location = New System.Drawing.Point(208, 281)
        Me.ChkM02.Name = "ChkM02"
        Me.ChkM02.Size = New System.Drawing.Size(15, 14)
        Me.ChkM02.TabIndex = 9
        Me.ChkM02.Tag = "0"
        Me.ChkM02.UseVisualStyleBackColor = True
        '
        'ChkT02
        '
        Me.ChkT02.AutoSize = True
        Me.ChkT02.CausesValidation = False
        Me.ChkT02.Location = New System.Drawing.Point(108, 281)
        Me.ChkT02.Name = "ChkT02"
        Me.ChkT02.Size = New System.Drawing.Size(15, 14)
        Me.ChkT02.TabIndex = 7
        Me.ChkT02.Tag = "0"
        Me.ChkT02.UseVisualStyleBackColor = True
        '
        'ChkM04
        '
        Me.ChkM04.AutoSize = True
        Me.ChkM04.Location = New System.Drawing.Point(208, 321)
        Me.ChkM04.Name = "ChkM04"
        Me.ChkM04.Size = New System.Drawing.Size(15, 14)
        Me.ChkM04.TabIndex = 15
        Me.ChkM04.Tag = "0"
        Me.ChkM04.UseVisualStyleBackColor = True
        Me.ChkM04.Visible = False
        '
        'ChkT04
        '
        Me.ChkT04.AutoSize = True
        Me.ChkT04.Location = New System.Drawing.Point(108, 321)
        Me.ChkT04.Name = "ChkT04"
        Me.ChkT04.Size = New System.Drawing.Size(15, 14)
        Me.ChkT04.TabIndex = 13
        Me.ChkT04.Tag = "0"
        Me.ChkT04.UseVisualStyleBackColor = True
        '
        'ChkM03
        '
        Me.ChkM03.AutoSize = True
        Me.ChkM03.Location = New System.Drawing.Point(208, 301)
        Me.ChkM03.Name = "ChkM03"
        Me.ChkM03.Size = New System.Drawing.Size(15, 14)
        Me.ChkM03.TabIndex = 12
        Me.ChkM03.Tag = "0"
        Me.ChkM03.UseVisualStyleBackColor = True
        Me.ChkM03.Visible = False
        '
        'ChkT03
        '
        Me.ChkT03.AutoSize = True
        Me.ChkT03.Location = New System.Drawing.Point(108, 301)
        Me.ChkT03.Name = "ChkT03"
        Me.ChkT03.Size = New System.Drawing.Size(15, 14)
        Me.ChkT03.TabIndex = 10
        Me.ChkT03.Tag = "0"
        Me.ChkT03.UseVisualStyleBackColor = True
        '
        'ChkM08
        '
        Me.ChkM08.AutoSize = True
        Me.ChkM08.Location = New System.Drawing.Point(208, 401)
        Me.ChkM08.Name = "ChkM08"
        Me.ChkM08.Size = New System.Drawing.Size(15, 14)
        Me.ChkM08.TabIndex = 27
        Me.ChkM08.Tag = "0"
        Me.ChkM08.UseVisualStyleBackColor = True
        Me.ChkM08.Visible = False
        '
        'ChkT08
        '
        Me.ChkT08.AutoSize = True
        Me.ChkT08.Location = New System.Drawing.Point(108, 401)
        Me.ChkT08.Name = "ChkT08"
        Me.ChkT08.Size = New System.Drawing.Size(15, 14)
        Me.ChkT08.TabIndex = 25
        Me.ChkT08.Tag = "0"
        Me.ChkT08.UseVisualStyleBackColor = True
        '
        'ChkM07
        '
        Me.ChkM07.AutoSize = True
        Me.ChkM07.Location = New System.Drawing.Point(208, 381)
        Me.ChkM07.Name = "ChkM07"
        Me.ChkM07.Size = New System.Drawing.Size(15, 14)
        Me.ChkM07.TabIndex = 24
        Me.ChkM07.Tag = "0"
        Me.ChkM07.UseVisualStyleBackColor = True
        Me.ChkM07.Visible = False
        '
        'ChkT07
        '
        Me.ChkT07.AutoSize = True
        Me.ChkT07.Location = New System.Drawing.Point(108, 381)
        Me.ChkT07.Name = "ChkT07"
        Me.ChkT07.Size = New System.Drawing.Size(15, 14)
        Me.ChkT07.TabIndex = 22
        Me.ChkT07.Tag = "0"
        Me.ChkT07.UseVisualStyleBackColor = True
        '
        'ChkM06
        '
        Me.ChkM06.AutoSize = True
        Me.ChkM06.Location = New System.Drawing.Point(208, 361)
        Me.ChkM06.Name = "ChkM06"
        Me.ChkM06.Size = New System.Drawing.Size(15, 14)
        Me.ChkM06.TabIndex = 21
        Me.ChkM06.Tag = "0"
        Me.ChkM06.UseVisualStyleBackColor = True
        Me.ChkM06.Visible = False
        '
        'ChkT06
        '
        Me.ChkT06.AutoSize = True
        Me.ChkT06.Location = New System.Drawing.Point(108, 361)
        Me.ChkT06.Name = "ChkT06"
        Me.ChkT06.Size = New System.Drawing.Size(15, 14)
        Me.ChkT06.TabIndex = 19
        Me.ChkT06.Tag = "0"
        Me.ChkT06.UseVisualStyleBackColor = True
        '
        'ChkM05
        '
        Me.ChkM05.AutoSize = True
        Me.ChkM05.Location = New System.Drawing.Point(208, 341)
        Me.ChkM05.Name = "ChkM05"
        Me.ChkM05.Size = New System.Drawing.Size(15, 14)
        Me.ChkM05.TabIndex = 18
        Me.ChkM05.Tag = "0"
        Me.ChkM05.UseVisualStyleBackColor = True
        Me.ChkM05.Visible = False
        '
        'ChkT05
        '
        Me.ChkT05.AutoSize = True
        Me.ChkT05.Location = New System.Drawing.Point(108, 341)
        Me.ChkT05.Name = "ChkT05"
        Me.ChkT05.Size = New System.Drawing.Size(15, 14)
        Me.ChkT05.TabIndex = 16
        Me.ChkT05.Tag = "0"
        Me.ChkT05.UseVisualStyleBackColor = True
        '
        'ChkM11
        '
        Me.ChkM11.AutoSize = True
        Me.ChkM11.Location = New System.Drawing.Point(500, 301)
        Me.ChkM11.Name = "ChkM11"
        Me.ChkM11.Size = New System.Drawing.Size(15, 14)
        Me.ChkM11.TabIndex = 36
        Me.ChkM11.Tag = "0"
        Me.ChkM11.UseVisualStyleBackColor = True
        Me.ChkM11.Visible = False
        '
        'ChkT11
        '
        Me.ChkT11.AutoSize = True
        Me.ChkT11.Location = New System.Drawing.Point(400, 301)
        Me.ChkT11.Name = "ChkT11"
        Me.ChkT11.Size = New System.Drawing.Size(15, 14)
        Me.ChkT11.TabIndex = 34
        Me.ChkT11.Tag = "0"
        Me.ChkT11.UseVisualStyleBackColor = True
        '
        'ChkM10
        '
        Me.ChkM10.AutoSize = True
        Me.ChkM10.Location = New System.Drawing.Point(500, 281)
        Me.ChkM10.Name = "ChkM10"
        Me.ChkM10.Size = New System.Drawing.Size(15, 14)
        Me.ChkM10.TabIndex = 33
        Me.ChkM10.Tag = "0"
        Me.ChkM10.UseVisualStyleBackColor = True
        Me.ChkM10.Visible = False
        '
        'ChkT10
        '
        Me.ChkT10.AutoSize = True
        Me.ChkT10.Location = New System.Drawing.Point(400, 281)
        Me.ChkT10.Name = "ChkT10"
        Me.ChkT10.Size = New System.Drawing.Size(15, 14)
        Me.ChkT10.TabIndex = 31
        Me.ChkT10.Tag = "0"
        Me.ChkT10.UseVisualStyleBackColor = True
        '
        'ChkM09
        '
        Me.ChkM09.AutoSize = True
        Me.ChkM09.Location = New System.Drawing.Point(500, 258)
        Me.ChkM09.Name = "ChkM09"
        Me.ChkM09.Size = New System.Drawing.Size(15, 14)
        Me.ChkM09.TabIndex = 30
        Me.ChkM09.Tag = "0"
        Me.ChkM09.UseVisualStyleBackColor = True
        '
        'ChkT09
        '
        Me.ChkT09.AutoSize = True
        Me.ChkT09.Location = New System.Drawing.Point(400, 258)
        Me.ChkT09.Name = "ChkT09"
        Me.ChkT09.Size = New System.Drawing.Size(15, 14)
        Me.ChkT09.TabIndex = 28
        Me.ChkT09.Tag = "0"
        Me.ChkT09.UseVisualStyleBackColor = True
        '
        'ChkHeder
        '
        Me.ChkHeder.AutoSize = True
        Me.ChkHeder.Location = New System.Drawing.Point(104, 164)
        Me.ChkHeder.Name = "ChkHeder"
        Me.ChkHeder.Size = New System.Drawing.Size(87, 16)
        Me.ChkHeder.TabIndex = 3
        Me.ChkHeder.Tag = "0"
        Me.ChkHeder.Text = " 行があります"
        Me.ChkHeder.UseVisualStyleBackColor = True
        '
        'ChkSyobetu
        '
        Me.ChkSyobetu.AutoSize = True
        Me.ChkSyobetu.Location = New System.Drawing.Point(104, 144)
        Me.ChkSyobetu.Name = "ChkSyobetu"
        Me.ChkSyobetu.Size = New System.Drawing.Size(87, 16)
        Me.ChkSyobetu.TabIndex = 1
        Me.ChkSyobetu.Tag = "0"
        Me.ChkSyobetu.Text = " 行があります"
        Me.ChkSyobetu.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(224, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 352
        Me.Label3.Tag = "0"
        Me.Label3.Text = "種別確認 :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(104, 124)
        Me.txtName.Name = "txtName"
        Me.txtName.NnsCharMode = CType(0, Short)
        Me.txtName.NnsDecimal = 0
        Me.txtName.NnsDefault = ""
        Me.txtName.NnsErrValue = False
        Me.txtName.NnsExitCheck = True
        Me.txtName.NnsFormat = ""
        Me.txtName.NnsMaxByte = 50
        Me.txtName.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtName.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtName.NnsMode = CType(0, Short)
        Me.txtName.NnsMsg = ""
        Me.txtName.NnsNextFocus = True
        Me.txtName.NnsOnlyChar = ""
        Me.txtName.NnsSelAll = True
        Me.txtName.Nnsﾏｲﾅｽ = False
        Me.txtName.Size = New System.Drawing.Size(300, 19)
        Me.txtName.TabIndex = 0
        Me.txtName.Tag = "0"
        Me.txtName.Text = "1234567890123456789012345678901234567890"
        '
        'txtSyubetu_Nm
        '
        Me.txtSyubetu_Nm.Location = New System.Drawing.Point(312, 144)
        Me.txtSyubetu_Nm.Name = "txtSyubetu_Nm"
        Me.txtSyubetu_Nm.NnsCharMode = CType(0, Short)
        Me.txtSyubetu_Nm.NnsDecimal = 0
        Me.txtSyubetu_Nm.NnsDefault = ""
        Me.txtSyubetu_Nm.NnsErrValue = False
        Me.txtSyubetu_Nm.NnsExitCheck = True
        Me.txtSyubetu_Nm.NnsFormat = ""
        Me.txtSyubetu_Nm.NnsMaxByte = 10
        Me.txtSyubetu_Nm.NnsMaxValue = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtSyubetu_Nm.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSyubetu_Nm.NnsMode = CType(0, Short)
        Me.txtSyubetu_Nm.NnsMsg = ""
        Me.txtSyubetu_Nm.NnsNextFocus = True
        Me.txtSyubetu_Nm.NnsOnlyChar = ""
        Me.txtSyubetu_Nm.NnsSelAll = True
        Me.txtSyubetu_Nm.Nnsﾏｲﾅｽ = False
        Me.txtSyubetu_Nm.Size = New System.Drawing.Size(92, 19)
        Me.txtSyubetu_Nm.TabIndex = 2
        Me.txtSyubetu_Nm.Tag = "0"
        '
        'TxtC11
        '
        Me.TxtC11.Location = New System.Drawing.Point(436, 296)
        Me.TxtC11.Name = "TxtC11"
        Me.TxtC11.NnsCharMode = CType(0, Short)
        Me.TxtC11.NnsDecimal = 0
        Me.TxtC11.NnsDefault = ""
        Me.TxtC11.NnsErrValue = False
        Me.TxtC11.NnsExitCheck = True
        Me.TxtC11.NnsFormat = ""
        Me.TxtC11.NnsMaxByte = 3
        Me.TxtC11.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC11.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC11.NnsMode = CType(1, Short)
        Me.TxtC11.NnsMsg = ""
        Me.TxtC11.NnsNextFocus = True
        Me.TxtC11.NnsOnlyChar = ""
        Me.TxtC11.NnsSelAll = True
        Me.TxtC11.Nnsﾏｲﾅｽ = False
        Me.TxtC11.Size = New System.Drawing.Size(36, 19)
        Me.TxtC11.TabIndex = 35
        Me.TxtC11.Tag = "0"
        Me.TxtC11.Text = "123"
        Me.TxtC11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC10
        '
        Me.TxtC10.Location = New System.Drawing.Point(436, 276)
        Me.TxtC10.Name = "TxtC10"
        Me.TxtC10.NnsCharMode = CType(0, Short)
        Me.TxtC10.NnsDecimal = 0
        Me.TxtC10.NnsDefault = ""
        Me.TxtC10.NnsErrValue = False
        Me.TxtC10.NnsExitCheck = True
        Me.TxtC10.NnsFormat = ""
        Me.TxtC10.NnsMaxByte = 3
        Me.TxtC10.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC10.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC10.NnsMode = CType(1, Short)
        Me.TxtC10.NnsMsg = ""
        Me.TxtC10.NnsNextFocus = True
        Me.TxtC10.NnsOnlyChar = ""
        Me.TxtC10.NnsSelAll = True
        Me.TxtC10.Nnsﾏｲﾅｽ = False
        Me.TxtC10.Size = New System.Drawing.Size(36, 19)
        Me.TxtC10.TabIndex = 32
        Me.TxtC10.Tag = "0"
        Me.TxtC10.Text = "123"
        Me.TxtC10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC09
        '
        Me.TxtC09.Location = New System.Drawing.Point(436, 253)
        Me.TxtC09.Name = "TxtC09"
        Me.TxtC09.NnsCharMode = CType(0, Short)
        Me.TxtC09.NnsDecimal = 0
        Me.TxtC09.NnsDefault = ""
        Me.TxtC09.NnsErrValue = False
        Me.TxtC09.NnsExitCheck = True
        Me.TxtC09.NnsFormat = ""
        Me.TxtC09.NnsMaxByte = 3
        Me.TxtC09.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC09.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC09.NnsMode = CType(1, Short)
        Me.TxtC09.NnsMsg = ""
        Me.TxtC09.NnsNextFocus = True
        Me.TxtC09.NnsOnlyChar = ""
        Me.TxtC09.NnsSelAll = True
        Me.TxtC09.Nnsﾏｲﾅｽ = False
        Me.TxtC09.Size = New System.Drawing.Size(36, 19)
        Me.TxtC09.TabIndex = 29
        Me.TxtC09.Tag = "0"
        Me.TxtC09.Text = "123"
        Me.TxtC09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC08
        '
        Me.TxtC08.Location = New System.Drawing.Point(144, 396)
        Me.TxtC08.Name = "TxtC08"
        Me.TxtC08.NnsCharMode = CType(0, Short)
        Me.TxtC08.NnsDecimal = 0
        Me.TxtC08.NnsDefault = ""
        Me.TxtC08.NnsErrValue = False
        Me.TxtC08.NnsExitCheck = True
        Me.TxtC08.NnsFormat = ""
        Me.TxtC08.NnsMaxByte = 3
        Me.TxtC08.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC08.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC08.NnsMode = CType(1, Short)
        Me.TxtC08.NnsMsg = ""
        Me.TxtC08.NnsNextFocus = True
        Me.TxtC08.NnsOnlyChar = ""
        Me.TxtC08.NnsSelAll = True
        Me.TxtC08.Nnsﾏｲﾅｽ = False
        Me.TxtC08.Size = New System.Drawing.Size(36, 19)
        Me.TxtC08.TabIndex = 26
        Me.TxtC08.Tag = "0"
        Me.TxtC08.Text = "123"
        Me.TxtC08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC07
        '
        Me.TxtC07.Location = New System.Drawing.Point(144, 376)
        Me.TxtC07.Name = "TxtC07"
        Me.TxtC07.NnsCharMode = CType(0, Short)
        Me.TxtC07.NnsDecimal = 0
        Me.TxtC07.NnsDefault = ""
        Me.TxtC07.NnsErrValue = False
        Me.TxtC07.NnsExitCheck = True
        Me.TxtC07.NnsFormat = ""
        Me.TxtC07.NnsMaxByte = 3
        Me.TxtC07.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC07.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC07.NnsMode = CType(1, Short)
        Me.TxtC07.NnsMsg = ""
        Me.TxtC07.NnsNextFocus = True
        Me.TxtC07.NnsOnlyChar = ""
        Me.TxtC07.NnsSelAll = True
        Me.TxtC07.Nnsﾏｲﾅｽ = False
        Me.TxtC07.Size = New System.Drawing.Size(36, 19)
        Me.TxtC07.TabIndex = 23
        Me.TxtC07.Tag = "0"
        Me.TxtC07.Text = "123"
        Me.TxtC07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC06
        '
        Me.TxtC06.Location = New System.Drawing.Point(144, 356)
        Me.TxtC06.Name = "TxtC06"
        Me.TxtC06.NnsCharMode = CType(0, Short)
        Me.TxtC06.NnsDecimal = 0
        Me.TxtC06.NnsDefault = ""
        Me.TxtC06.NnsErrValue = False
        Me.TxtC06.NnsExitCheck = True
        Me.TxtC06.NnsFormat = ""
        Me.TxtC06.NnsMaxByte = 3
        Me.TxtC06.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC06.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC06.NnsMode = CType(1, Short)
        Me.TxtC06.NnsMsg = ""
        Me.TxtC06.NnsNextFocus = True
        Me.TxtC06.NnsOnlyChar = ""
        Me.TxtC06.NnsSelAll = True
        Me.TxtC06.Nnsﾏｲﾅｽ = False
        Me.TxtC06.Size = New System.Drawing.Size(36, 19)
        Me.TxtC06.TabIndex = 20
        Me.TxtC06.Tag = "0"
        Me.TxtC06.Text = "123"
        Me.TxtC06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC05
        '
        Me.TxtC05.Location = New System.Drawing.Point(144, 336)
        Me.TxtC05.Name = "TxtC05"
        Me.TxtC05.NnsCharMode = CType(0, Short)
        Me.TxtC05.NnsDecimal = 0
        Me.TxtC05.NnsDefault = ""
        Me.TxtC05.NnsErrValue = False
        Me.TxtC05.NnsExitCheck = True
        Me.TxtC05.NnsFormat = ""
        Me.TxtC05.NnsMaxByte = 3
        Me.TxtC05.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC05.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC05.NnsMode = CType(1, Short)
        Me.TxtC05.NnsMsg = ""
        Me.TxtC05.NnsNextFocus = True
        Me.TxtC05.NnsOnlyChar = ""
        Me.TxtC05.NnsSelAll = True
        Me.TxtC05.Nnsﾏｲﾅｽ = False
        Me.TxtC05.Size = New System.Drawing.Size(36, 19)
        Me.TxtC05.TabIndex = 17
        Me.TxtC05.Tag = "0"
        Me.TxtC05.Text = "123"
        Me.TxtC05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC04
        '
        Me.TxtC04.Location = New System.Drawing.Point(144, 316)
        Me.TxtC04.Name = "TxtC04"
        Me.TxtC04.NnsCharMode = CType(0, Short)
        Me.TxtC04.NnsDecimal = 0
        Me.TxtC04.NnsDefault = ""
        Me.TxtC04.NnsErrValue = False
        Me.TxtC04.NnsExitCheck = True
        Me.TxtC04.NnsFormat = ""
        Me.TxtC04.NnsMaxByte = 3
        Me.TxtC04.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC04.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC04.NnsMode = CType(1, Short)
        Me.TxtC04.NnsMsg = ""
        Me.TxtC04.NnsNextFocus = True
        Me.TxtC04.NnsOnlyChar = ""
        Me.TxtC04.NnsSelAll = True
        Me.TxtC04.Nnsﾏｲﾅｽ = False
        Me.TxtC04.Size = New System.Drawing.Size(36, 19)
        Me.TxtC04.TabIndex = 14
        Me.TxtC04.Tag = "0"
        Me.TxtC04.Text = "123"
        Me.TxtC04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC03
        '
        Me.TxtC03.Location = New System.Drawing.Point(144, 296)
        Me.TxtC03.Name = "TxtC03"
        Me.TxtC03.NnsCharMode = CType(0, Short)
        Me.TxtC03.NnsDecimal = 0
        Me.TxtC03.NnsDefault = ""
        Me.TxtC03.NnsErrValue = False
        Me.TxtC03.NnsExitCheck = True
        Me.TxtC03.NnsFormat = ""
        Me.TxtC03.NnsMaxByte = 3
        Me.TxtC03.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC03.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC03.NnsMode = CType(1, Short)
        Me.TxtC03.NnsMsg = ""
        Me.TxtC03.NnsNextFocus = True
        Me.TxtC03.NnsOnlyChar = ""
        Me.TxtC03.NnsSelAll = True
        Me.TxtC03.Nnsﾏｲﾅｽ = False
        Me.TxtC03.Size = New System.Drawing.Size(36, 19)
        Me.TxtC03.TabIndex = 11
        Me.TxtC03.Tag = "0"
        Me.TxtC03.Text = "123"
        Me.TxtC03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC02
        '
        Me.TxtC02.CausesValidation = False
        Me.TxtC02.Location = New System.Drawing.Point(144, 276)
        Me.TxtC02.Name = "TxtC02"
        Me.TxtC02.NnsCharMode = CType(0, Short)
        Me.TxtC02.NnsDecimal = 0
        Me.TxtC02.NnsDefault = ""
        Me.TxtC02.NnsErrValue = False
        Me.TxtC02.NnsExitCheck = True
        Me.TxtC02.NnsFormat = ""
        Me.TxtC02.NnsMaxByte = 3
        Me.TxtC02.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC02.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC02.NnsMode = CType(1, Short)
        Me.TxtC02.NnsMsg = ""
        Me.TxtC02.NnsNextFocus = True
        Me.TxtC02.NnsOnlyChar = ""
        Me.TxtC02.NnsSelAll = True
        Me.TxtC02.Nnsﾏｲﾅｽ = False
        Me.TxtC02.Size = New System.Drawing.Size(36, 19)
        Me.TxtC02.TabIndex = 8
        Me.TxtC02.Tag = "0"
        Me.TxtC02.Text = "123"
        Me.TxtC02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtC01
        '
        Me.TxtC01.CausesValidation = False
        Me.TxtC01.Location = New System.Drawing.Point(144, 256)
        Me.TxtC01.Name = "TxtC01"
        Me.TxtC01.NnsCharMode = CType(0, Short)
        Me.TxtC01.NnsDecimal = 0
        Me.TxtC01.NnsDefault = ""
        Me.TxtC01.NnsErrValue = False
        Me.TxtC01.NnsExitCheck = True
        Me.TxtC01.NnsFormat = ""
        Me.TxtC01.NnsMaxByte = 3
        Me.TxtC01.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC01.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC01.NnsMode = CType(1, Short)
        Me.TxtC01.NnsMsg = ""
        Me.TxtC01.NnsNextFocus = True
        Me.TxtC01.NnsOnlyChar = ""
        Me.TxtC01.NnsSelAll = True
        Me.TxtC01.Nnsﾏｲﾅｽ = False
        Me.TxtC01.Size = New System.Drawing.Size(36, 19)
        Me.TxtC01.TabIndex = 5
        Me.TxtC01.Tag = "0"
        Me.TxtC01.Text = "123"
        Me.TxtC01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtC01.Visible = False
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 632)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1032, 100)
        Me.CntFP.TabIndex = 353
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 100)
        Me.CntHP.TabIndex = 354
        '
        'lblM12
        '
        Me.lblM12.AutoEllipsis = True
        Me.lblM12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM12.Location = New System.Drawing.Point(300, 319)
        Me.lblM12.Name = "lblM12"
        Me.lblM12.Size = New System.Drawing.Size(88, 16)
        Me.lblM12.TabIndex = 355
        Me.lblM12.Tag = "0"
        Me.lblM12.Text = "名称 :"
        Me.lblM12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkT12
        '
        Me.chkT12.AutoSize = True
        Me.chkT12.Location = New System.Drawing.Point(400, 321)
        Me.chkT12.Name = "chkT12"
        Me.chkT12.Size = New System.Drawing.Size(15, 14)
        Me.chkT12.TabIndex = 356
        Me.chkT12.Tag = "0"
        Me.chkT12.UseVisualStyleBackColor = True
        '
        'Txtc12
        '
        Me.Txtc12.Location = New System.Drawing.Point(436, 316)
        Me.Txtc12.Name = "Txtc12"
        Me.Txtc12.NnsCharMode = CType(0, Short)
        Me.Txtc12.NnsDecimal = 0
        Me.Txtc12.NnsDefault = ""
        Me.Txtc12.NnsErrValue = False
        Me.Txtc12.NnsExitCheck = True
        Me.Txtc12.NnsFormat = ""
        Me.Txtc12.NnsMaxByte = 3
        Me.Txtc12.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.Txtc12.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Txtc12.NnsMode = CType(1, Short)
        Me.Txtc12.NnsMsg = ""
        Me.Txtc12.NnsNextFocus = True
        Me.Txtc12.NnsOnlyChar = ""
        Me.Txtc12.NnsSelAll = True
        Me.Txtc12.Nnsﾏｲﾅｽ = False
        Me.Txtc12.Size = New System.Drawing.Size(36, 19)
        Me.Txtc12.TabIndex = 357
        Me.Txtc12.Tag = "0"
        Me.Txtc12.Text = "123"
        Me.Txtc12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkM12
        '
        Me.chkM12.AutoSize = True
        Me.chkM12.Location = New System.Drawing.Point(500, 321)
        Me.chkM12.Name = "chkM12"
        Me.chkM12.Size = New System.Drawing.Size(15, 14)
        Me.chkM12.TabIndex = 358
        Me.chkM12.Tag = "0"
        Me.chkM12.UseVisualStyleBackColor = True
        '
        'lblM13
        '
        Me.lblM13.AutoEllipsis = True
        Me.lblM13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM13.Location = New System.Drawing.Point(300, 339)
        Me.lblM13.Name = "lblM13"
        Me.lblM13.Size = New System.Drawing.Size(88, 16)
        Me.lblM13.TabIndex = 359
        Me.lblM13.Tag = "0"
        Me.lblM13.Text = "名称 :"
        Me.lblM13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkT13
        '
        Me.ChkT13.AutoSize = True
        Me.ChkT13.Location = New System.Drawing.Point(400, 341)
        Me.ChkT13.Name = "ChkT13"
        Me.ChkT13.Size = New System.Drawing.Size(15, 14)
        Me.ChkT13.TabIndex = 360
        Me.ChkT13.Tag = "0"
        Me.ChkT13.UseVisualStyleBackColor = True
        '
        'TxtC13
        '
        Me.TxtC13.Location = New System.Drawing.Point(436, 336)
        Me.TxtC13.Name = "TxtC13"
        Me.TxtC13.NnsCharMode = CType(0, Short)
        Me.TxtC13.NnsDecimal = 0
        Me.TxtC13.NnsDefault = ""
        Me.TxtC13.NnsErrValue = False
        Me.TxtC13.NnsExitCheck = True
        Me.TxtC13.NnsFormat = ""
        Me.TxtC13.NnsMaxByte = 3
        Me.TxtC13.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TxtC13.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtC13.NnsMode = CType(1, Short)
        Me.TxtC13.NnsMsg = ""
        Me.TxtC13.NnsNextFocus = True
        Me.TxtC13.NnsOnlyChar = ""
        Me.TxtC13.NnsSelAll = True
        Me.TxtC13.Nnsﾏｲﾅｽ = False
        Me.TxtC13.Size = New System.Drawing.Size(36, 19)
        Me.TxtC13.TabIndex = 361
        Me.TxtC13.Tag = "0"
        Me.TxtC13.Text = "123"
        Me.TxtC13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ChkM13
        '
        Me.ChkM13.AutoSize = True
        Me.ChkM13.Location = New System.Drawing.Point(500, 341)
        Me.ChkM13.Name = "ChkM13"
        Me.ChkM13.Size = New System.Drawing.Size(15, 14)
        Me.ChkM13.TabIndex = 362
        Me.ChkM13.Tag = "0"
        Me.ChkM13.UseVisualStyleBackColor = True
        Me.ChkM13.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(4, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(236, 20)
        Me.Label4.TabIndex = 363
        Me.Label4.Tag = "0"
        Me.Label4.Text = "特売基本項目"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(292, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(236, 20)
        Me.Label5.TabIndex = 364
        Me.Label5.Tag = "0"
        Me.Label5.Text = "特売明細内容"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkM14
        '
        Me.chkM14.AutoSize = True
        Me.chkM14.Location = New System.Drawing.Point(500, 360)
        Me.chkM14.Name = "chkM14"
        Me.chkM14.Size = New System.Drawing.Size(15, 14)
        Me.chkM14.TabIndex = 368
        Me.chkM14.Tag = "0"
        Me.chkM14.UseVisualStyleBackColor = True
        Me.chkM14.Visible = False
        '
        'txtC14
        '
        Me.txtC14.Location = New System.Drawing.Point(436, 355)
        Me.txtC14.Name = "txtC14"
        Me.txtC14.NnsCharMode = CType(0, Short)
        Me.txtC14.NnsDecimal = 0
        Me.txtC14.NnsDefault = ""
        Me.txtC14.NnsErrValue = False
        Me.txtC14.NnsExitCheck = True
        Me.txtC14.NnsFormat = ""
        Me.txtC14.NnsMaxByte = 3
        Me.txtC14.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtC14.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtC14.NnsMode = CType(1, Short)
        Me.txtC14.NnsMsg = ""
        Me.txtC14.NnsNextFocus = True
        Me.txtC14.NnsOnlyChar = ""
        Me.txtC14.NnsSelAll = True
        Me.txtC14.Nnsﾏｲﾅｽ = False
        Me.txtC14.Size = New System.Drawing.Size(36, 19)
        Me.txtC14.TabIndex = 367
        Me.txtC14.Tag = "0"
        Me.txtC14.Text = "123"
        Me.txtC14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkT14
        '
        Me.chkT14.AutoSize = True
        Me.chkT14.Location = New System.Drawing.Point(400, 360)
        Me.chkT14.Name = "chkT14"
        Me.chkT14.Size = New System.Drawing.Size(15, 14)
        Me.chkT14.TabIndex = 366
        Me.chkT14.Tag = "0"
        Me.chkT14.UseVisualStyleBackColor = True
        '
        'lblM14
        '
        Me.lblM14.AutoEllipsis = True
        Me.lblM14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblM14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblM14.Location = New System.Drawing.Point(300, 358)
        Me.lblM14.Name = "lblM14"
        Me.lblM14.Size = New System.Drawing.Size(88, 16)
        Me.lblM14.TabIndex = 365
        Me.lblM14.Tag = "0"
        Me.lblM14.Text = "名称 :"
        Me.lblM14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmMT0580_変更
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1011, 732)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkM14)
        Me.Controls.Add(Me.txtC14)
        Me.Controls.Add(Me.chkT14)
        Me.Controls.Add(Me.lblM14)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ChkM13)
        Me.Controls.Add(Me.TxtC13)
        Me.Controls.Add(Me.ChkT13)
        Me.Controls.Add(Me.lblM13)
        Me.Controls.Add(Me.chkM12)
        Me.Controls.Add(Me.Txtc12)
        Me.Controls.Add(Me.chkT12)
        Me.Controls.Add(Me.lblM12)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.TxtC11)
        Me.Controls.Add(Me.TxtC10)
        Me.Controls.Add(Me.TxtC09)
        Me.Controls.Add(Me.TxtC08)
        Me.Controls.Add(Me.TxtC07)
        Me.Controls.Add(Me.TxtC06)
        Me.Controls.Add(Me.TxtC05)
        Me.Controls.Add(Me.TxtC04)
        Me.Controls.Add(Me.TxtC03)
        Me.Controls.Add(Me.TxtC02)
        Me.Controls.Add(Me.TxtC01)
        Me.Controls.Add(Me.txtSyubetu_Nm)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ChkHeder)
        Me.Controls.Add(Me.ChkSyobetu)
        Me.Controls.Add(Me.ChkM11)
        Me.Controls.Add(Me.ChkT11)
        Me.Controls.Add(Me.ChkM10)
        Me.Controls.Add(Me.ChkT10)
        Me.Controls.Add(Me.ChkM09)
        Me.Controls.Add(Me.ChkT09)
        Me.Controls.Add(Me.ChkM08)
        Me.Controls.Add(Me.ChkT08)
        Me.Controls.Add(Me.ChkM07)
        Me.Controls.Add(Me.ChkT07)
        Me.Controls.Add(Me.ChkM06)
        Me.Controls.Add(Me.ChkT06)
        Me.Controls.Add(Me.ChkM05)
        Me.Controls.Add(Me.ChkT05)
        Me.Controls.Add(Me.ChkM04)
        Me.Controls.Add(Me.ChkT04)
        Me.Controls.Add(Me.ChkM03)
        Me.Controls.Add(Me.ChkT03)
        Me.Controls.Add(Me.ChkM02)
        Me.Controls.Add(Me.ChkT02)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.ChkM01)
        Me.Controls.Add(Me.ChkT01)
        Me.Controls.Add(Me.lblM11)
        Me.Controls.Add(Me.lblM10)
        Me.Controls.Add(Me.lblM09)
        Me.Controls.Add(Me.lblM08)
        Me.Controls.Add(Me.lblM07)
        Me.Controls.Add(Me.lblM06)
        Me.Controls.Add(Me.lblM05)
        Me.Controls.Add(Me.lblM04)
        Me.Controls.Add(Me.lblM03)
        Me.Controls.Add(Me.lblM02)
        Me.Controls.Add(Me.lblM01)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblH1)
        Me.KeyPreview = True
        Me.Name = "FrmMT0580_変更"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblH1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblM02 As System.Windows.Forms.Label
    Friend WithEvents lblM01 As System.Windows.Forms.Label
    Friend WithEvents lblM04 As System.Windows.Forms.Label
    Friend WithEvents lblM03 As System.Windows.Forms.Label
    Friend WithEvents lblM08 As System.Windows.Forms.Label
    Friend WithEvents lblM07 As System.Windows.Forms.Label
    Friend WithEvents lblM06 As System.Windows.Forms.Label
    Friend WithEvents lblM05 As System.Windows.Forms.Label
    Friend WithEvents lblM11 As System.Windows.Forms.Label
    Friend WithEvents lblM10 As System.Windows.Forms.Label
    Friend WithEvents lblM09 As System.Windows.Forms.Label
    Friend WithEvents ChkT01 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM01 As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ChkM02 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT02 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM04 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT04 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM03 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT03 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM08 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT08 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM07 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT07 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM06 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT06 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM05 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT05 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM09 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT09 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHeder As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSyobetu As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As NnsTextBox.NnsTextBox
    Friend WithEvents txtSyubetu_Nm As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC11 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC10 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC09 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC08 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC07 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC06 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC05 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC04 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC03 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC02 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC01 As NnsTextBox.NnsTextBox
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents lblM12 As System.Windows.Forms.Label
    Friend WithEvents chkT12 As System.Windows.Forms.CheckBox
    Friend WithEvents Txtc12 As NnsTextBox.NnsTextBox
    Friend WithEvents chkM12 As System.Windows.Forms.CheckBox
    Friend WithEvents lblM13 As System.Windows.Forms.Label
    Friend WithEvents ChkT13 As System.Windows.Forms.CheckBox
    Friend WithEvents TxtC13 As NnsTextBox.NnsTextBox
    Friend WithEvents ChkM13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkM14 As System.Windows.Forms.CheckBox
    Friend WithEvents txtC14 As NnsTextBox.NnsTextBox
    Friend WithEvents chkT14 As System.Windows.Forms.CheckBox
    Friend WithEvents lblM14 As System.Windows.Forms.Label
End Class
