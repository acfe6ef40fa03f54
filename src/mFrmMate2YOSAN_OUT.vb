' Lets the user pick store, category, date and season ranges for the budget table (YOSAN), runs
' one Oracle query over it and shows the rows in a grid. The same rows can go to print, PDF or CSV
' through shared global objects. Load opens or adopts the connection, hands it to the three data
' objects and copies the XML settings into globals. Shown sets up the function key panel and runs
' the first query at once. Each search rebuilds the SQL from the text boxes in subNewSQL_Set, then
' fcGet_Exec fills the shared gDBTable, which both the grid and the CSV writer read. A caller can
' preset the public mIn fields before showing the form and read the mOut fields after it closes;
' leaving mintInMaster at 0 makes the form fill its own defaults.
Imports VB = Microsoft.VisualBasic

Imports System.Data.OracleClient

Public Class mFrmMate2YOSAN_OUT

#Region "メイン処理"

    ''' <summary>
    ''' The form's own connection. Load opens the database only while this is still closed, so a
    ''' caller that assigns an open connection here before Load makes the whole screen reuse that
    ''' connection.
    ''' </summary>
    Public mcnnMate As New OracleClient.OracleConnection
    Public mcmdMate As New OracleClient.OracleCommand

    ''' <summary>
    ''' 0 is lookup mode: the title says search, F12 is enabled after a query, and picking a row
    ''' closes the form. Any other value is output mode, where picking a row records it but leaves
    ''' the form open. mfrm_load_sub sets 1 when it fills defaults.
    ''' </summary>
    Public mintInMode As System.Int32 = 0   '起動モード
    ''' <summary>
    ''' When the caller leaves this at 0, mfrm_load_sub treats the screen as opened directly and
    ''' fills every mIn field with defaults, including 15 here.
    ''' </summary>
    Public mintInMaster As System.Int32     '処理するマスタ
    Public mintInKaisya As System.Int32     '会社コード
    ''' <summary>
    ''' Indexes 0 to 50. Index 0 True disables the print, PDF and CSV keys in subChangeState.
    ''' Indexes 2 to 11 choose which grid columns subDataGrid_Set builds. The default fill sets only
    ''' 1 to 50, so index 0 stays False and output is allowed.
    ''' </summary>
    Public mblnIn有効(50) As Boolean
    ''' <summary>
    ''' Of the condition flags, only the store flag is read on screen: False locks the store From
    ''' box to mlngInCond1_From and hides the store To controls. The other range boxes start from
    ''' fixed values set in mfrm_load_sub.
    ''' </summary>
    Public mblnInCond1_Flag As Boolean
    Public mstrInCond1_Name As String
    Public mlngInCond1_From As Long
    Public mlngInCond1_To As Long
    Public mblnInCond2_Flag As Boolean
    Public mstrInCond2_Name As String
    Public mlngInCond2_From As Long
    Public mlngInCond2_To As Long
    Public mblnInCond3_Flag As Boolean
    Public mstrInCond3_Name As String
    Public mlngInCond3_From As Long
    Public mlngInCond3_To As Long
    Public mblnInCond4_Flag As Boolean
    Public mstrInCond4_Name As String
    Public mlngInCond4_From As Long
    Public mlngInCond4_To As Long
    Public mlngInCd As Long
    Public mbln選択 As Boolean = False

    ''' <summary>
    ''' Results for the caller. mblnOutFlag is True after a row is picked and False after F1.
    ''' mlngOutCD and mstrOutNM come from the first two grid cells of the current row.
    ''' </summary>
    Public mblnOutFlag As Boolean
    Public mlngOutCond1 As Long
    Public mlngOutCond2 As Long
    Public mlngOutCD As Long
    Public mstrOutNM As String

    ''' <summary>
    ''' Working copy of mblnIn有効, taken again at each query build. Until then it is a fresh
    ''' all-False array, so the subChangeState(0) call during Load enables the output keys.
    ''' </summary>
    Private mbln有効(50) As Boolean

    Private mstrCD As String

    Private mintSearchMode As System.Int32
    Private mstrSearch1 As String
    Private mstrSearch2 As String
    Private mstrSQL As String
    Private mstrSQL_Main As String
    Private mstrSQL_Where As String
    Private mstrSQL_Order As String
    ''' <summary>
    ''' False until subDataGrid_Set builds the grid columns. Shown resets it, so the first query
    ''' after showing builds the columns and later queries reuse them.
    ''' </summary>
    Private blnDataGrid_set As Boolean

    ''' <summary>
    ''' Numeric bounds parsed from the text boxes by subNewSQL_Set and placed directly into the
    ''' WHERE clause.
    ''' </summary>
    Private mlngCond1_From As Long
    Private mlngCond1_To As Long
    Private mlngCond2_From As Long
    Private mlngCond2_To As Long
    Private mlngCond3_From As Long
    Private mlngCond3_To As Long
    Private mlngCond4_From As Long
    Private mlngCond4_To As Long

    ''' <summary>
    ''' Enable flags of the function key panel, indexed by F-key number. Code edits this array, and
    ''' subFkey_Function hands it back to the panel.
    ''' </summary>
    Private Fkey(24) As Boolean

    Private mstrPGMID As String = "mFrmMate2_YOSAN_Out"

    ''' <summary>
    ''' F-key numbers, matching the index the panel passes to cntFkey_Down. mfrm_KeyDown turns F1
    ''' into 1, F5 into 5, and so on.
    ''' </summary>
    Const F終了 = 1
    Const F中止 = 3
    Const F印刷 = 5
    Const F即印刷 = 6
    Const FＰＤＦ = 7
    Const FＣＳＶ = 8
    Const F検索 As Integer = 11
    Const F選択 As Integer = 12

    ''' <summary>
    ''' Left and width of whichever combo box is dropped down. Its DropDown handler saves them and
    ''' its DropDownClosed handler restores them.
    ''' </summary>
    Private intSaveLeft As Integer
    Private intSaveSize As Integer

