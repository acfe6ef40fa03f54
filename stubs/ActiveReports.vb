' Plain stand-in for the DataDynamics.ActiveReports report engine, which can't be had here. A report
' loads its sections and controls from an embedded XML layout (sizes in points); Run raises
' DataInitialize, then FetchData until EOF, gives each control bound by DataField its field's value,
' raises the section's Format event and lays the section out on A4 landscape pages. The pages go to
' the Viewer on screen, to a PDF through PDFsharp, or to the printer stand-in, which writes their
' text to a file in $PRINTER_STANDIN_DIR (else <temp>/printer), there being no printer here.
Imports System.Xml
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace Global.DataDynamics.ActiveReports

    Public MustInherit Class ReportControl
        Public Name As String
        Public Left, Top, Width, Height As Single
        Public DataField As String
        Public Alignment As String
        Public Property Text As String = ""

        ''' <summary>
        ''' Unlike ActiveReports, where Value hands back the object that was set, this stub gives
        ''' back the control's text, so a number set here comes back as its string. No OutputFormat
        ''' is applied to it either.
        ''' </summary>
        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
    End Class

    Public Class Label
        Inherits ReportControl
    End Class

    Public Class TextBox
        Inherits ReportControl
    End Class

    ''' <summary>A horizontal line from Left, Width long.</summary>
    Public Class Line
        Inherits ReportControl
    End Class

    Public MustInherit Class Section
        Public Name As String
        Public Height As Single
        Public BackColor As Color
        Public ReadOnly Controls As New List(Of ReportControl)
        Friend Report As ActiveReport

        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class GroupHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section

        Public Sub AddBookmark(ByVal text As String)
            Report.Document.Bookmarks.Add(text)
        End Sub
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class SectionCollection
        Inherits List(Of Section)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Section
            Get
                Return Find(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class Field
        Public Value As Object
    End Class

    Public Class FieldCollection
        Inherits Dictionary(Of String, Field)

        Public Overloads Sub Add(ByVal name As String)
            MyBase.Add(name, New Field)
        End Sub
    End Class

    Public Class ActiveReport
        Private Const Margin As Single = 28

        Public ReadOnly Sections As New SectionCollection
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Document
        Private mY As Single

        Public Class FetchEventArgs
            Inherits EventArgs
            ''' <summary>True unless the handler clears it: the report then ends.</summary>
            Public EOF As Boolean = True
        End Class

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
            Dim xml As New XmlDocument
            Using s As Stream = type.Assembly.GetManifestResourceStream(resourceName)
                xml.Load(s)
            End Using
            For Each xs As XmlElement In xml.DocumentElement.SelectNodes("Section")
                Dim sec As Section = NewPart(Of Section)(xs)
                sec.Height = CSng(Val(xs.GetAttribute("Height")))
                sec.Report = Me
                For Each xc As XmlElement In xs.SelectNodes("*")
                    Dim ctl As ReportControl = NewPart(Of ReportControl)(xc)
                    ctl.Left = CSng(Val(xc.GetAttribute("Left")))
                    ctl.Top = CSng(Val(xc.GetAttribute("Top")))
                    ctl.Width = CSng(Val(xc.GetAttribute("Width")))
                    ctl.Height = CSng(Val(xc.GetAttribute("Height")))
                    ctl.DataField = xc.GetAttribute("DataField")
                    ctl.Alignment = xc.GetAttribute("Alignment")
                    ctl.Text = xc.GetAttribute("Text")
                    sec.Controls.Add(ctl)
                Next
                Sections.Add(sec)
            Next
        End Sub

        ''' <summary>An element names its kind, as Section Type="Detail" or Label.</summary>
        Private Function NewPart(Of T)(ByVal x As XmlElement) As T
            Dim kind As String = If(x.Name = "Section", x.GetAttribute("Type"), x.Name)
            Dim part As Object = Activator.CreateInstance(GetType(Section).Assembly.GetType("DataDynamics.ActiveReports." & kind, True))
            part.Name = x.GetAttribute("Name")
            Return CType(part, T)
        End Function

        ''' <summary>
        ''' Only DataInitialize, FetchData and each section's Format are raised here. ActiveReports
        ''' also raises ReportStart and ReportEnd, and BeforePrint and AfterPrint for each section;
        ''' handlers for those never run in this stub.
        ''' </summary>
        Public Sub Run()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            NewPage()
            Put(GetType(ReportHeader))
            Put(GetType(PageHeader))
            ' The group header is put once before all detail rows, and the group footer once after
            ' them. In ActiveReports a new group starts whenever the value of the header's
            ' DataField changes, so this stub never breaks into groups.
            Put(GetType(GroupHeader))
            Do
                Dim e As New FetchEventArgs
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                Put(GetType(Detail))
            Loop
            Put(GetType(GroupFooter))
            Put(GetType(ReportFooter))
            PutPageFooter()
        End Sub

        Private Sub NewPage()
            Document.Pages.Add(New Page)
            mY = Margin
        End Sub

        Private Sub Put(ByVal kind As Type)
            For Each sec As Section In Sections.FindAll(Function(s) s.GetType() Is kind)
                Put(sec)
            Next
        End Sub

        Private Sub Put(ByVal sec As Section)
            Dim footer As Section = Sections.Find(Function(s) TypeOf s Is PageFooter)
            If TypeOf sec IsNot PageHeader AndAlso TypeOf sec IsNot PageFooter AndAlso
               mY + sec.Height > Page.Height - Margin - If(footer Is Nothing, 0, footer.Height) Then
                PutPageFooter()
                NewPage()
                Put(GetType(PageHeader))
            End If
            For Each ctl As ReportControl In sec.Controls
                If Not String.IsNullOrEmpty(ctl.DataField) AndAlso Fields.ContainsKey(ctl.DataField) Then
                    ctl.Value = Fields(ctl.DataField).Value
                End If
            Next
            sec.OnFormat()
            Dim pg As Page = Document.Pages(Document.Pages.Count - 1)
            If Not sec.BackColor.IsEmpty Then
                pg.Items.Add(New PageItem With {.Kind = "Fill", .X = Margin, .Y = mY, .Width = Page.Width - 2 * Margin, .Height = sec.Height, .Color = sec.BackColor})
            End If
            For Each ctl As ReportControl In sec.Controls
                pg.Items.Add(New PageItem With {.Kind = If(TypeOf ctl Is Line, "Line", "Text"), .X = Margin + ctl.Left, .Y = mY + ctl.Top,
                                                  .Width = ctl.Width, .Height = ctl.Height, .Text = ctl.Text, .Alignment = ctl.Alignment})
            Next
            mY += sec.Height
        End Sub

        Private Sub PutPageFooter()
            Dim footer As Section = Sections.Find(Function(s) TypeOf s Is PageFooter)
            If footer Is Nothing Then Exit Sub
            mY = Page.Height - Margin - footer.Height
            Put(footer)
        End Sub
    End Class

    ''' <summary>One thing drawn on a page: Kind is Text, Line or Fill; places in points.</summary>
    Public Class PageItem
        Public Kind As String
        Public X, Y, Width, Height As Single
        Public Text As String
        Public Alignment As String
        Public Color As Color
    End Class

    Public Class Page
        ''' <summary>
        ''' Every page has this fixed size in points, whatever the report asks. In ActiveReports the
        ''' report's PageSettings choose the paper size and orientation.
        ''' </summary>
        Public Const Width As Single = 842, Height As Single = 595
        Public ReadOnly Items As New List(Of PageItem)

        ''' <summary>The page's text, a line for each height that holds text, left to right.</summary>
        Public Function GetText() As String
            Dim lines As New List(Of String)
            For Each y As Single In Items.Select(Function(it) it.Y).Distinct().OrderBy(Function(v) v)
                Dim words = From it In Items Where it.Kind = "Text" AndAlso it.Y = y AndAlso it.Text <> ""
                            Order By it.X Select it.Text
                If words.Any() Then lines.Add(String.Join("  ", words))
            Next
            Return String.Join(vbLf, lines)
        End Function

        Friend Sub Draw(ByVal g As Graphics)
            ' Places are points; the bitmap has 96 pixels to the inch.
            g.ScaleTransform(96 / 72, 96 / 72)
            g.Clear(Color.White)
            ' All text is drawn in one 9-unit font, in black, with no wrapping or growing beyond
            ' the control's box. ActiveReports controls carry their own Font and ForeColor, and
            ' sections can grow.
            Using font As New Font("ＭＳ ゴシック", 9, FontStyle.Regular, GraphicsUnit.Pixel)
                For Each it As PageItem In Items
                    Select Case it.Kind
                        Case "Fill"
                            Using b As New SolidBrush(it.Color)
                                g.FillRectangle(b, it.X, it.Y, it.Width, it.Height)
                            End Using
                        Case "Line"
                            g.DrawLine(Pens.Black, it.X, it.Y, it.X + it.Width, it.Y)
                        Case Else
                            Using f As New StringFormat With {.Alignment = If(it.Alignment = "Right", StringAlignment.Far,
                                                                If(it.Alignment = "Center", StringAlignment.Center, StringAlignment.Near))}
                                g.DrawString(it.Text, font, Brushes.Black, New RectangleF(it.X, it.Y, it.Width, it.Height), f)
                            End Using
                    End Select
                Next
            End Using
        End Sub

        Friend Sub Draw(ByVal g As XGraphics)
            ' This is the same single font as the on-screen drawing, here in points. The Font that
            ' a control would have in ActiveReports plays no part in the PDF.
            Dim font As New XFont("IPAGothic", 9)
            For Each it As PageItem In Items
                Select Case it.Kind
                    Case "Fill"
                        g.DrawRectangle(New XSolidBrush(XColor.FromArgb(it.Color.ToArgb())), it.X, it.Y, it.Width, it.Height)
                    Case "Line"
                        g.DrawLine(XPens.Black, it.X, it.Y, it.X + it.Width, it.Y)
                    Case Else
                        g.DrawString(it.Text, font, XBrushes.Black, New XRect(it.X, it.Y, it.Width, it.Height),
                                     If(it.Alignment = "Right", XStringFormats.TopRight,
                                        If(it.Alignment = "Center", XStringFormats.TopCenter, XStringFormats.TopLeft)))
                End Select
            Next
        End Sub
    End Class

    Public Class Document
        Public ReadOnly Pages As New List(Of Page)
        Public ReadOnly Bookmarks As New List(Of String)

        ''' <summary>
        ''' The printer stand-in: the pages' text goes to a new file in $PRINTER_STANDIN_DIR, else in
        ''' the folder printer under the temporary folder.
        ''' </summary>
        Public Sub Print(ByVal printerName As String)
            Dim folder As String = Environment.GetEnvironmentVariable("PRINTER_STANDIN_DIR")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "printer")
            Directory.CreateDirectory(folder)
            Dim file As String = Path.Combine(folder, "print_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt")
            Using w As New StreamWriter(file)
                w.WriteLine("printer: " & printerName)
                For i As Integer = 0 To Pages.Count - 1
                    w.WriteLine("--- page " & (i + 1) & " ---")
                    w.WriteLine(Pages(i).GetText())
                Next
            End Using
        End Sub
    End Class

    ''' <summary>Writes a document as a PDF through PDFsharp, in Debian's IPA Gothic font.</summary>
    Public Class PdfExport
        Private Const FontFile As String = "/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf"

        Private Class IpaFontResolver
            Implements IFontResolver

            Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo("IPAGothic")
            End Function

            Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
                Return System.IO.File.ReadAllBytes(FontFile)
            End Function
        End Class

        Public Sub Export(ByVal doc As Document, ByVal filePath As String)
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New IpaFontResolver
            Using pdf As New PdfDocument
                For Each p As Page In doc.Pages
                    Dim pg As PdfPage = pdf.AddPage()
                    pg.Width = XUnit.FromPoint(Page.Width)
                    pg.Height = XUnit.FromPoint(Page.Height)
                    Using g As XGraphics = XGraphics.FromPdfPage(pg)
                        p.Draw(g)
                    End Using
                Next
                pdf.Save(filePath)
            End Using
        End Sub
    End Class

    ''' <summary>Shows a document's pages one under another.</summary>
    Public Class Viewer
        Inherits Panel

        Private mdoc As Document

        ''' <summary>
        ''' This viewer is only a scrolling stack of page bitmaps. Unlike the ActiveReports Viewer,
        ''' it has no toolbar, so it offers no zoom, page navigation or print.
        ''' </summary>
        Public Sub New()
            AutoScroll = True
            BackColor = Color.Gray
        End Sub

        Public Property Document As Document
            Get
                Return mdoc
            End Get
            Set(value As Document)
                mdoc = value
                Controls.Clear()
                Dim top As Integer = 8
                For Each p As Page In value.Pages
                    Dim bmp As New Bitmap(CInt(Page.Width * 96 / 72), CInt(Page.Height * 96 / 72))
                    Using g As Graphics = Graphics.FromImage(bmp)
                        p.Draw(g)
                    End Using
                    Controls.Add(New PictureBox With {.Image = bmp, .Size = bmp.Size, .Location = New Point(8, top)})
                    top += bmp.Height + 8
                Next
            End Set
        End Property
    End Class

End Namespace
