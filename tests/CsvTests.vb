Imports frmMate2_YOSAN_Out

''' <summary>The CSV export (F8).</summary>
Public Class CsvTests

    ''' <summary>
    ''' The default ranges yield three rows sorted by store; F1 then keeps the export's folder in
    ''' the settings, and the next F8 opens its save dialog there.
    ''' </summary>
    <Fact>
    Public Sub F8WritesTheSearchLogsItAndTheNextStartOpensItsFolder()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     Dim folder As String = Directory.CreateDirectory(Path.Combine(Tmp, "out")).FullName
                     ' Assert.Single: after a successful export the save dialog is the only dialog
                     ' shown, with no message box after it.
                     Assert.Single(Answering(Sub() Key(f, Keys.F8), SaveAs(Path.Combine(folder, "予算.csv"))))
                     ' Seed inserts stores 2, 9 and 1 in that order, yet the lines come out 1, 2,
                     ' 9; store 9 has no TENPO row for company 1, so its name is a single space.
                     ' The file ends in CRLF, which gives the split its empty last element.
                     Assert.Equal({"予算マスタ(YOSAN)", "", "店舗,店舗名称,区分,コード,日付,季節,売上予算,仕入予算,粗利予算,在庫予算,粗利率",
                                   "1,本店,アイテム,100,20251101,春,1234567,800000,434567,500000,35.2,",
                                   "2,駅前店,仕入先,200,20251201,夏,2000000,1500000,500000,700000,25.0,",
                                   "9, ,担当者,300,20251001,秋,300000,200000,100000,90000,33.3,", ""},
                                  File.ReadAllText(Path.Combine(folder, "予算.csv")).Split({vbCrLf}, StringSplitOptions.None))
                     Assert.Equal("ＣＳＶ書出し終了しました。", f.CntFP.mcntFPstrMsg)
                     ' Only the end of the log's last line is checked, so whatever precedes the
                     ' program id may vary.
                     Assert.EndsWith(",mFrmMate2_YOSAN_Out,予算マスタcsv出力 ,担当者 : 1" & vbCrLf,
                                     File.ReadAllText(Path.Combine(Tmp, "log", "mate.log")))
                     Key(f, Keys.F1)
                     Assert.Equal(folder, ReadSettings().XmlCSV_WRITE_PATHLast)
                     f = Start()
                     Dim startDir As String = Nothing
                     Answering(Sub() Key(f, Keys.F8), Sub(d)
                                                          ' The start folder is read before the dialog is
                                                          ' cancelled; OK then answers the cancel message that
                                                          ' follows.
                                                          startDir = CType(Field(d, "owner"), SaveFileDialog).InitialDirectory
                                                          SaveAs(Nothing)(d)
                                                      End Sub, OK)
                     Assert.Equal(folder, startDir)
                 End Sub)
    End Sub

    ''' <summary>F7 (PDF) and F8 (CSV) share the save dialog; each says why it wrote nothing.</summary>
    <Theory>
    <InlineData(Keys.F7, "ＰＤＦ", "予算.csv")>
    <InlineData(Keys.F8, "ＣＳＶ", "予算.pdf")>
    Public Sub ACancelledOrWronglyNamedSaveSaysSoAndWritesNothing(ByVal k As Keys, ByVal kind As String, ByVal wrongFile As String)
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     ' Answering returns the save dialog's text first, so index 1 is the message
                     ' box.
                     Assert.Equal(kind & "書込み　キャンセル　されました。 ", Answering(Sub() Key(f, k), SaveAs(Nothing), OK)(1))
                     Assert.Equal(kind & "書込み　" & kind & "ではありません。 ",
                                  Answering(Sub() Key(f, k), SaveAs(Path.Combine(Tmp, wrongFile)), OK)(1))
                     ' Tmp stays entirely empty: neither an output file nor even the log folder
                     ' was made.
                     Assert.Empty(Directory.GetFileSystemEntries(Tmp))
                 End Sub)
    End Sub

End Class
