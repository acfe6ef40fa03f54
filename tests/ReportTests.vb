Imports DataDynamics.ActiveReports
Imports frmMate2_YOSAN_Out

''' <summary>The report: F5 preview, F6 print at once and F7 PDF through mFrmRptPrint.</summary>
Public Class ReportTests

    ''' <summary>
    ''' Page text of the three rows: fields split by two spaces, dates with slashes and amounts
    ''' grouped by thousands; store 9's blank name leaves a longer run of spaces.
    ''' </summary>
    Private ReadOnly RowLines() As String = {
        "1  本店  アイテム  100  2025/11/01  春  1,234,567  800,000  434,567  500,000  35.2",
        "2  駅前店  仕入先  200  2025/12/01  夏  2,000,000  1,500,000  500,000  700,000  25.0",
        "9     担当者  300  2025/10/01  秋  300,000  200,000  100,000  90,000  33.3"}

    ''' <summary>
    ''' Presses F5, takes the pages from the preview form while it is still open, then closes that
    ''' form.
    ''' </summary>
    Private Function Preview(ByVal f As mFrmMate2YOSAN_OUT) As List(Of Page)
        Dim pages As List(Of Page) = Nothing
        Answering(Sub() Key(f, Keys.F5), Sub(d)
                                             pages = CType(d, mFrmRptPrint).Viewer1.Document.Pages
                                             d.Close()
                                         End Sub)
        Return pages
    End Function

    ''' <summary>
    ''' Each run starts again from the first row and shades every second one; after a search that
    ''' found nothing, the report holds its headings alone.
    ''' </summary>
    <Fact>
    Public Sub F5PreviewsTheGridsRowsEverySecondShaded()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     ' Two previews in a row check that the number after No. follows the run count
                     ' and that shading restarts at the first row each time.
                     For run As Integer = 1 To 2
                         Dim page As Page = Preview(f).Single()
                         Dim lines() As String = page.GetText().Split(CChar(vbLf))
                         ' Skip(3) drops the title, the id line and the headings.
                         Assert.Equal(RowLines, lines.Skip(3))
                         Assert.StartsWith("予算マスタ一覧表  印字日時 : ", lines(0))
                         Assert.Equal("PGM-ID  mFrmMate2_YOSAN_Out  VER  Ver.1.0.0.0  No.  " & run, lines(1))
                         Assert.Equal("店舗  店舗名称  区分  コード  日付  季節  売上予算  仕入予算  粗利予算  在庫予算  粗利率", lines(2))
                         ' With three rows only the second, dated 2025/12/01, is shaded, so there
                         ' is exactly one fill, placed 2 units above that row's text.
                         Dim rowTops As List(Of Single) = (From it In page.Items Where it.Text = "2025/12/01" Select it.Y - 2).ToList()
                         Assert.Equal(rowTops, From it In page.Items Where it.Kind = "Fill" Select it.Y)
                     Next
                     ' Stores 3 to 8 match no seeded row, so the not-found message is answered and
                     ' the preview then keeps only its three heading lines.
                     f.txtinPnl1_F.Text = "3"
                     f.txtinPnl1_T.Text = "8"
                     Answering(Sub() Key(f, Keys.F11), OK)
                     Assert.Equal(3, Preview(f).Single().GetText().Split(CChar(vbLf)).Length)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F6PrintsTheRowsAtOnceWhileTheProgressBarAdvances()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     ' The variable set here sends the printed text to a print_*.txt file in Tmp.
                     Environment.SetEnvironmentVariable("PRINTER_STANDIN_DIR", Tmp)
                     ' With no answers given, any dialog that F6 opens is closed.
                     Answering(Sub() Key(f, Keys.F6))
                     Dim printed As String = File.ReadAllText(Directory.GetFiles(Tmp, "print_*.txt").Single())
                     Assert.StartsWith("printer: PRN1" & vbLf & "--- page 1 ---" & vbLf & "予算マスタ一覧表", printed)
                     Assert.EndsWith(String.Join(vbLf, RowLines) & vbLf, printed)
                     ' The bar fields end with maximum 3, the row count, and value 2.
                     Assert.Equal({3, 2}, f.CntFP.mcntFPintPbar)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F7WritesThePdfThatTheDialogNames()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     Dim pdf As String = Path.Combine(Tmp, "予算.PDF")
                     ' The first dialog is the save dialog, known by its title; the upper-case
                     ' .PDF name is accepted.
                     Assert.Equal("予算マスターＰＤＦ書出し", Answering(Sub() Key(f, Keys.F7), SaveAs(pdf))(0))
                     ' pdftotext keeps the page layout and writes the text to standard output,
                     ' named by the trailing dash.
                     Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {
                                                          .UseShellExecute = False, .RedirectStandardOutput = True,
                                                          .StandardOutputEncoding = System.Text.Encoding.UTF8})
                     Dim text As String = p.StandardOutput.ReadToEnd()
                     For Each line As String In RowLines
                         ' Fields are joined with \s+ so that any spacing the PDF layout produces
                         ' still matches.
                         Assert.Matches(String.Join("\s+", line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)), text)
                     Next
                 End Sub)
    End Sub

End Class
