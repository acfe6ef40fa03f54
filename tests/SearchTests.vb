Imports frmMate2_YOSAN_Out

''' <summary>Range entry, search (F11), cancel (F3) and the lookup for a calling program.</summary>
Public Class SearchTests

    ''' <summary>
    ''' The warning shown when a from value exceeds its to value.
    ''' </summary>
    Private Const FromPastTo As String = "開始が終了より大きくなっています。"

    <Fact>
    Public Sub StoreBoxesShowTheNameAndWarnWhenFromPassesTo()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     ' An empty store box becomes 0 with no name once left.
                     Enter(f.txtinPnl1_F, "")
                     Assert.Equal({"0", ""}, {f.txtinPnl1_F.Text, f.lblinPnl1_F.Text})
                     Enter(f.txtinPnl1_F, "2")
                     ' The name is looked up from the TENPO rows.
                     Assert.Equal("駅前店", f.lblinPnl1_F.Text)
                     ' Picking the first entry of the to list fills store 1 and its name.
                     Pick(f.cboinPnl1_T, 0)
                     Assert.Equal({"1", "本店"}, {f.txtinPnl1_T.Text, f.lblinPnl1_T.Text})
                     ' To 1 below from 2 warns exactly once, and both boxes keep what was entered.
                     Assert.Equal({FromPastTo}, Answering(Sub() Enter(f.txtinPnl1_T, "1"), OK))
                     Assert.Equal({"2", "1"}, {f.txtinPnl1_F.Text, f.txtinPnl1_T.Text})
                 End Sub)
    End Sub

    <Fact>
    Public Sub CategoryBoxesTakeCodesOneToThreeAndWarnWhenFromPassesTo()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     ' Code 2 shows its budget kind in the label.
                     Enter(f.txtinPnl2_F, "2")
                     Assert.Equal({"2", "仕入先予算"}, {f.txtinPnl2_F.Text, f.lblinPnl2_F.Text})
                     ' 5 lies outside codes 1 to 3, so the box falls back to 0 with a blank label.
                     Enter(f.txtinPnl2_F, "5")
                     Assert.Equal({"0", ""}, {f.txtinPnl2_F.Text, f.lblinPnl2_F.Text})
                     ' Index 2 of the list picks code 3.
                     Pick(f.cboinPnl2_F, 2)
                     Assert.Equal({"3", "担当者予算"}, {f.txtinPnl2_F.Text, f.lblinPnl2_F.Text})
                     ' To 1 below from 3 warns, and both values stay as entered, each with its own
                     ' label.
                     Assert.Equal({FromPastTo}, Answering(Sub() Enter(f.txtinPnl2_T, "1"), OK))
                     Assert.Equal({"3", "1", "アイテム予算"}, {f.txtinPnl2_F.Text, f.txtinPnl2_T.Text, f.lblinPnl2_T.Text})
                     ' The upper bound 99 is no code, and stays.
                     Assert.Empty(Answering(Sub() Enter(f.txtinPnl2_T, "99")))
                     Assert.Equal({"99", ""}, {f.txtinPnl2_T.Text, f.lblinPnl2_T.Text})
                 End Sub)
    End Sub

    <Fact>
    Public Sub SeasonBoxesNameSeasonsOfMainThreeAndWarnWhenFromPassesTo()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     Enter(f.txtinPnl4_F, "2")
                     Assert.Equal("夏", f.lblinPnl4_F.Text)
                     ' Season names come from SNAME rows whose second value is 3; code 4 is seeded
                     ' only under 2, so its label stays blank.
                     Enter(f.txtinPnl4_F, "4")
                     Assert.Equal("", f.lblinPnl4_F.Text)
                     Pick(f.cboinPnl4_T, 2)
                     Assert.Equal({"3", "秋"}, {f.txtinPnl4_T.Text, f.lblinPnl4_T.Text})
                     ' To 3 below from 4 warns, and the boxes keep 4 and 3.
                     Assert.Equal({FromPastTo}, Answering(Sub() Enter(f.txtinPnl4_T, "3"), OK))
                     Assert.Equal({"4", "3"}, {f.txtinPnl4_F.Text, f.txtinPnl4_T.Text})
                 End Sub)
    End Sub

    <Fact>
    Public Sub F11AndTheButtonSearchTheBoxesAndSayWhenNothingIsFound()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     ' This date range keeps the rows dated 2025/11/01 and 2025/12/01 and leaves
                     ' out store 9's row of 2025/10/01.
                     f.txtinPnl3_F.Text = "2025/11/01"
                     f.txtinPnl3_T.Text = "2025/12/01"
                     ' F11 searches the boxes as they stand, though their text was set without
                     ' leaving them.
                     Key(f, Keys.F11)
                     Assert.Equal({"1", "2"}, From r As DataGridViewRow In f.dgvBody.Rows Select CStr(r.Cells(0).FormattedValue))
                     ' From category 2 drops store 1's category 1 row, and the search fills the
                     ' emptied store to box with 99999.
                     f.txtinPnl2_F.Text = "2"
                     f.txtinPnl1_T.Text = ""
                     f.cmdSearch.PerformClick()
                     Assert.Equal({"2"}, From r As DataGridViewRow In f.dgvBody.Rows Select CStr(r.Cells(0).FormattedValue))
                     Assert.Equal("99999", f.txtinPnl1_T.Text)
                     f.txtinPnl1_F.Text = "3"
                     ' Stores from 3 leave only store 9, whose date is outside the range, so the
                     ' message appears and the grid is hidden.
                     Assert.Equal({"対象データは見つかりませんでした"}, Answering(Sub() Key(f, Keys.F11), OK))
                     Assert.False(f.dgvBody.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub AThousandRowsAreShownOnYesAndResetTheScreenOnNo()
        ' The seq_1_to_997 sequence table adds 997 rows for store 5, which with the three default
        ' rows makes 1000.
        Seed("INSERT INTO YOSAN SELECT 1, 5, 1, seq, 20250101, 1, seq, 0, 0, 0, 0 FROM seq_1_to_997")
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Nothing
                     ' The search run by Start asks before showing that many rows, and Yes shows
                     ' them.
                     Dim texts As List(Of String) = Answering(Sub() f = Start(), Yes)
                     ' The count in the question is padded to seven digits.
                     Assert.Contains("抽出データ数は  : 0001000", texts.Single())
                     Assert.Equal(1000, f.dgvBody.Rows.Count)
                     Assert.True(f.dgvBody.Visible)
                     ' Season to 50 still matches every row, so F11 asks again; No hides the grid
                     ' and resets the ranges, putting season to back to 99.
                     f.txtinPnl4_T.Text = "50"
                     Assert.Single(Answering(Sub() Key(f, Keys.F11), No))
                     Assert.False(f.dgvBody.Visible)
                     Assert.Equal("99", f.txtinPnl4_T.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F3HidesTheGridAndPutsTheRangesBack()
        Seed()
        OnScreen(Sub()
                     Dim f As mFrmMate2YOSAN_OUT = Start()
                     f.txtinPnl1_F.Text = "2"
                     f.txtinPnl3_T.Text = "2025/11/01"
                     f.txtinPnl4_T.Text = "3"
                     ' A message and a progress maximum are set so that F3 can be seen to clear
                     ' them.
                     f.CntFP.mcntFPstrMsg = "ＣＳＶ書出し終了しました。"
                     f.CntFP.mcntFPintPbar(0) = 3
                     Key(f, Keys.F3)
                     Assert.False(f.dgvBody.Visible)
                     ' Ranges after F3: stores 0 to 99999, dates 0 to the first of the current
                     ' month, seasons 1 to 99.
                     Assert.Equal({"0", "99999", "0", Format(Now, "yyyy/MM") & "/01", "1", "99"},
                                  {f.txtinPnl1_F.Text, f.txtinPnl1_T.Text, f.txtinPnl3_F.Text, f.txtinPnl3_T.Text,
                                   f.txtinPnl4_F.Text, f.txtinPnl4_T.Text})
                     Assert.Equal({"", "0"}, {f.CntFP.mcntFPstrMsg, CStr(f.CntFP.mcntFPintPbar(0))})
                 End Sub)
    End Sub

    ''' <summary>
    ''' A calling program hands in its own open connection (the settings' one is refused here),
    ''' and F12, a double-click and Enter each return the chosen row's store and close the form.
    ''' </summary>
    <Fact>
    Public Sub TheLookupReturnsTheChosenRowsStoreToTheCaller()
        Seed()
        OnScreen(Sub()
                     ' Each way of choosing gets its own form and connection, since a choice hides
                     ' the form.
                     For Each choose As Action(Of mFrmMate2YOSAN_OUT) In {
                             Sub(f As mFrmMate2YOSAN_OUT) Key(f, Keys.F12),
                             Sub(f As mFrmMate2YOSAN_OUT) Raise(f.dgvBody, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 1)),
                             Sub(f As mFrmMate2YOSAN_OUT) Raise(f.dgvBody, "OnKeyDown", New KeyEventArgs(Keys.Enter))}
                         ' The caller's connection is opened here; the settings' password is
                         ' changed below, so the form has to use this one.
                         Dim cnn As New System.Data.OracleClient.OracleConnection With {.ConnectionString = TestDb}
                         cnn.Open()
                         ' The values a calling program sets before showing the form, with all
                         ' twelve entries of mblnIn有効 then set.
                         Dim f As New mFrmMate2YOSAN_OUT With {.mintInMaster = 15, .mintInMode = 0, .mintInKaisya = 1, .mcnnMate = cnn}
                         For i As Integer = 0 To 11
                             f.mblnIn有効(i) = True
                         Next
                         ' Start shows this form instead of the default one.
                         Start(f)
                         Assert.Equal("予算マスタ検索（　一覧表示　）", f.lblTITLE.Text)
                         ' In this mode F12 is on and F5 off.
                         Assert.Equal({True, False}, {f.CntFP.mcntFPintF_FUNC(12), f.CntFP.mcntFPintF_FUNC(5)})
                         ' Row 1 of the store-ordered grid is store 2.
                         f.dgvBody.CurrentCell = f.dgvBody.Rows(1).Cells(0)
                         ' A single click on the first column is no choice: there is no button column.
                         Raise(f.dgvBody, "OnCellContentClick", New DataGridViewCellEventArgs(0, 1))
                         ' Before a choice nothing is returned and the form stays visible.
                         Assert.Equal({"False", "True"}, {CStr(f.mblnOutFlag), CStr(f.Visible)})
                         choose(f)
                         ' A choice sets the flag, returns the store's code and name, and hides
                         ' the form.
                         Assert.Equal({"True", "2", "駅前店", "False"}, {CStr(f.mblnOutFlag), CStr(f.mlngOutCD), f.mstrOutNM, CStr(f.Visible)})
                     Next
                 End Sub, Sub(xs) xs.Xmlオラクル = TestDb.Replace("Password=mate", "Password=refused"))
    End Sub

End Class
