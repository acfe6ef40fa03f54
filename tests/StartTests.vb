Imports frmMate2_YOSAN_Out

''' <summary>Build and start: the screen as Sub Main opens it and F1.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheDefaultRangesBudgetsInTheQuerysOrder()
        ' The seeded row's fourth-from-left code 4 has no season name here, and it comes first in
        ' the grid although its 102 is larger than the next row's 100.
        Seed("INSERT INTO YOSAN VALUES (1, 1, 1, 102, 20251101, 4, 7, 7, 7, 7, 7)")
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     Assert.Equal("予算マスタ出力処理", f.lblTITLE.Text)
                     ' The eight boxes are from/to pairs, and the last to-date is the first day of
                     ' the current month.
                     Assert.Equal({"0", "99999", "0", "99", "0", Format(Now, "yyyy/MM") & "/01", "1", "99"},
                                  {f.txtinPnl1_F.Text, f.txtinPnl1_T.Text, f.txtinPnl2_F.Text, f.txtinPnl2_T.Text,
                                   f.txtinPnl3_F.Text, f.txtinPnl3_T.Text, f.txtinPnl4_F.Text, f.txtinPnl4_T.Text})
                     ' Each combo item is a DataRowView whose CDNM column holds code and name
                     ' joined by a colon.
                     Assert.Equal({"1:本店", "2:駅前店"}, From r As DataRowView In f.cboinPnl1_T.Items Select CStr(r("CDNM")))
                     Assert.Equal({"1:春", "2:夏", "3:秋"}, From r As DataRowView In f.cboinPnl4_F.Items Select CStr(r("CDNM")))
                     ' Left out: a date not the first of its month and another company's budget. A
                     ' season that only another SNAME MAIN names is shown blank.
                     Assert.True(f.dgvBody.Visible)
                     ' GridRows joins each row's cells with a bar, amounts carry thousands
                     ' separators, and the last column shows one decimal, so the seeded 7 reads
                     ' 7.0.
                     Assert.Equal({"1|本店|アイテム|102|2025/11/01| |7|7|7|7|7.0",
                                   "1|本店|アイテム|100|2025/11/01|春|1,234,567|800,000|434,567|500,000|35.2",
                                   "2|駅前店|仕入先|200|2025/12/01|夏|2,000,000|1,500,000|500,000|700,000|25.0",
                                   "9| |担当者|300|2025/10/01|秋|300,000|200,000|100,000|90,000|33.3"}, GridRows(f))
                 End Sub)
    End Sub

    <Fact>
    Public Sub AMissingSettingsFileOrARefusedDatabaseIsSaidAtStart()
        OnScreen(Sub()
                     ' Removing the settings file makes Start fail before it connects.
                     File.Delete(Path.Combine(AppDir, clsCommDB.SETTINGS_FILE))
                     Dim f As mFrmMate2YOSAN_OUT = Nothing
                     ' Answering presses OK on each message box that Start raises and returns
                     ' their texts in order.
                     Assert.Equal({"プログラム開始できませんでした。強制終了いたします。"}, Answering(Sub() f = Start(), OK))
                     Assert.False(f.Visible)
                     ' Closing after this failure writes no settings file.
                     Assert.False(File.Exists(Path.Combine(AppDir, clsCommDB.SETTINGS_FILE)))
                 End Sub)
        ' The screen closes without saving settings it never copied.
        OnScreen(Sub()
                     ' The second OnScreen call alters the copied settings so that its password is
                     ' refused.
                     Dim saved As String = File.ReadAllText(Path.Combine(AppDir, clsCommDB.SETTINGS_FILE))
                     Dim f As mFrmMate2YOSAN_OUT = Nothing
                     Assert.Equal({"データベースに接続できませんでした。強制終了いたします。"}, Answering(Sub() f = Start(), OK))
                     Assert.False(f.Visible)
                     ' The settings file is unchanged after a refused connection.
                     Assert.Equal(saved, File.ReadAllText(Path.Combine(AppDir, clsCommDB.SETTINGS_FILE)))
                 End Sub, Sub(xs) xs.Xmlオラクル = TestDb.Replace("Password=mate", "Password=refused"))
    End Sub

    <Fact>
    Public Sub F1ClosesTheScreenAndSavesTheOperatorAsFiveDigits()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     Key(f, Keys.F1)
                     Assert.False(f.Visible)
                     Assert.False(f.mblnOutFlag)
                 End Sub, Sub(xs) xs.Xml担当者 = "12")
        ' The operator code "12", set before start, is written back zero-padded to five digits
        ' when F1 closes the screen.
        Assert.Equal("00012", ReadSettings().Xml担当者)
    End Sub

End Class
