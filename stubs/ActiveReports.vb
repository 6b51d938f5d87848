' スタブ（代替）: DataDynamics.ActiveReports（帳票エンジン・レンダラー）の簡易な代わり。
' 埋め込みのレイアウト（独自の XML、単位はインチ）を読み、DataInitialize / FetchData で明細を取り、
' ページ（ヘッダー・明細・フッター）に割り付けて System.Drawing で描く。画面表示（Viewer）、
' プリンターの代わり（各ページを PNG で <PrintFolder>\<プリンター名>\ に書く）、PDF 出力（PDFsharp）。

Namespace DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None = 0
        Group = 1
        All = 2
    End Enum

    Public Class ARControl
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property DataField As String = ""
        Public Property FontSize As Single = 9
        Public Property Bold As Boolean
        Public Property Alignment As StringAlignment = StringAlignment.Near
        ''' <summary>"PageCount" のとき頁数を出す（SummaryRunning.All で現在頁、ほかは総頁数）</summary>
        Public Property SummaryType As String = ""
        Public Property SummaryRunning As SummaryRunning
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    Public Class TextBox
        Inherits ARControl
    End Class

    Public Class Line
        Inherits ARControl
    End Class

    Public Class Section
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Public Property Name As String
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.Transparent
        Public ReadOnly Controls As New List(Of ARControl)
        Friend mlstBookmark As New List(Of String)

        Public Sub AddBookmark(ByVal strText As String)
            mlstBookmark.Add(strText)
        End Sub

        Friend Sub subFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        ''' <summary>セクションを頁の (X, Y) に描く（背景・文字・線を頁の描画リストへ）</summary>
        Friend Sub subDraw(ByVal objPage As Page, ByVal sngX As Single, ByVal sngY As Single, ByVal sngW As Single)
            If BackColor.A > 0 Then objPage.subAdd(0, New RectangleF(sngX, sngY, sngW, Height), "", BackColor, 0, False, StringAlignment.Near)
            For Each ctl As ARControl In Controls
                If Not ctl.Visible Then Continue For
                Dim rct As New RectangleF(sngX + ctl.Left, sngY + ctl.Top, ctl.Width, ctl.Height)
                If TypeOf ctl Is Line Then
                    objPage.subAdd(2, rct, "", Color.Black, 0, False, StringAlignment.Near)
                ElseIf ctl.Text <> "" Then
                    objPage.subAdd(1, rct, ctl.Text, Color.Black, ctl.FontSize, ctl.Bold, ctl.Alignment)
                End If
            Next
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class Field
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class FieldCollection
        Private ReadOnly mdic As New Dictionary(Of String, Field)
        Public Sub Add(ByVal strName As String)
            mdic(strName) = New Field With {.Name = strName}
        End Sub
        Friend Function Contains(ByVal strName As String) As Boolean
            Return mdic.ContainsKey(strName)
        End Function
        Default Public ReadOnly Property Item(ByVal strName As String) As Field
            Get
                Return mdic(strName)
            End Get
        End Property
    End Class

    Public Class SectionCollection
        Inherits List(Of Section)
        Default Public Overloads ReadOnly Property Item(ByVal strName As String) As Section
            Get
                Return Me.First(Function(s) s.Name = strName)
            End Get
        End Property
    End Class

    ''' <summary>出来上がった 1 頁（描画リスト）。Render で任意の解像度の画像にする</summary>
    Public Class Page
        Private Class PageItem
            Public intKind As Integer       '0:塗り 1:文字 2:線
            Public rct As RectangleF
            Public strText As String
            Public col As Color
            Public sngSize As Single
            Public blnBold As Boolean
            Public intAlign As StringAlignment
        End Class

        Public ReadOnly Width As Single
        Public ReadOnly Height As Single
        Private ReadOnly mstrFont As String
        Private ReadOnly mlstItem As New List(Of PageItem)
        ''' <summary>この頁に描いた文字（描いた順）</summary>
        Public ReadOnly Texts As New List(Of String)

        Friend Sub New(ByVal sngW As Single, ByVal sngH As Single, ByVal strFont As String)
            Width = sngW : Height = sngH : mstrFont = strFont
        End Sub

        Friend Sub subAdd(ByVal intKind As Integer, ByVal rct As RectangleF, ByVal strText As String, ByVal col As Color,
                          ByVal sngSize As Single, ByVal blnBold As Boolean, ByVal intAlign As StringAlignment)
            mlstItem.Add(New PageItem With {.intKind = intKind, .rct = rct, .strText = strText, .col = col,
                                            .sngSize = sngSize, .blnBold = blnBold, .intAlign = intAlign})
            If intKind = 1 Then Texts.Add(strText)
        End Sub

        ''' <summary>pgSrc の描画を頁の先頭に入れる（ヘッダーを明細より前に）</summary>
        Friend Sub subInsertFirst(ByVal pgSrc As Page)
            mlstItem.InsertRange(0, pgSrc.mlstItem)
            Texts.InsertRange(0, pgSrc.Texts)
        End Sub

        ''' <summary>頁を sngDpi の解像度のビットマップに描く</summary>
        Public Function Render(ByVal sngDpi As Single) As Bitmap
            Dim bmp As New Bitmap(CInt(Width * sngDpi), CInt(Height * sngDpi), Imaging.PixelFormat.Format24bppRgb)
            bmp.SetResolution(sngDpi, sngDpi)
            Using g As Graphics = Graphics.FromImage(bmp), sf As New StringFormat(StringFormatFlags.LineLimit)
                g.Clear(Color.White)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                For Each itm As PageItem In mlstItem
                    ' インチ → ピクセル
                    Dim rct As New RectangleF(itm.rct.X * sngDpi, itm.rct.Y * sngDpi, itm.rct.Width * sngDpi, itm.rct.Height * sngDpi)
                    Select Case itm.intKind
                        Case 0
                            Using br As New SolidBrush(itm.col)
                                g.FillRectangle(br, rct)
                            End Using
                        Case 1
                            rct.Inflate(-0.03F * sngDpi, 0)
                            sf.Alignment = itm.intAlign
                            Using fnt As New Font(mstrFont, itm.sngSize * sngDpi / 72, If(itm.blnBold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel)
                                g.DrawString(itm.strText, fnt, Brushes.Black, rct, sf)
                            End Using
                        Case 2
                            Using pen As New Pen(itm.col, Math.Max(1, sngDpi / 100))
                                g.DrawLine(pen, rct.Left, rct.Top, rct.Right, rct.Bottom)
                            End Using
                    End Select
                Next
            End Using
            Return bmp
        End Function
    End Class

    ''' <summary>プリンターの代わり：PrintFolder\PrinterName\ に頁を PNG で書く</summary>
    Public Class Printer
        Public Property PrinterName As String = ""
        Public Property PrintFolder As String = ""
    End Class

    Public Class Document
        Public Property Name As String = "Report"
        Public ReadOnly Pages As New List(Of Page)
        ''' <summary>しおり（文字と頁番号）</summary>
        Public ReadOnly Bookmarks As New List(Of KeyValuePair(Of String, Integer))
        Public ReadOnly Printer As New Printer

        ''' <summary>印刷：全頁を 150dpi の PNG にして PrintFolder\プリンター名\&lt;Name&gt;_yyyyMMddHHmmss_pNNN.png に書く</summary>
        Public Sub Print()
            Dim strPrinter As String = If(Printer.PrinterName = "", "default", Printer.PrinterName.Replace("\", "_").Replace("/", "_"))
            Dim strDir As String = Path.Combine(Printer.PrintFolder, strPrinter)
            Dim strStamp As String = Format(Now, "yyyyMMddHHmmss")
            Directory.CreateDirectory(strDir)
            For i As Integer = 0 To Pages.Count - 1
                Using bmp As Bitmap = Pages(i).Render(150)
                    bmp.Save(Path.Combine(strDir, Name & "_" & strStamp & "_p" & Format(i + 1, "000") & ".png"), Imaging.ImageFormat.Png)
                End Using
            Next
        End Sub
    End Class

    ''' <summary>PDF 出力：各頁を 150dpi の画像にして PDF の 1 頁に置く</summary>
    Public Class PdfExport
        ''' <summary>
        ''' ActiveReports' PdfExport writes text and lines as PDF content. This stub places a 150
        ''' dpi picture of each page instead, so the text in the resulting PDF cannot be selected or
        ''' searched.
        ''' </summary>
        Public Sub Export(ByVal objDoc As Document, ByVal strFile As String)
            Dim lstStream As New List(Of MemoryStream)
            Using pdf As New PdfSharp.Pdf.PdfDocument
                pdf.Info.Title = objDoc.Name
                For Each pg As Page In objDoc.Pages
                    Dim pp As PdfSharp.Pdf.PdfPage = pdf.AddPage()
                    pp.Width = PdfSharp.Drawing.XUnit.FromInch(pg.Width)
                    pp.Height = PdfSharp.Drawing.XUnit.FromInch(pg.Height)
                    Dim ms As New MemoryStream
                    Using bmp As Bitmap = pg.Render(150)
                        bmp.Save(ms, Imaging.ImageFormat.Png)
                    End Using
                    ms.Position = 0
                    lstStream.Add(ms)
                    Using xg As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pp)
                        xg.DrawImage(PdfSharp.Drawing.XImage.FromStream(ms), 0, 0, pp.Width.Point, pp.Height.Point)
                    End Using
                Next
                pdf.Save(strFile)
            End Using
            lstStream.ForEach(Sub(m) m.Dispose())
        End Sub
    End Class

    ''' <summary>画面表示：1 頁を幅に合わせて表示し、ShowPage で頁を替える</summary>
    Public Class Viewer
        Inherits UserControl
        Private WithEvents mpnl As New Panel With {.AutoScroll = True, .Dock = DockStyle.Fill, .BackColor = Color.DimGray}
        Private mbmpPage As Bitmap
        Private mobjDoc As Document
        Private mintPage As Integer

        Public Sub New()
            Me.Controls.Add(mpnl)
        End Sub

        Public Property Document As Document
            Get
                Return mobjDoc
            End Get
            Set(ByVal value As Document)
                mobjDoc = value
                ShowPage(1)
            End Set
        End Property

        ''' <summary>表示中の頁（1 から）</summary>
        Public ReadOnly Property CurrentPage As Integer
            Get
                Return mintPage
            End Get
        End Property

        Public Sub ShowPage(ByVal intPage As Integer)
            If mobjDoc Is Nothing OrElse mobjDoc.Pages.Count = 0 Then Exit Sub
            mintPage = Math.Max(1, Math.Min(intPage, mobjDoc.Pages.Count))
            Dim pg As Page = mobjDoc.Pages(mintPage - 1)
            Dim sngDpi As Single = Math.Max(20, (mpnl.ClientSize.Width - SystemInformation.VerticalScrollBarWidth - 8) / pg.Width)
            If mbmpPage IsNot Nothing Then mbmpPage.Dispose()
            mbmpPage = pg.Render(sngDpi)
            mpnl.AutoScrollMinSize = New Size(mbmpPage.Width + 8, mbmpPage.Height + 8)
            mpnl.AutoScrollPosition = New Point(0, 0)
            mpnl.Invalidate()
        End Sub

        ''' <summary>頁の画像をスクロール位置に合わせて描く</summary>
        Private Sub mpnl_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles mpnl.Paint
            If mbmpPage IsNot Nothing Then e.Graphics.DrawImage(mbmpPage, mpnl.AutoScrollPosition.X + 4, mpnl.AutoScrollPosition.Y + 4, mbmpPage.Width, mbmpPage.Height)
        End Sub

        Private Sub mpnl_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles mpnl.Scroll
            mpnl.Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If mintPage > 0 Then ShowPage(mintPage)
        End Sub
    End Class

    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property Fields As New FieldCollection
        Public Property Document As New Document

        Friend PageWidth As Single = 11.69F
        Friend PageHeight As Single = 8.27F
        Friend MarginLeft As Single = 0.3F
        Friend MarginTop As Single = 0.3F
        Friend MarginRight As Single = 0.3F
        Friend MarginBottom As Single = 0.3F
        ''' <summary>帳票の書体（無ければ既定の書体）</summary>
        Friend FontName As String = SystemFonts.DefaultFont.FontFamily.Name

        ''' <summary>埋め込みリソースのレイアウト（ActiveReportsLayout の XML）を読む</summary>
        Public Sub LoadLayout(ByVal typ As Type, ByVal strResource As String)
            Dim xml As New System.Xml.XmlDocument
            Using st As Stream = typ.Assembly.GetManifestResourceStream(strResource)
                xml.Load(st)
            End Using
            Dim root As System.Xml.XmlElement = xml.DocumentElement
            PageWidth = fncAttr(root, "PageWidth", PageWidth)
            PageHeight = fncAttr(root, "PageHeight", PageHeight)
            MarginLeft = fncAttr(root, "MarginLeft", MarginLeft)
            MarginTop = fncAttr(root, "MarginTop", MarginTop)
            MarginRight = fncAttr(root, "MarginRight", MarginRight)
            MarginBottom = fncAttr(root, "MarginBottom", MarginBottom)
            Dim strFont As String = root.GetAttribute("FontName")
            If FontFamily.Families.Any(Function(f) f.Name = strFont) Then FontName = strFont
            Sections.Clear()
            For Each xs As System.Xml.XmlElement In root.SelectNodes("Section")
                Dim sec As Section
                Select Case xs.GetAttribute("Type")
                    Case "PageHeader" : sec = New PageHeader
                    Case "PageFooter" : sec = New PageFooter
                    ' ActiveReports also has report and group header and footer sections. This
                    ' stub has no such types and turns any section type other than PageHeader or
                    ' PageFooter into a Detail.
                    Case Else : sec = New Detail
                End Select
                sec.Name = xs.GetAttribute("Name")
                sec.Height = fncAttr(xs, "Height", 0)
                For Each xc As System.Xml.XmlElement In xs.ChildNodes.OfType(Of System.Xml.XmlElement)()
                    Dim ctl As ARControl
                    Select Case xc.Name
                        Case "TextBox" : ctl = New TextBox
                        Case "Line" : ctl = New Line
                        Case Else : ctl = New Label
                    End Select
                    ctl.Name = xc.GetAttribute("Name")
                    ctl.Left = fncAttr(xc, "Left", 0)
                    ctl.Top = fncAttr(xc, "Top", 0)
                    ctl.Width = fncAttr(xc, "Width", 0)
                    ctl.Height = fncAttr(xc, "Height", 0)
                    ctl.FontSize = fncAttr(xc, "FontSize", 9)
                    ctl.Text = xc.GetAttribute("Text")
                    ctl.DataField = xc.GetAttribute("DataField")
                    ctl.Bold = (xc.GetAttribute("Bold") = "True")
                    ctl.Visible = (xc.GetAttribute("Visible") <> "False")
                    If xc.GetAttribute("Alignment") = "Center" Then ctl.Alignment = StringAlignment.Center
                    If xc.GetAttribute("Alignment") = "Right" Then ctl.Alignment = StringAlignment.Far
                    ctl.SummaryType = xc.GetAttribute("SummaryType")
                    If xc.GetAttribute("SummaryRunning") = "All" Then ctl.SummaryRunning = SummaryRunning.All
                    sec.Controls.Add(ctl)
                Next
                Sections.Add(sec)
            Next
        End Sub

        Private Function fncAttr(ByVal xe As System.Xml.XmlElement, ByVal strName As String, ByVal sngDefault As Single) As Single
            If xe.HasAttribute(strName) Then Return CSng(Val(xe.GetAttribute(strName)))
            Return sngDefault
        End Function

        ''' <summary>DataField のある項目に Fields の値を入れる</summary>
        Private Sub subBind(ByVal sec As Section)
            For Each ctl As ARControl In sec.Controls
                If ctl.DataField <> "" AndAlso Fields.Contains(ctl.DataField) Then
                    ctl.Text = If(Fields(ctl.DataField).Value Is Nothing, "", CStr(Fields(ctl.DataField).Value))
                End If
            Next
        End Sub

        ''' <summary>帳票を作る：DataInitialize のあと EOF まで FetchData、見える明細を頁に割り付ける</summary>
        Public Sub Run()
            ' Only the first section of each kind is used; further Detail sections in a layout are
            ' never drawn here, unlike ActiveReports.
            Dim secH As Section = Sections.FirstOrDefault(Function(s) TypeOf s Is PageHeader)
            Dim secD As Section = Sections.FirstOrDefault(Function(s) TypeOf s Is Detail)
            Dim secF As Section = Sections.FirstOrDefault(Function(s) TypeOf s Is PageFooter)
            Dim sngW As Single = PageWidth - MarginLeft - MarginRight
            Dim sngTop As Single = MarginTop + If(secH Is Nothing, 0, secH.Height)
            Dim sngBottom As Single = PageHeight - MarginBottom - If(secF Is Nothing, 0, secF.Height)
            Dim sngY As Single = sngBottom
            Dim pg As Page = Nothing
            Dim eArgs As FetchEventArgs

            Document.Pages.Clear()
            Document.Bookmarks.Clear()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                eArgs = New FetchEventArgs
                RaiseEvent FetchData(Me, eArgs)
                If eArgs.EOF OrElse secD Is Nothing Then Exit Do
                If Not secD.Visible Then Continue Do
                subBind(secD)
                secD.mlstBookmark.Clear()
                secD.subFormat()
                If Not secD.Visible Then Continue Do
                If pg Is Nothing OrElse sngY + secD.Height > sngBottom + 0.001 Then
                    pg = New Page(PageWidth, PageHeight, FontName)
                    Document.Pages.Add(pg)
                    sngY = sngTop
                End If
                secD.subDraw(pg, MarginLeft, sngY, sngW)
                sngY += secD.Height
                For Each strMark As String In secD.mlstBookmark
                    Document.Bookmarks.Add(New KeyValuePair(Of String, Integer)(strMark, Document.Pages.Count))
                Next
            Loop
            If Document.Pages.Count = 0 Then Document.Pages.Add(New Page(PageWidth, PageHeight, FontName))

            ' 頁ごとのヘッダー・フッター（頁番号・総頁数）
            For i As Integer = 0 To Document.Pages.Count - 1
                For Each sec As Section In {secH, secF}
                    If sec Is Nothing Then Continue For
                    subBind(sec)
                    For Each ctl As ARControl In sec.Controls
                        If ctl.SummaryType = "PageCount" Then
                            ctl.Text = CStr(If(ctl.SummaryRunning = SummaryRunning.All, i + 1, Document.Pages.Count))
                        End If
                    Next
                    sec.subFormat()
                    If Not sec.Visible Then Continue For
                    If sec Is secH Then
                        pg = New Page(PageWidth, PageHeight, FontName)
                        sec.subDraw(pg, MarginLeft, MarginTop, sngW)
                        Document.Pages(i).subInsertFirst(pg)
                    Else
                        sec.subDraw(Document.Pages(i), MarginLeft, sngBottom, sngW)
                    End If
                Next
            Next
        End Sub
    End Class

End Namespace
