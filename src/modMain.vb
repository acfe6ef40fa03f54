''' <summary>
''' The program's globals, shared by the screen and the report, and its start.
''' </summary>
Module modMain

    Public gobjCommDB As New clsCommDB
    Public gobjYOSAN As New clsYOSAN
    Public gobjTENPO As New clsTENPO
    Public gobjSNAME As New clsSNAME

    ''' <summary>The last search's rows, read by the report and the CSV export.</summary>
    Public gDBTable As DataTable
    Public gdtbTENPO As New DataTable
    Public gdtbKISETU As New DataTable

    Public gstrAPL_PATH As String
    ''' <summary>The database's date as yyyymmdd and time as hhmmss when the screen opened.</summary>
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    ''' <summary>1 preview, 2 print at once, 3 PDF.</summary>
    Public gintPrintType As Integer
    Public gstrTXT_head As String = "予算マスタ一覧表"
    Public gstrPGMID As String = "mFrmMate2_YOSAN_Out"
    Public gstrVER As String = "Ver." & Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()

    '設定ファイルの写し
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrIniプリンター As String
    Public gintIni合計検証 As Integer

    Public Sub Main()
        Application.EnableVisualStyles()
        'Shown modal, as a calling program shows it: Mono's dispose of a closed main form can hang in a picked store combo.
        My.Forms.mFrmMate2YOSAN_OUT.ShowDialog()
    End Sub

End Module
