Partial Public Class RptMT0580_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer 生成コード "

    Public Sub New()
        MyBase.New()

        InitializeReport()

    End Sub

#End Region


    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
#Region " レイアウト デザイナで作成されたコントロール "
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private LineHead As DataDynamics.ActiveReports.Line
    Private lblH01 As DataDynamics.ActiveReports.Label
    Private lblH04 As DataDynamics.ActiveReports.Label
    Private lblH03 As DataDynamics.ActiveReports.Label
    Private lblH02 As DataDynamics.ActiveReports.Label
    Private lblH05 As DataDynamics.ActiveReports.Label
    Private lblH06 As DataDynamics.ActiveReports.Label
    Private lblH07 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH08 As DataDynamics.ActiveReports.Label
    Private lblH09 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblh11 As DataDynamics.ActiveReports.Label
    Private lblh12 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblLine As DataDynamics.ActiveReports.Label
    Private lblSDATE As DataDynamics.ActiveReports.Label
    Private lblCD As DataDynamics.ActiveReports.Label
    Private lblTenpo As DataDynamics.ActiveReports.Label
    Private lblEDATE As DataDynamics.ActiveReports.Label
    Private lblSTIME As DataDynamics.ActiveReports.Label
    Private lblETIME As DataDynamics.ActiveReports.Label
    Private lblNM As DataDynamics.ActiveReports.Label
    Private lblJAN As DataDynamics.ActiveReports.Label
    Private lblUKIN As DataDynamics.ActiveReports.Label
    Private lblDKIN As DataDynamics.ActiveReports.Label
    Private lblMIX As DataDynamics.ActiveReports.Label
    Private lblTAISYO As DataDynamics.ActiveReports.Label
    Private lblERR As DataDynamics.ActiveReports.Label
    Private lblDELETE As DataDynamics.ActiveReports.Label

    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "MT0580.RptMT0580_Out.rpx")
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.txtHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Line)
        Me.LineHead = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Line)
        Me.lblH01 = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblH04 = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblH03 = CType(Me.PageHeader.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblH02 = CType(Me.PageHeader.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lblH05 = CType(Me.PageHeader.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lblH06 = CType(Me.PageHeader.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lblH07 = CType(Me.PageHeader.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.PageHeader.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lblH08 = CType(Me.PageHeader.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lblH09 = CType(Me.PageHeader.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.PageHeader.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lblh11 = CType(Me.PageHeader.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lblh12 = CType(Me.PageHeader.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.PageHeader.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.PageHeader.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lblLine = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblSDATE = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblCD = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblTenpo = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblEDATE = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblSTIME = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblETIME = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblNM = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblJAN = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblUKIN = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblDKIN = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblMIX = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblTAISYO = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblERR = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblDELETE = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.Label)
    End Sub
#End Region

End Class