#End Region
#Region "テキストボックス初期値消去"
    ''' <summary>
    ''' Attached in Shown to all eight range boxes, so one click selects the whole default text and
    ''' typing replaces it.
    ''' </summary>
    Private Sub subTextBox_MouseClick(
            ByVal sender As Object,
            ByVal e As System.Windows.Forms.MouseEventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub
#End Region
#Region "バックアップ"

    ''' <summary>
    ''' Writes the last staff code, staff level and last CSV folder back to the XML settings, then
    ''' runs the common shutdown and closes the shared connection. The staff code is padded to five
    ''' digits, so 42 is stored as 00042.
    ''' </summary>
    Private Sub mFrmYOSAN_OUT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        '最後の担当者コードをiniへ
        gobjCommDB.Xml初期設定.Xml担当者 = VB.Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = VB.Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        Call gobjCommDB.psb共通終了()

        '接続を切断
        gobjCommDB.mcnnMate.Close()

    End Sub


    ''' <summary>
    ''' The order of steps matters. The common start must succeed before the database opens, the
    ''' connection must exist before it is handed to the data objects, and the system date must be
    ''' read before mfrm_load_sub builds date defaults from it.
    ''' </summary>
    Private Sub mfrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                  Handles MyBase.Load

        gstrAPL_PATH = Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH

        ' If common start-up or the database open fails, the screen closes after the message, without
        ' FormClosed's save of the settings that Load has not copied yet.
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            RemoveHandler Me.FormClosed, AddressOf mFrmYOSAN_OUT_FormClosed
            Me.Close()
            Exit Sub
        End If

        '同じコネクションか調べてからDBオープン
        If mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                RemoveHandler Me.FormClosed, AddressOf mFrmYOSAN_OUT_FormClosed
                Me.Close()
                Exit Sub
            End If
        Else
            gobjCommDB.mcnnMate = mcnnMate
        End If

        ' All three data objects get the same connection object, so budget, store and season-name
        ' queries run over one connection.
        gobjYOSAN.mcnnMate = gobjCommDB.mcnnMate
        gobjTENPO.mcnnMate = gobjCommDB.mcnnMate
        gobjSNAME.mcnnMate = gobjCommDB.mcnnMate

        gobjYOSAN.mobjcommDB = gobjCommDB
        gobjTENPO.mobjcommDB = gobjCommDB

        '稼動日取得
        gobjCommDB.pfcGetSysdate()
        ' Later code reads gintSTART_Date as digit text, taking characters 1 to 4 as the year and
        ' 5 to 6 as the month.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        '仮登録
        With gobjCommDB

            '初期設定2011.09.21
            gintIni会社 = .Xml初期設定.Xml会社
            gintIni店舗 = .Xml初期設定.Xml店舗
            gstrIni名称 = .Xml初期設定.Xml名称
            gintIni端末 = .Xml初期設定.Xml端末
            gstrIni端末名称 = .Xml初期設定.Xml端末名称
            glngIni担当者 = .Xml初期設定.Xml担当者
            gintInt複数起動 = .Xml初期設定.Xml複数起動
            gstrIniオラクル = .Xml初期設定.Xmlオラクル
            gstrIniCSV_READ_PATH = .Xml初期設定.XmlCSV_READ_PATH
            gstrIniCSV_READ_PATHLast = .Xml初期設定.XmlCSV_READ_PATHLast
            gintIniCSV_READ_Last = .Xml初期設定.XmlCSV_READ_Last
            gstrIniCSV_WRITE_PATH = .Xml初期設定.XmlCSV_WRITE_PATH
            gstrIniCSV_WRITE_PATHLast = .Xml初期設定.XmlCSV_WRITE_PATHLast
            gintIniCSV_WRITE_Last = .Xml初期設定.XmlCSV_WRITE_Last
            gstrIniEXCEL_PATH = .Xml初期設定.XmlEXCEL_PATH
            gstrIniPDF_PATH = .Xml初期設定.XmlPDF_PATH
            gstrIniLOG_PATH = .Xml初期設定.XmlLOG_PATH
            gstrIniLOG = .Xml初期設定.XmlLOG

            gintIni端末Level = .Xml初期設定.Xml端末Level
            gintIni担当Level = .Xml初期設定.Xml担当Level
            gintIniメンテMode = .Xml初期設定.XmlメンテMode
            gblnIni実行chk = .Xml初期設定.Xml実行チェック
            gintIniSuperPassWord = .Xml初期設定.XmlSuperPassWord

            gintIniPrintNo = .Xml初期設定.XmlPrintNo
            gintIni検索 = .Xml初期設定.Xml検索
            gintIni処理店舗 = .Xml初期設定.Xml処理店舗
            gstrIniプリンター = .Xml初期設定.Xmlプリンター
            gintIni合計検証 = .Xml初期設定.Xml合計検証

        End With

        mfrm_load_sub()

    End Sub

    Private Sub mfrm_load_sub()

        Dim wi予 As Integer

        ' Default path. It takes the company from the settings, turns on all column flags, and
        ' sets the date upper bound to the current month's first day, built from the first six
        ' digits of the start date plus 01.
        If mintInMaster = 0 Then
            mintInMaster = 15       '予算マスタ
            mintInMode = 1
            mintInKaisya = gintIni会社
            For wi予 = 1 To 50
                mblnIn有効(wi予) = True
            Next wi予
            mblnInCond1_Flag = True
            mstrInCond1_Name = "店舗:"
            mlngInCond1_From = 0
            mlngInCond1_To = 99999

            mblnInCond2_Flag = True
            mstrInCond2_Name = "区分:"
            mlngInCond2_From = 0
            mlngInCond2_To = 9

            mblnInCond3_Flag = True
            mstrInCond3_Name = "日付:"
            mlngInCond3_From = 0
            mlngInCond3_To = CLng(Mid(CStr(gintSTART_Date), 1, 6) + "01")

            mblnInCond4_Flag = True
            mstrInCond4_Name = "季節:"
            mlngInCond4_From = 1
            mlngInCond4_To = 99

        End If

        'フォーム初期化
        With Me
            ' KeyPreview lets mfrm_KeyDown see the F-keys even while a text box or the grid has
            ' focus.
            .KeyPreview = True
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.Fixed3D
        End With

        'グリッド設定
        With dgvBody
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        End With

        ' The lookup tables must be loaded before subSETcob binds the combos to them and before
        ' the store name lookup below runs.
        Call subGetTENPONM() '店舗名称準備
        Call subGetKISETU() '季節名称準備
        Call subSETcob()

        '初期値設定
        lblinPnl1_1.Text = "店舗"
        lblinPnl1_F.Text = ""
        lblinPnl1_T.Text = ""
        ' With the store condition fixed, only the From box shows the preset store, read-only,
        ' with its name looked up. Otherwise the range starts at 0 to 99999.
        If mblnInCond1_Flag = False Then
            txtinPnl1_F.Text = mlngInCond1_From
            txtinPnl1_F.MaxLength = 5
            txtinPnl1_F.NnsMaxByte = 5
            txtinPnl1_F.Enabled = False
            cboinPnl1_F.Enabled = False
            Call fncTENPO_GetNM(mlngInCond1_From, lblinPnl1_F.Text)
            txtinPnl1_T.Visible = False
            lblinPnl1_mark.Visible = False
            lblinPnl1_T.Visible = False
            cboinPnl1_T.Visible = False
        Else
            txtinPnl1_F.Text = "0"
            txtinPnl1_F.MaxLength = 5
            txtinPnl1_F.NnsMaxByte = 5
            txtinPnl1_T.Text = "99999"
            txtinPnl1_T.MaxLength = 5
            txtinPnl1_T.NnsMaxByte = 5
        End If

        lblinPnl2_1.Text = "区分"
        lblinPnl2_F.Text = ""
        lblinPnl2_T.Text = ""
        txtinPnl2_F.Text = "0"
        txtinPnl2_F.MaxLength = 2
        txtinPnl2_F.NnsMaxByte = 2
        txtinPnl2_T.Text = "99"
        txtinPnl2_T.MaxLength = 2
        txtinPnl2_T.NnsMaxByte = 2

        ' The date range has no combo. The upper bound starts at the first of the current month in
        ' slash form, and subNewSQL_Set turns it back into eight digits by removing the slashes.
        lblinPnl3_1.Text = "日付"
        lblinPnl3_F.Text = ""
        txtinPnl3_F.Text = "0"
        txtinPnl3_F.MaxLength = 10
        txtinPnl3_F.NnsMaxByte = 10
        cboinPnl3_F.Visible = False
        lblinPnl3_F.Visible = False
        txtinPnl3_T.Text = Mid(CStr(gintSTART_Date), 1, 4) + "/" _
                         + Mid(CStr(gintSTART_Date), 5, 2) + "/01"
        lblinPnl3_T.Text = ""
        txtinPnl3_T.MaxLength = 10
        txtinPnl3_T.NnsMaxByte = 10
        cboinPnl3_T.Visible = False
        lblinPnl3_T.Visible = False
        lblinPnl4_1.Text = "季節"
        lblinPnl4_F.Text = ""
        lblinPnl4_T.Text = ""
        txtinPnl4_F.Text = "1"
        txtinPnl4_F.MaxLength = 2
        txtinPnl4_F.NnsMaxByte = 2
        txtinPnl4_T.Text = "99"
        txtinPnl4_T.MaxLength = 2
        txtinPnl4_T.NnsMaxByte = 2

        If mintInMode = 0 Then
            lblTITLE.Text = "予算マスタ検索（　一覧表示　）"
        Else
            lblTITLE.Text = "予算マスタ出力処理"
        End If

        'Fキーモードの設定
        Call subChangeState(0)

        Call sub未使用オブジェクト()

    End Sub

    ''' <summary>
    ''' Hides the radio buttons and the free search box. Since subChangeState(0) also clears that
    ''' box, searches normally use only the range conditions.
    ''' </summary>
    Private Sub sub未使用オブジェクト()
        rdbCd.Visible = False
        rdbFront.Visible = False
        rdbNm.Visible = False
        rdbPart.Visible = False
        NnsTxtSearch.Visible = False
    End Sub

    ''' <summary>
    ''' The panel is set up before the first query because fcGet_Exec and subChangeState edit Fkey,
    ''' which is taken from the panel's enable array below.
    ''' </summary>
    Private Sub mfrm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                Handles MyBase.Shown

        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(F終了) = True
        CntFP.mcntFPstrL_NAME(F終了) = "F1"
        CntFP.mcntFPstrB_NAME(F終了) = "終了"
        CntFP.mcntFPcolBColor(F終了) = Color.LightCoral
        CntFP.mcntFPcolFColor(F終了) = Color.Black

        CntFP.mcntFPintF_FUNC(F中止) = False
        CntFP.mcntFPstrL_NAME(F中止) = "F3"
        CntFP.mcntFPstrB_NAME(F中止) = "中止"
        CntFP.mcntFPcolBColor(F中止) = Color.LightPink
        CntFP.mcntFPcolFColor(F中止) = Color.Red

        CntFP.mcntFPintF_FUNC(F印刷) = True
        CntFP.mcntFPstrL_NAME(F印刷) = "F5"
        CntFP.mcntFPstrB_NAME(F印刷) = "表示"
        CntFP.mcntFPcolBColor(F印刷) = Color.LightGray
        CntFP.mcntFPcolFColor(F印刷) = Color.Black

        CntFP.mcntFPintF_FUNC(F即印刷) = True
        CntFP.mcntFPstrL_NAME(F即印刷) = "F6"
        CntFP.mcntFPstrB_NAME(F即印刷) = "即印字"
        CntFP.mcntFPcolBColor(F即印刷) = Color.LightGray
        CntFP.mcntFPcolFColor(F即印刷) = Color.Black

        CntFP.mcntFPintF_FUNC(FＰＤＦ) = True
        CntFP.mcntFPstrL_NAME(FＰＤＦ) = "F7"
        CntFP.mcntFPstrB_NAME(FＰＤＦ) = "ＰＤＦ"
        CntFP.mcntFPcolBColor(FＰＤＦ) = Color.LightGray
        CntFP.mcntFPcolFColor(FＰＤＦ) = Color.Black

        CntFP.mcntFPintF_FUNC(FＣＳＶ) = True
        CntFP.mcntFPstrL_NAME(FＣＳＶ) = "F8"
        CntFP.mcntFPstrB_NAME(FＣＳＶ) = "ＣＳＶ"
        CntFP.mcntFPcolBColor(FＣＳＶ) = Color.LightGray
        CntFP.mcntFPcolFColor(FＣＳＶ) = Color.Black

        CntFP.mcntFPintF_FUNC(F検索) = True
        CntFP.mcntFPstrL_NAME(F検索) = "F11"
        CntFP.mcntFPstrB_NAME(F検索) = "検索"
        CntFP.mcntFPcolBColor(F検索) = Color.LightGray
        CntFP.mcntFPcolFColor(F検索) = Color.Black

        ' F3 and F12 start disabled. subChangeState(1) turns F3 on after a query, and turns F12 on
        ' only in lookup mode.
        CntFP.mcntFPintF_FUNC(F選択) = False
        CntFP.mcntFPstrL_NAME(F選択) = "F12"
        CntFP.mcntFPstrB_NAME(F選択) = "選択"
        CntFP.mcntFPcolBColor(F選択) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(F選択) = Color.DarkGreen

        '初期値設定()
        Fkey = CntFP.mcntFPintF_FUNC

        CntFP.cntsubFP_Disp(1)

        'クエリー作成
        Call subNewSQL_Set(mintInMaster)
        blnDataGrid_set = False

        '全選択時には初期値を自動除去
        AddHandler Me.txtinPnl1_T.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl1_F.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl2_T.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl2_F.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl3_T.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl3_F.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl4_T.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler Me.txtinPnl4_F.MouseClick, AddressOf subTextBox_MouseClick

        ' fcGet_Exec returns True only with at least one row, so Rows(0) exists here. With no
        ' rows, focus goes to the search box instead.
        If fcGet_Exec() = True Then
            subChangeState(1)
            dgvBody.Select()
            dgvBody.Rows(0).Cells(0).Selected = True
        Else
            NnsTxtSearch.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Pushes the edited Fkey flags to the panel and redraws it with display mode 1.
    ''' </summary>
    Private Sub subFkey_Function()
        CntFP.mcntFPintF_FUNC = Fkey
        CntFP.cntsubFP_Disp(1)
    End Sub

#End Region
#Region "キーファンクション制御"

    ''' <summary>
    ''' Keys.F1 to Keys.F24 are consecutive codes, so subtracting Keys.F1 and adding 1 gives the
    ''' F-key number: F11 becomes 11.
    ''' </summary>
    Private Sub mfrm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            Call CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If
    End Sub

    ''' <summary>
    ''' Each F-key handled here first clears the progress count, then branches on the F-key number.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        'バー非表示()
        CntFP.mcntFPintPbar(1) = 0
        CntFP.cntsubFP_Disp(6)

        Select Case e
            Case F終了                                                                          ' F1
                mblnOutFlag = False

                Me.Close()

            Case F中止                                                                          ' F3(処理が中断された時)
                subProc_Cancel()

            Case F印刷                                                                          ' F5

                ' F5 sets 1, F6 sets 2 and F7 sets 3 before the same report form is shown. Setting
                ' the default instance to Nothing afterwards makes the next use create a new form.
                gintPrintType = 1
                mFrmRptPrint.ShowDialog()
                mFrmRptPrint = Nothing

            Case F即印刷                                                                        ' F6

                gintPrintType = 2
                mFrmRptPrint.ShowDialog()
                mFrmRptPrint = Nothing

            Case FＰＤＦ                                                                        ' F7
                Dim Pdf_Sts As Integer
                ' The PDF save dialog runs first, and the report form opens only when the dialog
                ' returns status 0.
                Pdf_Sts = subPDFFile_Out()
                If Pdf_Sts = 0 Then
                    gintPrintType = 3
                    mFrmRptPrint.ShowDialog()
                    mFrmRptPrint = Nothing
                End If
            Case FＣＳＶ                                                                        ' F8
                Call subＣＳＶ書出処理()

            Case F検索                                                                          ' F11
                Call subSearch_Syori()

            Case F選択                                                                          ' F12

                ' In output mode subOutData_Set leaves the form open, so F12 closes it here.
                subOutData_Set()
                mblnOutFlag = True

                Me.Close()

        End Select

        e = 0

    End Sub

#End Region
#Region "ＰＤＦ　ファイル　書き出し"
    ''' <summary>
    ''' Fills the common writer's dialog settings, lets pfcCSV_Write_Main run the save dialog, and
    ''' returns its status. 0 means continue, 1 cancelled, 2 wrong extension, and any other value an
    ''' error; each non-zero status shows its own message.
    ''' </summary>
    Private Function subPDFFile_Out() As Integer

        Dim Sts As Integer

        gobjCommDB.mstrCSV_Write_Title = "予算マスターＰＤＦ書出し"

        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH

        gobjCommDB.mstrCSV_Write_Name = "予算MF(YOSAN).PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        Call gobjCommDB.pfcCSV_Write_Main()
        Sts = gobjCommDB.mintCSV_Write_Status

        Select Case Sts
            Case 0
            Case 1
                MsgBox("ＰＤＦ書込み　キャンセル　されました。 ", MsgBoxStyle.OkOnly, "キャンセル")
            Case 2
                MsgBox("ＰＤＦ書込み　ＰＤＦではありません。 ", MsgBoxStyle.OkOnly, "キャンセル")
            Case Else
                MsgBox("ＰＤＦ書込み　エラーが検出されました。 ", MsgBoxStyle.OkOnly, "キャンセル")
        End Select

        Return Sts

    End Function

#End Region
#Region " SQL文 "

    ''' <summary>
    ''' Rebuilds mstrSQL from the eight range boxes. Blank boxes are refilled with defaults first,
    ''' so each CLng below gets a number. Text that is not numeric still makes CLng throw, and no
    ''' query runs.
    ''' </summary>
    Private Sub subNewSQL_Set(ByVal intMaster As Integer)

        mstrSQL = ""
        mstrSQL_Main = ""
        mstrSQL_Where = ""

        gobjYOSAN.sub_IDNM(0)                         '2013.01.08 追加

        ' Taken before any grid or key state is worked out, so a caller's flag changes take effect
        ' on the next query.
        mbln有効 = mblnIn有効

        '----------------------------------------------------------------------
        ' ■ Set抽出項目
        '----------------------------------------------------------------------
        If Me.txtinPnl1_F.Text = Nothing Then
            Me.txtinPnl1_F.Text = "0"
        End If
        If Me.txtinPnl2_F.Text = Nothing Then
            Me.txtinPnl2_F.Text = "0"
        End If
        If Me.txtinPnl3_F.Text = Nothing Then
            Me.txtinPnl3_F.Text = "0"
        End If
        If Me.txtinPnl4_F.Text = Nothing Then
            Me.txtinPnl4_F.Text = "0"
        End If
        If Me.txtinPnl1_T.Text = Nothing Then
            Me.txtinPnl1_T.Text = "99999"
        End If
        If Me.txtinPnl2_T.Text = Nothing Then
            Me.txtinPnl2_T.Text = "99"
        End If
        If Me.txtinPnl3_T.Text = Nothing Then
            Me.txtinPnl3_T.Text = Mid(CStr(gintSTART_Date), 1, 4) + "/" _
                                + Mid(CStr(gintSTART_Date), 5, 2) + "/01"
        End If
        If Me.txtinPnl4_T.Text = Nothing Then
            Me.txtinPnl4_T.Text = "99"
        End If
        mlngCond1_From = CLng(Me.txtinPnl1_F.Text)
        mlngCond1_To = CLng(Me.txtinPnl1_T.Text)
        mlngCond2_From = CLng(Me.txtinPnl2_F.Text)
        mlngCond2_To = CLng(Me.txtinPnl2_T.Text)
        ' Removing the slashes turns a date typed in slash form into the eight-digit number stored
        ' in YMD.
        mlngCond3_From = CLng(Replace(Me.txtinPnl3_F.Text, "/", ""))
        mlngCond3_To = CLng(Replace(Me.txtinPnl3_T.Text, "/", ""))
        mlngCond4_From = CLng(Me.txtinPnl4_F.Text)
        mlngCond4_To = CLng(Me.txtinPnl4_T.Text)
        ' The select-list order fixes the layout. Position 1 is the store code and 2 its name;
        ' when the store columns are enabled, subOutData_Set returns these as code and name.
        mstrSQL_Main += " SELECT "
        mstrSQL_Main += "  NVL(A.TENPO   ,0 ) AS TENPO"
        mstrSQL_Main += " ,NVL(B.NM      ,' ') AS TNM"
        ' KUBN is returned as text: 1 gives item, 2 supplier, and any other value staff. The text,
        ' not the number, is what the grid shows, the CSV writes and ORDER BY position 3 sorts on.
        mstrSQL_Main += " ,NVL(DECODE(A.KUBN, 1, 'アイテム',"
        mstrSQL_Main += "       (DECODE(A.KUBN, 2, '仕入先','担当者'))"
        mstrSQL_Main += "      ), 0) AS  KUBN "
        mstrSQL_Main += " ,NVL(A.CD        ,0 )   AS  CD"
        mstrSQL_Main += " ,NVL(A.YMD       ,0 )   AS  YMD"
        mstrSQL_Main += " ,NVL(C.NM        ,' ')  AS  KISETU"
        mstrSQL_Main += " ,NVL(A.URIAGE    ,0 )   AS  URIAGE"
        mstrSQL_Main += " ,NVL(A.SIIRE     ,0 )   AS  SIIRE"
        mstrSQL_Main += " ,NVL(A.ARARI     ,0 )   AS  ARARI"
        mstrSQL_Main += " ,NVL(A.ZAIKO     ,0 )   AS  ZAIKO"
        mstrSQL_Main += " ,NVL(A.ARITU     ,0 )   AS  ARITU"
        mstrSQL_Main += " FROM YOSAN A ,TENPO B  ,SNAME C"

        '----------------------------------------------------------------------
        ' ■ Set検索条件
        '----------------------------------------------------------------------
        mstrSQL_Main += " WHERE A.KAISYA = " & mintInKaisya
        mstrSQL_Main += "   AND (( A.TENPO BETWEEN " & CStr(mlngCond1_From) & " AND " & CStr(mlngCond1_To)
        mstrSQL_Main += "  ) OR  ( A.TENPO IS NULL)) "
        mstrSQL_Main += "   AND A.KUBN  BETWEEN  " & CStr(mlngCond2_From) & " AND " & CStr(mlngCond2_To)
        mstrSQL_Main += "   AND A.YMD   BETWEEN  " & CStr(mlngCond3_From) & " AND " & CStr(mlngCond3_To)
        mstrSQL_Main += "   AND A.KISETU  BETWEEN  " & CStr(mlngCond4_From) & " AND " & CStr(mlngCond4_To)
        ' Only rows whose YMD ends in 01, the first day of a month, are listed.
        mstrSQL_Main += "   AND A.YMD   LIKE '%01'"

        ' The (+) marks make B an outer join, so a budget with no matching store still appears,
        ' with a blank name from NVL.
        mstrSQL_Main += "   AND A.KAISYA = B.KAISYA(+)  "
        mstrSQL_Main += "   AND A.KAISYA = C.KAISYA(+)  "
        mstrSQL_Main += "   AND A.TENPO = B.CD(+)  "
        ' Season names come from SNAME entries with MAIN 3, the same set that fncKISETU_SELECT
        ' loads for the combo boxes. The (+) keeps this in the outer join, so a budget whose season
        ' has no name still appears with a blank one.
        mstrSQL_Main += "   AND C.MAIN(+) = 3"         '2012.12.21 追加
        mstrSQL_Main += "   AND A.KISETU = C.SUB(+)  "        '2012.12.21 追加

        '----------------------------------------------------------------------
        ' ■ Set並び順・集計
        '----------------------------------------------------------------------

        mstrSQL_Order = " ORDER BY 1 ,3,5,6,4 "

        '----------------------------------------------------------------------
        ' ■ SQL文の連結
        '----------------------------------------------------------------------

        mstrSQL = mstrSQL_Main & mstrSQL_Order

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Call subSearch_Syori()


    End Sub

    ''' <summary>
    ''' Rebuilds the query from the current boxes and runs it. On success the grid is shown and its
    ''' first cell selected. With no rows, fcGet_Exec has already hidden the grid and shown a
    ''' message.
    ''' </summary>
    Private Sub subSearch_Syori()
        mbln有効 = mblnIn有効

        mstrSQL = ""
        mstrSQL_Where = ""

        Call subNewSQL_Set(mintInMaster)

        'SQL文制御
        If NnsTxtSearch.Text.Length = 0 Then
            '検索文字なし == 全件表示
            mstrSQL = mstrSQL_Main & mstrSQL_Order

        Else
            '検索文字あり == Select表示
            Call subEdit_Selection()
            mstrSQL = mstrSQL_Main & " " & mstrSQL_Where & mstrSQL_Order

        End If

        If fcGet_Exec() = True Then
            subChangeState(1)
            dgvBody.Select()
            dgvBody.Rows(0).Cells(0).Selected = True
        End If

    End Sub

#End Region
#Region "ボタンアクション"

    ''' <summary>
    ''' Same as F1: clears mblnOutFlag so the caller sees no pick, then closes.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnOutFlag = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        subProc_Cancel()
    End Sub

    ''' <summary>
    ''' Mode 0 is the idle state before a query; any other value is the state with a grid shown. The
    ''' output keys depend only on mbln有効(0), not on the mode, and the final call pushes Fkey to the
    ''' panel.
    ''' </summary>
    Private Sub subChangeState(ByVal mode As Integer)

        If mode = 0 Then

            dgvBody.Visible = False

            Fkey(F中止) = False
            Fkey(F選択) = False
            rdbCd.Checked = True
            rdbFront.Checked = True
            NnsTxtSearch.Text = ""
            NnsTxtSearch.Focus()

        Else

            dgvBody.Visible = True

            Fkey(F中止) = True
            If mintInMode = 0 Then
                Fkey(F選択) = True
            End If

        End If

        If mbln有効(0) = False Then
            '新規モード
            Fkey(F印刷) = True
            Fkey(F即印刷) = True
            Fkey(FＰＤＦ) = True
            Fkey(FＣＳＶ) = True

        Else
            Fkey(F印刷) = False
            Fkey(F即印刷) = False
            Fkey(FＰＤＦ) = False
            Fkey(FＣＳＶ) = False

        End If

        Call subFkey_Function()  'Ｆキーステータス変更

    End Sub

    ''' <summary>
    ''' Returns the screen to its start: the grid is hidden, F12 is off and the ranges are back to
    ''' defaults. The store From box keeps its value when the caller fixed the store. The category
    ''' upper bound here is 9, while load sets 99; both cover codes 1 to 3.
    ''' </summary>
    Private Sub subProc_Cancel()

        dgvBody.Visible = False

        NnsTxtSearch.Text = ""

        Fkey(F選択) = False

        '条件設定
        If mblnInCond1_Flag = False Then

        Else
            txtinPnl1_F.Text = "0"
        End If
        txtinPnl1_T.Text = "99999"
        txtinPnl2_F.Text = "0"
        txtinPnl2_T.Text = "9"
        txtinPnl3_F.Text = "0"
        txtinPnl3_T.Text = Mid(CStr(gintSTART_Date), 1, 4) + "/" _
                         + Mid(CStr(gintSTART_Date), 5, 2) + "/01"
        txtinPnl4_F.Text = "1"
        txtinPnl4_T.Text = "99"

        Call subFkey_Function()     'Ｆキーステータス変更

        'バー非表示()
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

        'メッセージ非表示()
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

    End Sub

    Private Sub subEdit_Selection()

        mintSearchMode = 0
        mstrSearch1 = ""
        mstrSearch2 = ""

    End Sub

#End Region
#Region "DataGrid設定"

    ''' <summary>
    ''' Runs mstrSQL through gobjYOSAN and binds the result, returning True only when at least one
    ''' row is shown. The table goes into gDBTable before the row count is checked. A later CSV
    ''' therefore writes the last query result, even when it was empty or the large-result prompt
    ''' was declined.
    ''' </summary>
    Private Function fcGet_Exec() As Boolean

        fcGet_Exec = False
        Dim wi件数 As Decimal = Nothing

        ' Repaints the form before the query so pending screen changes show while the database
        ' works.
        Me.Refresh()

        If gobjYOSAN.fncSQL_DataTable_EXEC(mstrSQL) = True Then

            gDBTable = gobjYOSAN.mDBTable
            dgvBody.Visible = False
            ' F12 is offered only in lookup mode, and is taken back below when nothing was found.
            If mintInMode = 0 Then
                Fkey(F選択) = True
            End If

            '件数取得して表示
            wi件数 = gDBTable.Rows.Count

            If gDBTable.Rows.Count = 0 Then
                '件数ゼロ件
                Fkey(F選択) = False
                MsgBox("対象データは見つかりませんでした")
                NnsTxtSearch.Focus()
                Return False

            ElseIf gDBTable.Rows.Count >= 1000 Then
                '1000件以上取得した場合
                If MsgBox("対象データが多すぎます。" + vbCrLf + vbCrLf _
                   + "抽出データ数は  : " & VB.Format(gDBTable.Rows.Count, "0000000") _
                   + vbCrLf + "１０００行を超えました。 " _
                   + "絞込みを適切に行ってください。" + vbCrLf + vbCrLf _
                   + "このまま表示しますか？？  ", MsgBoxStyle.YesNo, "！！警告！！") <> MsgBoxResult.Yes Then

                    Call subProc_Cancel()
                    Exit Function

                End If

            End If

            '初回
            If blnDataGrid_set = False Then
                Call subDataGrid_Set()
            End If

            ' The grid is made 20 pixels wider when more than 10 rows come back.
            If wi件数 <= 10 Then
                dgvBody.Width = 760
            Else
                dgvBody.Width = 780
            End If
            dgvBody.DataSource = gDBTable

            dgvBody.Focus()

            Return True

        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Builds the text columns in a fixed order, one slot per mbln有効 index from 2 to 11. ii is the
    ''' insertion position, so a disabled flag leaves no gap: with index 2 off, KUBN becomes column
    ''' 0. Each column binds by DataPropertyName to an alias from the select list.
    ''' </summary>
    Private Sub subDataGrid_Set()

        Dim wi列 As Integer
        Dim ii As Integer
        Dim xColumnText As System.Windows.Forms.DataGridViewTextBoxColumn

        xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

        '列クリア
        For wi列 = dgvBody.Columns.Count - 1 To 0 Step -1
            dgvBody.Columns.RemoveAt(wi列)
        Next wi列

        ii = 0
        xColumnText = Nothing

        '店舗
        wi列 = 2
        ' The store flag adds two columns, code and name, and subOutData_Set reads these as the
        ' first two cells.
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "TENPO"
            xColumnText.DataPropertyName = "TENPO"
            xColumnText.HeaderText = "店舗"
            ' An asterisk marks the columns the user can sort by clicking the header.
            xColumnText.HeaderText += "*"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.Automatic
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing

            ii = ii + 1
            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()
            xColumnText.Name = "TNM"
            xColumnText.DataPropertyName = "TNM"
            xColumnText.HeaderText = "店舗名称"

            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            xColumnText.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1

        End If

        '区分
        wi列 = 3
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "KUBN"
            xColumnText.DataPropertyName = "KUBN"
            xColumnText.HeaderText = "区分"
            xColumnText.HeaderText += "*"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            xColumnText.SortMode = DataGridViewColumnSortMode.Automatic
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        'コード
        wi列 = 4
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "CD"
            xColumnText.DataPropertyName = "CD"
            xColumnText.HeaderText = "コード"
            xColumnText.HeaderText += "*"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.Automatic
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1

        End If

        '日付
        wi列 = 5
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "YMD"
            xColumnText.DataPropertyName = "YMD"
            xColumnText.HeaderText = "日付"
            xColumnText.HeaderText += "*"
            ' This custom numeric format inserts slashes into the eight-digit YMD value for
            ' display only; the bound value stays a number.
            xColumnText.DefaultCellStyle.Format = "0000/00/00"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            xColumnText.SortMode = DataGridViewColumnSortMode.Automatic
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        '季節
        wi列 = 6
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "KISETU"
            xColumnText.DataPropertyName = "KISETU"
            xColumnText.HeaderText = "季節"
            xColumnText.HeaderText += "*"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            xColumnText.SortMode = DataGridViewColumnSortMode.Automatic
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        '売上予算
        wi列 = 7
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "URIAGE"
            xColumnText.DataPropertyName = "URIAGE"
            xColumnText.HeaderText = "売上予算"
            ' The format adds thousands separators and shows 0 for zero.
            xColumnText.DefaultCellStyle.Format = "##,###,##0"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        '仕入予算
        wi列 = 8
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "SIIRE"
            xColumnText.DataPropertyName = "SIIRE"
            xColumnText.HeaderText = "仕入予算"
            xColumnText.DefaultCellStyle.Format = "##,###,##0"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        '粗利予算
        wi列 = 9
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "ARARI"
            xColumnText.DataPropertyName = "ARARI"
            xColumnText.HeaderText = "粗利予算"
            xColumnText.DefaultCellStyle.Format = "##,###,##0"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        '在庫予算
        wi列 = 10
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "ZAIKO"
            xColumnText.DataPropertyName = "ZAIKO"
            xColumnText.HeaderText = "在庫予算"
            xColumnText.DefaultCellStyle.Format = "##,###,##0"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        '粗利率
        wi列 = 11
        If mbln有効(wi列) Then

            xColumnText = New System.Windows.Forms.DataGridViewTextBoxColumn()

            xColumnText.Name = "ARITU"
            xColumnText.DataPropertyName = "ARITU"
            xColumnText.HeaderText = "粗利率"
            xColumnText.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            xColumnText.SortMode = DataGridViewColumnSortMode.NotSortable
            dgvBody.Columns.Insert(ii, xColumnText)
            xColumnText = Nothing
            ii = ii + 1
        End If

        blnDataGrid_set = True

    End Sub

    ''' <summary>
    ''' Double-click and Enter both pick the current row through subOutData_Set.
    ''' </summary>
    Private Sub dgvbody_CellDoubleClick(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles dgvBody.CellDoubleClick

        Call subOutData_Set()

    End Sub

    Private Sub dgvbody_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles dgvBody.KeyDown

        If e.KeyCode = Keys.Enter Then
            Call subOutData_Set()
        End If

    End Sub


    ''' <summary>
    ''' Same action as Enter on the grid.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call subOutData_Set()
    End Sub

    ''' <summary>
    ''' Reacts only when column 0 is a button column.
    ''' </summary>
    Private Sub dgvBody_CellContentClick(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
            Handles dgvBody.CellContentClick

        'ボタンがクリックされたか調べる
        If e.ColumnIndex = 0 AndAlso TypeOf dgvBody.Columns(0) Is DataGridViewButtonColumn Then
            Call subOutData_Set()
        End If
    End Sub

    ''' <summary>
    ''' Sets mblnOutFlag, then reads the current row. mlngOutCD is the first cell converted with
    ''' CInt and mstrOutNM the second cell's text; with default flags these are the store code and
    ''' store name. The form closes here only in lookup mode.
    ''' </summary>
    Private Sub subOutData_Set()

        mblnOutFlag = True

        mlngOutCD = CInt(dgvBody.CurrentRow.Cells(0).Value)
        mstrOutNM = dgvBody.CurrentRow.Cells(1).Value.ToString
        If mintInMode = 0 Then
            Me.Close()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Designer setup only; all data work waits for Load and Shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent() 'この呼び出しはデザイナによって必要です。

    End Sub

#Region "ＣＳＶ書込み"

    ''' <summary>
    ''' Uses the last-used folder when the setting is 1, otherwise the configured one. Writing goes
    ''' title line, heading line, then one line per row. On full success it logs the export and
    ''' remembers the chosen folder, which FormClosed saves to the settings.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        gobjCommDB.mstrCSV_Write_Title = "予算マスタＣＳＶ書出し"
        If gintIniCSV_WRITE_Last = 1 Then                                                '最新パス
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else                                                                            'ＩＮＩパス
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If
        gobjCommDB.mstrCSV_Write_Name = "予算MF(YOSAN).csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"
        Call gobjCommDB.pfcCSV_Write_Main()
        Dim Sts As Integer
        Sts = gobjCommDB.mintCSV_Write_Status

        Select Case Sts
            Case 0
                Dim bln処理 As Boolean
                CntFP.mcntFPstrMsg = "ＣＳＶ書出し中です。"
                CntFP.cntsubFP_Disp(5)

                bln処理 = fncCSV_Write_Head()
                If bln処理 = True Then
                    bln処理 = fncCSV_Write_Item()
                    If bln処理 = True Then

                        ' The log line carries this screen's ID and the staff code from the
                        ' settings.
                        Call gobjCommDB.psbログ出力(mstrPGMID + ",予算マスタcsv出力 ,担当者 : " & glngIni担当者)

                        CntFP.mcntFPstrMsg = "ＣＳＶ書出し終了しました。"
                        CntFP.cntsubFP_Disp(5)

                        ' Saved only after a complete export, so a cancelled or failed export
                        ' keeps the previous folder.
                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                    End If
                End If
            Case 1
                MsgBox("ＣＳＶ書込み　キャンセル　されました。 ", MsgBoxStyle.OkOnly, "キャンセル")
            Case 2
                MsgBox("ＣＳＶ書込み　ＣＳＶではありません。 ", MsgBoxStyle.OkOnly, "キャンセル")
            Case Else
                MsgBox("ＣＳＶ書込み　エラーが検出されました。 ", MsgBoxStyle.OkOnly, "キャンセル")
        End Select
    End Sub

    ''' <summary>
    ''' Writes the table title line with False as the second argument, then the heading line; each
    ''' later write passes True. A failure in the heading line returns False without a second
    ''' message, since fncCSV_Write_Title shows its own.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean
        Dim strHead As String
        strHead = "予算マスタ(YOSAN)" & ControlChars.CrLf
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strHead) = True Then
            If fncCSV_Write_Title() = True Then
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False

            End If
        Else
            MsgBox("ＣＳＶ書込みでエラーが発生しました")
            Return False
        End If

    End Function
    '検索項目のタイトル
    Private Function fncCSV_Write_Title() As Boolean
        Dim strTitle As String


        ' Headings follow the select-list order, because gDBTable holds all eleven selected
        ' columns whatever the grid flags are.
        strTitle = "店舗"
        strTitle = strTitle & ",店舗名称"
        strTitle = strTitle & ",区分"
        strTitle = strTitle & ",コード"
        strTitle = strTitle & ",日付"
        strTitle = strTitle & ",季節"
        strTitle = strTitle & ",売上予算"
        strTitle = strTitle & ",仕入予算"
        strTitle = strTitle & ",粗利予算"
        strTitle = strTitle & ",在庫予算"
        strTitle = strTitle & ",粗利率"
        '列名セット
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strTitle) = True Then
            fncCSV_Write_Title = True
        Else
            MsgBox("ＣＳＶ書込みでエラーが発生しました")
            Return False
        End If
    End Function


    ''' <summary>
    ''' Writes each row of gDBTable with every column in table order, converting each value with
    ''' ToString and ending each line with a comma. The panel bar gets the row count as maximum and
    ''' the current row number as progress. The result starts True. The first failed write shows a
    ''' message and stops with False; an empty table writes no rows and returns True.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean
        '読み出した項目数を取得
        Dim i項目数 As Integer
        Dim wi処理件数強調色 As Integer
        Dim i As Integer
        Dim i出力件数 As Integer
        Dim strItem As String
        i項目数 = gDBTable.Columns.Count

        '1行分の列を取得
        wi処理件数強調色 = 0
        CntFP.mcntFPintPbar(0) = gDBTable.Rows.Count                                   '２バーの最大件数をセット
        CntFP.mcntFPintPbar(1) = wi処理件数強調色                                     '２バーの強調件数をセット


        fncCSV_Write_Item = True
        For Each R As DataRow In gDBTable.Rows
            ''処理件数のカウントアップ
            wi処理件数強調色 = wi処理件数強調色 + 1
            ''
            CntFP.mcntFPintPbar(1) = wi処理件数強調色                                     '２バーの強調件数をセット
            CntFP.cntsubFP_Disp(6)
            strItem = ""
            For i = 0 To i項目数 - 1

                ' The decoded category text and the raw eight-digit date are written, not the
                ' grid's formatted display.
                strItem = strItem & R.Item(i).ToString & ","
            Next
            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strItem) = True Then

            Else
                MsgBox("ＣＳＶ書込みでエラーが発生しました")
                Return False
            End If

        Next

    End Function
#End Region


#Region "DB更新"

    '店舗マスタ取得
    Private Sub subGetTENPONM()
        'テーブル定義
        Dim i_col(0) As DataColumn

        ' The key and display columns are added only to an empty table, so loading again does not
        ' add them twice. The store fill then uses this table for the combos and their row
        ' lookups.
        With gdtbTENPO                                                                          'DatGridViewのソースDB
            If .Columns.Count = 0 Then
                i_col(0) = .Columns.Add("CD", GetType(System.Int32))
                .PrimaryKey = i_col
                .Columns.Add("CDNM", GetType(System.String))
            End If
        End With

        With gobjTENPO                                                   '店舗から店名を取得
            .mintKAISYA = gintIni会社
            gobjTENPO.fncSQL_DataTable_DataGridIndex_Get(gdtbTENPO)
        End With

    End Sub

    '季節マスタ取得
    Private Sub subGetKISETU()
        ' Prepares an empty keyed table, gets the season query text from fncKISETU_SELECT and runs
        ' it through gobjSNAME. On success it replaces gdtbKISETU with the result table, so the
        ' combos see the query's MAIN, SUB, NM and CDNM columns.
        Dim strKey As String
        strKey = ""

        With gdtbKISETU
            If .Columns.Count = 0 Then
                .Columns.Add("MAIN", GetType(System.Int32))
                .Columns.Add("SUB", GetType(System.Int64))
                ' The key is the pair MAIN and SUB; this layout lasts only until the query result
                ' replaces the table.
                .PrimaryKey = New DataColumn() {.Columns("MAIN"), .Columns("SUB")}
                .Columns.Add("CDNM", GetType(System.String))
            End If
        End With

        If fncKISETU_SELECT(strKey) = True Then
            ' The company is set on gobjYOSAN here, while the query text already carries the
            ' company number from the settings.
            gobjYOSAN.mintKAISYA = gintIni会社
            If gobjSNAME.fncSQL_DataTable_EXEC(strKey) = True Then
                gdtbKISETU = gobjSNAME.mDBTable
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only builds the SQL text, returns it through strNM, and always returns True. CDNM joins the
    ''' number and the name, so season 2 named X is shown as 2:X.
    ''' </summary>
    Public Function fncKISETU_SELECT(ByRef strNM As String) As Boolean

        Dim sqlMainTable As String = ""

        sqlMainTable = " SELECT"
        sqlMainTable += "       NVL(MAIN, 0)  AS MAIN"
        sqlMainTable += "      ,NVL(SUB,  0)  AS SUB"
        sqlMainTable += "      ,NVL(NM, ' ')  AS NM "
        sqlMainTable += "      ,SUB  || ':' || NM  AS CDNM "
        sqlMainTable += " FROM SNAME WHERE KAISYA = " & gintIni会社
        ' MAIN 3 selects the season entries, and SUB 0 is left out.
        sqlMainTable += "  AND MAIN = 3 "
        sqlMainTable += "  AND SUB  > 0 "
        sqlMainTable += " ORDER BY 1 "

        strNM = sqlMainTable

        fncKISETU_SELECT = True

    End Function


    ''' <summary>
    ''' Binds the store and season combos to the lookup tables and fills the category lists. The
    ''' SelectionChangeCommitted handlers read Rows(SelectedIndex) from these same tables, so the
    ''' combo list order and the table row order must match.
    ''' </summary>
    Public Sub subSETcob()

        '店舗
        cboinPnl1_F.DataSource = gdtbTENPO
        cboinPnl1_F.DisplayMember = "CDNM"

        cboinPnl1_T.DataSource = gdtbTENPO
        cboinPnl1_T.DisplayMember = "CDNM"

        '区分
        cboinPnl2_F.Items(0) = "1：アイテム予算"
        cboinPnl2_F.Items(1) = "2：仕入先予算"
        cboinPnl2_F.Items(2) = "3：担当者予算"

        cboinPnl2_T.Items(0) = "1：アイテム予算"
        cboinPnl2_T.Items(1) = "2：仕入先予算"
        cboinPnl2_T.Items(2) = "3：担当者予算"

        '季節
        cboinPnl4_F.DataSource = gdtbKISETU
        cboinPnl4_F.DisplayMember = "CDNM"
        cboinPnl4_T.DataSource = gdtbKISETU
        cboinPnl4_T.DisplayMember = "CDNM"

    End Sub

