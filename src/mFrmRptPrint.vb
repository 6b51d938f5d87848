Option Strict Off
Option Explicit On

''' <summary>
''' エラーリストの出力画面（gintPrintType 1:画面表示 2:印字 3:ＰＤＦ）
''' 表示のときは F1 で戻る。印字は gstrPrinterNm（無ければ gstrIniプリンター）のプリンターへ、
''' ＰＤＦは gobjCommDB.mstrCSV_Write_File_Name へ書いて閉じる。
''' </summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend ARViewer As DataDynamics.ActiveReports.Viewer

    ''' <summary>
    ''' Rebuilt on every Shown, so each display runs the report again from the current globals.
    ''' </summary>
    Dim mrptOut As RptMT0580_Out

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub InitializeComponent()
        Me.CntHP = New cntHaedPanel.cntHeadPanel
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        Me.ARViewer = New DataDynamics.ActiveReports.Viewer
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, -4)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabStop = False
        '
        'ARViewer
        '
        Me.ARViewer.Location = New System.Drawing.Point(0, 92)
        Me.ARViewer.Name = "ARViewer"
        Me.ARViewer.Size = New System.Drawing.Size(1012, 524)
        Me.ARViewer.TabIndex = 0
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 616)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabStop = False
        '
        'mFrmRptPrint
        '
        Me.ClientSize = New System.Drawing.Size(1012, 716)
        Me.Controls.Add(Me.ARViewer)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.CntFP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "mFrmRptPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エラーリスト"
        Me.ResumeLayout(False)
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()

        CntHP.mcntHP_NAME(0) = gHeaderTitle & "エラーリスト"
        CntHP.mcntHP_NAME(1) = gstrName
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_NAME(3) = "店舗番号:"
        ' The pattern "####0" prints the number without padding or separators and shows zero as
        ' "0".
        CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
        CntHP.mcntHP_NAME(7) = "担当者:"
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
        CntHP.mcntHP_Disp()
        Me.Refresh()

        ' 帳票の作成（帳票は gcntFP を進捗バーとして動かす）
        gcntFP = CntFP
        mrptOut = New RptMT0580_Out
        mrptOut.Document.Name = gstrPGMID
        ' Run builds every page before the mode is chosen, so screen, print and PDF all use the
        ' same finished document.
        mrptOut.Run()

        Try
            Select Case gintPrintType
                Case 1  '画面表示（F1 で戻る）
                    ' Assigning the document to the viewer displays its first page.
                    ARViewer.Document = mrptOut.Document
                    ARViewer.Focus()

                    CntFP.mcntFPintF_FUNC(0) = True
                    CntFP.mcntFPintF_FUNC(1) = True
                    CntFP.mcntFPstrL_NAME(1) = "F1"
                    CntFP.mcntFPstrB_NAME(1) = "戻る"
                    CntFP.mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
                    CntFP.mcntFPcolFColor(1) = System.Drawing.Color.Black

                    CntFP.mcntFPintF_FUNC(7) = True
                    CntFP.mcntFPstrL_NAME(7) = "F7"
                    CntFP.mcntFPstrB_NAME(7) = "前頁"
                    CntFP.mcntFPcolBColor(7) = gcolBフリー
                    CntFP.mcntFPcolFColor(7) = gcolFフリー

                    CntFP.mcntFPintF_FUNC(8) = True
                    CntFP.mcntFPstrL_NAME(8) = "F8"
                    CntFP.mcntFPstrB_NAME(8) = "次頁"
                    CntFP.mcntFPcolBColor(8) = gcolBフリー
                    CntFP.mcntFPcolFColor(8) = gcolFフリー

                    CntFP.cntsubFP_Disp(1)
                    subPage_Disp()
                    ' Returning here skips the Close at the end, so the form stays open until F1.
                    Exit Sub

                Case 2  '印字：プリンターの代わりに <PDFフォルダーの親>\print\<プリンター名>\ へ頁の画像
                    With mrptOut.Document.Printer
                        .PrinterName = gstrPrinterNm
                        If .PrinterName = "" Then .PrinterName = gstrIniプリンター
                        .PrintFolder = Application.StartupPath
                        If gstrIniPDF_PATH <> "" Then
                            ' Trailing separators are removed first so that GetDirectoryName
                            ' returns the parent folder. For example, "C:\out\pdf\" becomes
                            ' "C:\out\pdf" and then "C:\out", so output goes under "C:\out\print".
                            .PrintFolder = System.IO.Path.GetDirectoryName(gstrIniPDF_PATH.TrimEnd("\"c, "/"c))
                        End If
                        .PrintFolder = System.IO.Path.Combine(.PrintFolder, "print")
                    End With
                    mrptOut.Document.Print()

                Case 3  'ＰＤＦ
                    Dim objPDF As New DataDynamics.ActiveReports.PdfExport
                    ' The output file name comes from gobjCommDB, not from gstrIniPDF_PATH.
                    objPDF.Export(mrptOut.Document, gobjCommDB.mstrCSV_Write_File_Name)

            End Select
        Catch ex As Exception
            ' The error is only shown to the user; the form still closes below, whatever the mode.
            MsgBox(ex.Message)
        End Try

        Me.Close()

    End Sub

    Private Sub subPage_Disp()
        ' Shows text such as "頁 2 / 5" in header slot 9, which the Shown handler leaves unset.
        CntHP.mcntHP_NAME(9) = "頁 " & ARViewer.CurrentPage & " / " & mrptOut.Document.Pages.Count
        CntHP.mcntHP_Disp()
    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            CntFP.cntFkey_Down_Chk(e.KeyCode - (System.Windows.Forms.Keys.F1 - 1))
            ' Marked as handled so the function key does not also reach the focused control.
            e.Handled = True
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case 1  'F1 戻る
                Me.Close()
            Case 7  'F7 前頁
                ARViewer.ShowPage(ARViewer.CurrentPage - 1)
                subPage_Disp()
            Case 8  'F8 次頁
                ARViewer.ShowPage(ARViewer.CurrentPage + 1)
                subPage_Disp()
        End Select
    End Sub

End Class