#End Region

    ''' <summary>
    ''' Writes the chosen row's code into the box and its name into the label, then moves to the To
    ''' box.
    ''' </summary>
    Private Sub cboinPnl1_F_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl1_F.SelectionChangeCommitted
        Dim wRow As DataRow
        wRow = gdtbTENPO.Rows(cboinPnl1_F.SelectedIndex)
        txtinPnl1_F.Text = wRow.Item("CD")
        lblinPnl1_F.Text = wRow.Item("NM").ToString

        '次のコントロールへ
        txtinPnl1_T.Focus()

    End Sub
    ''' <summary>
    ''' While the list is open, stretches the combo left to the text box's left edge and keeps its
    ''' right edge. With the box at 100 and the combo at 160 and 20 wide, the combo becomes 80 wide
    ''' starting at 100.
    ''' </summary>
    Private Sub cboinPnl1_F_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl1_F.DropDown
        With cboinPnl1_F
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl1_F.Left, .Top, _
                       intSaveLeft - txtinPnl1_F.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub
    ''' <summary>
    ''' Restores the saved size and moves focus on from the From box; the last True argument wraps
    ''' around the tab order.
    ''' </summary>
    Private Sub cboinPnl1_F_DropDownClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl1_F.DropDownClosed
        With cboinPnl1_F
            .SetBounds(intSaveLeft, .Top, _
                       intSaveSize, .Height)
            .Refresh()                                              'Windowsバグ（残像回避）
        End With
        Call SelectNextControl(txtinPnl1_F, True, True, True, True)
    End Sub

    ''' <summary>
    ''' A blank box becomes 0 first; text that is not a number makes CInt throw.
    ''' </summary>
    Private Sub txtinPnl1_F_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinPnl1_F.LostFocus
        Dim outNM As String = Nothing
        If Me.txtinPnl1_F.Text = Nothing Then
            Me.txtinPnl1_F.Text = "0"
        End If
        ' On leaving the box, the store name label follows whatever code was typed.
        Call fncTENPO_GetNM(CInt(Me.txtinPnl1_F.Text), outNM)
        Me.txtinPnl1_F.Text = Me.txtinPnl1_F.Text
        lblinPnl1_F.Text = outNM
    End Sub
    Private Sub cboinPnl1_T_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl1_T.SelectionChangeCommitted
        Dim wRow As DataRow
        wRow = gdtbTENPO.Rows(cboinPnl1_T.SelectedIndex)
        txtinPnl1_T.Text = wRow.Item("CD")
        lblinPnl1_T.Text = wRow.Item("NM").ToString
    End Sub
    Private Sub cboinPnl1_T_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl1_T.DropDown
        With cboinPnl1_T
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl1_T.Left, .Top, _
                       intSaveLeft - txtinPnl1_T.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub
    Private Sub cboinPnl1_T_DropDownClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl1_T.DropDownClosed
        With cboinPnl1_T
            .SetBounds(intSaveLeft, .Top, _
                       intSaveSize, .Height)
            .Refresh()                                              'Windowsバグ（残像回避）
        End With
        Call SelectNextControl(txtinPnl1_T, True, True, True, True)
    End Sub

    ''' <summary>
    ''' After the name lookup, compares the two store bounds and shows message 16,16 from the common
    ''' object when From exceeds To. The values are kept as typed.
    ''' </summary>
    Private Sub txtinPnl1_T_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinPnl1_T.LostFocus

        Dim outNM As String = Nothing
        Dim i_F As Integer
        Dim i_T As Integer
        If Me.txtinPnl1_T.Text = Nothing Then
            Me.txtinPnl1_T.Text = "99999"
        End If
        Call fncTENPO_GetNM(CInt(Me.txtinPnl1_T.Text), outNM)
        Me.txtinPnl1_T.Text = Me.txtinPnl1_T.Text
        lblinPnl1_T.Text = outNM
        i_F = CInt(Me.txtinPnl1_F.Text)
        i_T = CInt(Me.txtinPnl1_T.Text)
        If i_F > i_T Then
            If gobjCommDB.FncGET_MSG(16, 16) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The list position is turned into the code, so position 0 gives 1.
    ''' </summary>
    Private Sub cboinPnl2_F_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl2_F.SelectionChangeCommitted
        Dim i_CD As Integer
        Dim outNM As String = Nothing
        Call fncKUBN_GetNM(cboinPnl2_F.SelectedIndex, i_CD, outNM)
        Me.txtinPnl2_F.Text = i_CD
        lblinPnl2_F.Text = outNM
    End Sub
    Private Sub cboinPnl2_F_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl2_F.DropDown
        With cboinPnl2_F
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl2_F.Left, .Top, _
                       intSaveLeft - txtinPnl2_F.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub
    Private Sub cboinPnl2_F_DropDownClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl2_F.DropDownClosed
        With cboinPnl2_F
            .SetBounds(intSaveLeft, .Top, _
                       intSaveSize, .Height)
            .Refresh()                                              'Windowsバグ（残像回避）
        End With
        Call SelectNextControl(txtinPnl2_F, True, True, True, True)
    End Sub

    ''' <summary>
    ''' The typed code is shifted down by one to reach the list position. Codes 1 to 3 come back
    ''' unchanged with their names. Any other code leaves i_CD at its initial 0 and outNM Nothing,
    ''' so the box becomes 0 and the label blank: typing 5 gives index 4, no match, and then 0.
    ''' </summary>
    Private Sub txtinPnl2_F_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinPnl2_F.LostFocus
        Dim i_CD As Integer
        Dim outNM As String = Nothing
        If Me.txtinPnl2_F.Text = Nothing Then
            Me.txtinPnl2_F.Text = "0"
        End If
        Call fncKUBN_GetNM(CInt(Me.txtinPnl2_F.Text) - 1, i_CD, outNM)
        Me.txtinPnl2_F.Text = i_CD
        lblinPnl2_F.Text = outNM
    End Sub
    Private Sub cboinPnl2_T_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl2_T.SelectionChangeCommitted
        Dim i_CD As Integer
        Dim outNM As String = Nothing
        Call fncKUBN_GetNM(cboinPnl2_T.SelectedIndex, i_CD, outNM)
        Me.txtinPnl2_T.Text = i_CD
        lblinPnl2_T.Text = outNM
    End Sub
    Private Sub cboinPnl2_T_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl2_T.DropDown
        With cboinPnl2_T
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl2_T.Left, .Top, _
                       intSaveLeft - txtinPnl2_T.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub
    Private Sub cboinPnl2_T_DropDownClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl2_T.DropDownClosed
        With cboinPnl2_T
            .SetBounds(intSaveLeft, .Top, _
                       intSaveSize, .Height)
            .Refresh()                                              'Windowsバグ（残像回避）
        End With
        Call SelectNextControl(txtinPnl2_T, True, True, True, True)
    End Sub

    Private Sub txtinPnl2_T_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinPnl2_T.LostFocus
        Dim i_CD As Integer
        Dim outNM As String = Nothing
        Dim i_F As Integer
        Dim i_T As Integer
        If Me.txtinPnl2_T.Text = Nothing Then
            Me.txtinPnl2_T.Text = "99"
        End If
        ' This uses the same code-to-index shift as the From box, but a code that matches no Case,
        ' such as the upper bound 99, stays as typed. After the rewrite, From greater than To only
        ' raises message 16,16 and does not stop a search.
        i_CD = CInt(Me.txtinPnl2_T.Text)
        Call fncKUBN_GetNM(i_CD - 1, i_CD, outNM)
        Me.txtinPnl2_T.Text = i_CD
        lblinPnl2_T.Text = outNM
        i_F = CInt(Me.txtinPnl2_F.Text)
        i_T = CInt(Me.txtinPnl2_T.Text)
        If i_F > i_T Then
            If gobjCommDB.FncGET_MSG(16, 16) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the chosen row's season number (SUB) and name, then moves on to the To box.
    ''' </summary>
    Private Sub cboinPnl4_F_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl4_F.SelectionChangeCommitted
        Dim wRow As DataRow
        wRow = gdtbKISETU.Rows(cboinPnl4_F.SelectedIndex)
        txtinPnl4_F.Text = wRow.Item("SUB")
        lblinPnl4_F.Text = wRow.Item("NM").ToString

        '次のコントロールへ
        txtinPnl4_T.Focus()

    End Sub
    Private Sub cboinPnl4_F_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl4_F.DropDown
        With cboinPnl4_F
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl4_F.Left, .Top, _
                       intSaveLeft - txtinPnl4_F.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub
    Private Sub cboinPnl4_F_DropDownClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl4_F.DropDownClosed
        With cboinPnl4_F
            .SetBounds(intSaveLeft, .Top, _
                       intSaveSize, .Height)
            .Refresh()                                              'Windowsバグ（残像回避）
        End With
        Call SelectNextControl(txtinPnl4_F, True, True, True, True)
    End Sub

    ''' <summary>
    ''' A blank box becomes 0 before the season name lookup.
    ''' </summary>
    Private Sub txtinPnl4_F_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinPnl4_F.LostFocus

        Dim outNM As String = Nothing
        If Me.txtinPnl4_F.Text = Nothing Then
            Me.txtinPnl4_F.Text = "0"
        End If
        Call fncKISETU_GetNM(CInt(Me.txtinPnl4_F.Text), outNM)
        Me.txtinPnl4_F.Text = Me.txtinPnl4_F.Text
        lblinPnl4_F.Text = outNM
    End Sub

    Private Sub cboinPnl4_T_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl4_T.SelectionChangeCommitted
        Dim wRow As DataRow
        wRow = gdtbKISETU.Rows(cboinPnl4_T.SelectedIndex)
        txtinPnl4_T.Text = wRow.Item("SUB")
        lblinPnl4_T.Text = wRow.Item("NM").ToString
    End Sub
    Private Sub cboinPnl4_T_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl4_T.DropDown
        With cboinPnl4_T
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl4_T.Left, .Top, _
                       intSaveLeft - txtinPnl4_T.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub
    Private Sub cboinPnl4_T_DropDownClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboinPnl4_T.DropDownClosed
        With cboinPnl4_T
            .SetBounds(intSaveLeft, .Top, _
                       intSaveSize, .Height)
            .Refresh()                                              'Windowsバグ（残像回避）
        End With
        Call SelectNextControl(txtinPnl4_T, True, True, True, True)
    End Sub
    ''' <summary>
    ''' Works like the store To box: name lookup, then message 16,16 when From exceeds To.
    ''' </summary>
    Private Sub txtinPnl4_T_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtinPnl4_T.LostFocus
        Dim outNM As String = Nothing
        Dim i_F As Integer
        Dim i_T As Integer
        If Me.txtinPnl4_T.Text = Nothing Then
            Me.txtinPnl4_T.Text = "99"
        End If
        Call fncKISETU_GetNM(CInt(Me.txtinPnl4_T.Text), outNM)
        Me.txtinPnl4_T.Text = Me.txtinPnl4_T.Text
        lblinPnl4_T.Text = outNM

        i_F = CInt(Me.txtinPnl4_F.Text)
        i_T = CInt(Me.txtinPnl4_T.Text)
        If i_F > i_T Then
            If gobjCommDB.FncGET_MSG(16, 16) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gets the store name by setting company and code on the shared store object and running its
    ''' check; the name comes back through strNM.
    ''' </summary>
    Private Function fncTENPO_GetNM(ByVal intCD As Integer, ByRef strNM As String) As Boolean
        With gobjTENPO
            .mintKAISYA = gintIni会社
            .mintCD = intCD
            .fncTENPO_Check()
            strNM = gobjTENPO.mstrTENPO_Name
        End With
    End Function
    ''' <summary>
    ''' Maps a list position to a category code and name: 0, 1 and 2 give 1, 2 and 3. Any other
    ''' index leaves both ByRef arguments untouched.
    ''' </summary>
    Private Function fncKUBN_GetNM(ByVal intIndex As Integer, ByRef intCD As Integer, ByRef strNM As String) As Boolean
        Select Case intIndex
            Case 0
                intCD = 1
                strNM = "アイテム予算"
            Case 1
                intCD = 2
                strNM = "仕入先予算"
            Case 2
                intCD = 3
                strNM = "担当者予算"

        End Select

    End Function
    ''' <summary>
    ''' Looks up a season name through the shared SNAME object with MAIN fixed at 3, the same group
    ''' the season query loads.
    ''' </summary>
    Private Function fncKISETU_GetNM(ByVal lngSUB As Long, ByRef strNM As String) As Boolean
        With gobjSNAME
            .mintKaisya = gintIni会社
            .mintMain = 3
            .mlngSub = lngSUB
            .fncSname_Check()
            strNM = .mstrSname_Name
        End With
    End Function
End Class
