''' <summary>
''' Prints the rows of the shared gDBTable as an ActiveReports report whose layout comes from an
''' embedded .rpx resource. Construction captures the row count, loads the layout and binds each
''' section and control. DataInitialize then sets the heading captions, declares the unbound fields
''' and fills the values that stay the same on every record. FetchData is called for each record and
''' copies the next table row into those fields, formatting the numeric columns, until the captured
''' row count is reached. Detail_Format adds a bookmark and alternates the row shading as each
''' record is laid out. The row and shading counters live in instance fields and are never reset.
''' </summary>
Public Class RptYOSAN_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    'ページ制御
    Dim mintRow As Integer
    ''' <summary>
    ''' Counts detail rows as Detail_Format lays them out. It starts at 1, so the first row is
    ''' unshaded and the second gets WhiteSmoke.
    ''' </summary>
    Dim mintDetailNo As Integer = 1 '件数
    Dim mintGyo As Integer
    Dim mintDataMax As Integer
    ''' <summary>
    ''' Captured once, when the object is constructed, because field initializers run inside New
    ''' before InitializeReport. gDBTable must therefore be filled before the report is created, and
    ''' rows added later are never fetched. If gDBTable is Nothing, construction fails with a
    ''' NullReferenceException.
    ''' </summary>
    Dim mintDetailMax As Integer = gDBTable.Rows.Count
    Dim mintMaxPage As Integer
    Dim mintPage As Integer
    Dim mbln1LinePrint As Boolean

    Public Sub New()
        MyBase.New()
        ' Loading the layout here, inside the constructor, means the section fields are set before
        ' the report starts raising events.
        InitializeReport()
    End Sub

    ''' <summary>
    ''' Sections are declared WithEvents so that assigning them in InitializeReport attaches the
    ''' Handles clauses for Detail.Format and PageFooter.Format.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader

    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail

    Private WithEvents GroupKUBN As DataDynamics.ActiveReports.GroupFooter

    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter

    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter

    ''' <summary>
    ''' This field and the control fields that follow are bound by position within their section, so
    ''' their names need not match the control names in the layout.
    ''' </summary>
    Private LineHead As DataDynamics.ActiveReports.Line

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

    Private lbl2 As DataDynamics.ActiveReports.Label

    Private lbl5 As DataDynamics.ActiveReports.Label

    Private lbl3 As DataDynamics.ActiveReports.Label

    Private lbl6 As DataDynamics.ActiveReports.Label

    Private lbl4 As DataDynamics.ActiveReports.Label

    Private lbl9 As DataDynamics.ActiveReports.Label

    Private lbl10 As DataDynamics.ActiveReports.Label

    Private lbl8 As DataDynamics.ActiveReports.Label

    Private lbl7 As DataDynamics.ActiveReports.Label

    Private lbl2NM As DataDynamics.ActiveReports.Label

    Private lblKISETU As DataDynamics.ActiveReports.Label

    Private Label7 As DataDynamics.ActiveReports.Label

    Private Label8 As DataDynamics.ActiveReports.Label

    Private Label9 As DataDynamics.ActiveReports.Label

    Private 分類コード As DataDynamics.ActiveReports.Label

    Private Label11 As DataDynamics.ActiveReports.Label

    Private Label12 As DataDynamics.ActiveReports.Label

    Private Label13 As DataDynamics.ActiveReports.Label

    Private Label14 As DataDynamics.ActiveReports.Label

    Private Label15 As DataDynamics.ActiveReports.Label

    Private Label16 As DataDynamics.ActiveReports.Label

    Private Label17 As DataDynamics.ActiveReports.Label

    Private Label18 As DataDynamics.ActiveReports.Label

    Private Label19 As DataDynamics.ActiveReports.Label

    Private Label20 As DataDynamics.ActiveReports.Label

    Private Label21 As DataDynamics.ActiveReports.Label

    Private Label22 As DataDynamics.ActiveReports.Label

    Private Label23 As DataDynamics.ActiveReports.Label

    Private Label24 As DataDynamics.ActiveReports.Label

    Private Label25 As DataDynamics.ActiveReports.Label

    Private Label26 As DataDynamics.ActiveReports.Label

    Private Label27 As DataDynamics.ActiveReports.Label

    Private Label28 As DataDynamics.ActiveReports.Label

    Private Label29 As DataDynamics.ActiveReports.Label

    Private Label30 As DataDynamics.ActiveReports.Label

    Private Label31 As DataDynamics.ActiveReports.Label

    Private lblTENPO As DataDynamics.ActiveReports.Label

    Private lblYMD As DataDynamics.ActiveReports.Label

    Private lblKUBN As DataDynamics.ActiveReports.Label

    Private lblURIAGE As DataDynamics.ActiveReports.Label

    Private lblSIIRE As DataDynamics.ActiveReports.Label

    Private lblCD As DataDynamics.ActiveReports.Label

    Private lblZAIKO As DataDynamics.ActiveReports.Label

    Private lblARITU As DataDynamics.ActiveReports.Label

    Private lblARARI As DataDynamics.ActiveReports.Label

    Private Line As DataDynamics.ActiveReports.Line

    Private lblTENPONM As DataDynamics.ActiveReports.Label

    Private Label32 As DataDynamics.ActiveReports.Label

    Private txtGURKEI As DataDynamics.ActiveReports.TextBox

    Private Label2 As DataDynamics.ActiveReports.Label

    Private Label As DataDynamics.ActiveReports.Label

    Private TextBox2 As DataDynamics.ActiveReports.TextBox

    Public Sub InitializeReport()
        ' The resource name must match the name of the embedded .rpx exactly. LoadLayout reads it
        ' from the assembly of this type.
        Me.LoadLayout(Me.GetType, "frmMate2_YOSAN_Out.RptYOSAN_Out.rpx")
        ' Sections are looked up by name, so these strings must match the section names in the
        ' layout.
        Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GroupHeader1 = CType(Me.Sections("GroupHeader1"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GroupKUBN = CType(Me.Sections("GroupKUBN"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' Controls are taken by index, so these indexes follow the order of controls in each
        ' section of the .rpx. Adding, removing or reordering a control there shifts every later
        ' index. It can also make a CType throw InvalidCastException when a Line lands where a
        ' Label is expected.
        Me.LineHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Line)
        Me.txtHead = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Line)
        Me.lbl2 = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.PageHeader.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.PageHeader.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.PageHeader.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.PageHeader.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.PageHeader.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.PageHeader.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.PageHeader.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lbl2NM = CType(Me.PageHeader.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lblKISETU = CType(Me.PageHeader.Controls(24), DataDynamics.ActiveReports.Label)
        ' GroupHeader1 holds 25 controls, at indexes 0 to 24, and all of them are cast as Label.
        Me.Label7 = CType(Me.GroupHeader1.Controls(0), DataDynamics.ActiveReports.Label)
        Me.Label8 = CType(Me.GroupHeader1.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label9 = CType(Me.GroupHeader1.Controls(2), DataDynamics.ActiveReports.Label)
        Me.分類コード = CType(Me.GroupHeader1.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label11 = CType(Me.GroupHeader1.Controls(4), DataDynamics.ActiveReports.Label)
        Me.Label12 = CType(Me.GroupHeader1.Controls(5), DataDynamics.ActiveReports.Label)
        Me.Label13 = CType(Me.GroupHeader1.Controls(6), DataDynamics.ActiveReports.Label)
        Me.Label14 = CType(Me.GroupHeader1.Controls(7), DataDynamics.ActiveReports.Label)
        Me.Label15 = CType(Me.GroupHeader1.Controls(8), DataDynamics.ActiveReports.Label)
        Me.Label16 = CType(Me.GroupHeader1.Controls(9), DataDynamics.ActiveReports.Label)
        Me.Label17 = CType(Me.GroupHeader1.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label18 = CType(Me.GroupHeader1.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Label19 = CType(Me.GroupHeader1.Controls(12), DataDynamics.ActiveReports.Label)
        Me.Label20 = CType(Me.GroupHeader1.Controls(13), DataDynamics.ActiveReports.Label)
        Me.Label21 = CType(Me.GroupHeader1.Controls(14), DataDynamics.ActiveReports.Label)
        Me.Label22 = CType(Me.GroupHeader1.Controls(15), DataDynamics.ActiveReports.Label)
        Me.Label23 = CType(Me.GroupHeader1.Controls(16), DataDynamics.ActiveReports.Label)
        Me.Label24 = CType(Me.GroupHeader1.Controls(17), DataDynamics.ActiveReports.Label)
        Me.Label25 = CType(Me.GroupHeader1.Controls(18), DataDynamics.ActiveReports.Label)
        Me.Label26 = CType(Me.GroupHeader1.Controls(19), DataDynamics.ActiveReports.Label)
        Me.Label27 = CType(Me.GroupHeader1.Controls(20), DataDynamics.ActiveReports.Label)
        Me.Label28 = CType(Me.GroupHeader1.Controls(21), DataDynamics.ActiveReports.Label)
        Me.Label29 = CType(Me.GroupHeader1.Controls(22), DataDynamics.ActiveReports.Label)
        Me.Label30 = CType(Me.GroupHeader1.Controls(23), DataDynamics.ActiveReports.Label)
        Me.Label31 = CType(Me.GroupHeader1.Controls(24), DataDynamics.ActiveReports.Label)
        ' Of the twelve Detail controls, only index 9 is a Line.
        Me.lblTENPO = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblYMD = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblKUBN = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblURIAGE = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblSIIRE = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblCD = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblZAIKO = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblARITU = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblARARI = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.Line = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Line)
        Me.lblTENPONM = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label32 = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.txtGURKEI = CType(Me.GroupKUBN.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.GroupKUBN.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label = CType(Me.ReportFooter.Controls(0), DataDynamics.ActiveReports.Label)
        Me.TextBox2 = CType(Me.ReportFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
    End Sub

    ''' <summary>
    ''' Runs once before the first FetchData, so everything set here is in place for every record.
    ''' </summary>
    Private Sub rptYOSAN_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        ' Must stay ahead of the mudtItemNM reads below, which take column captions from indexes 2
        ' to 10. The caption at index 2 is paired with the fixed store-name caption in lbl2NM.
        gobjYOSAN.sub_IDNM(0)
        txtHead.Text = gstrTXT_head
        lbl2.Value = gobjYOSAN.mudtItemNM(2)
        lbl2NM.Value = "店舗名称"
        lbl3.Value = gobjYOSAN.mudtItemNM(3)
        lbl4.Value = gobjYOSAN.mudtItemNM(4)
        lbl5.Value = gobjYOSAN.mudtItemNM(5)
        lbl6.Value = gobjYOSAN.mudtItemNM(6)
        lbl7.Value = gobjYOSAN.mudtItemNM(7)
        lbl8.Value = gobjYOSAN.mudtItemNM(8)
        lbl9.Value = gobjYOSAN.mudtItemNM(9)
        lbl10.Value = gobjYOSAN.mudtItemNM(10)

        ' Fifteen unbound fields are declared here. Four of them, PGMID to DATE, are filled once
        ' below. The other eleven, TENPO to ARITU, are filled for each record by FetchData.
        Fields.Add("PGMID")
        Fields.Add("VER")
        Fields.Add("SEQ")
        Fields.Add("DATE")
        Fields.Add("TENPO")
        Fields.Add("TNM")
        Fields.Add("KUBN")
        Fields.Add("CD")
        Fields.Add("YMD")
        Fields.Add("KISETU")
        Fields.Add("URIAGE")
        Fields.Add("SIIRE")
        Fields.Add("ARARI")
        Fields.Add("ZAIKO")
        Fields.Add("ARITU")

        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        ' FetchData never overwrites these four, so every record carries the same program ID,
        ' version, sequence and print time.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The pattern has no grouping, so 1234 prints as 1234 and 0 prints as 0.
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' Now is taken once, so every record shows the same time. The Japanese text is literal,
        ' while each colon is treated as the current culture's time separator.
        Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        ' Element 0 receives the row total here, and FetchData writes the current row index to
        ' element 1. With 5 rows, the pair goes from 0 of 5 up to 4 of 5.
        My.Forms.mFrmMate2YOSAN_OUT.CntFP.mcntFPintPbar(0) = mintDetailMax
    End Sub

    ''' <summary>
    ''' Supplies one record per call. Setting EOF to True ends the data, while False tells the
    ''' report to print the values just placed in Fields.
    ''' </summary>
    Private Sub rptYOSAN_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        ' mintRow starts at zero only on a fresh instance and nothing here resets it, so each print
        ' run needs a new report object.
        If mintRow > mintDetailMax - 1 Then
            ' With 3 rows, the calls with mintRow 0, 1 and 2 return records and the fourth call
            ' stops here. An empty table stops on the first call, so no detail rows print.
            eArgs.EOF = True
            Exit Sub
        End If

        ' Columns are read by position 0 to 10, so the column order of gDBTable must match the
        ' field order below.
        Dim row As DataRow = gDBTable.Rows(mintRow)

        If gintPrintType <> 1 Then
            ' Set before mintRow is incremented, so it runs from 0 to the row count minus 1.
            My.Forms.mFrmMate2YOSAN_OUT.CntFP.mcntFPintPbar(1) = mintRow
            My.Forms.mFrmMate2YOSAN_OUT.CntFP.cntsubFP_Disp(6)
        End If

        ' CStr throws InvalidCastException on DBNull, so these columns must not hold nulls.
        Fields("TENPO").Value = CStr(row(0))
        Fields("TNM").Value = CStr(row(1))
        Fields("KUBN").Value = CStr(row(2))
        Fields("CD").Value = CStr(row(3))
        ' For a numeric value such as 12345678 this yields 1234/56/78, with the slashes printed
        ' literally.
        Fields("YMD").Value = Format(row(4), "0000/00/00")
        Fields("KISETU").Value = CStr(row(5))
        ' CInt rounds halves to the even integer, so 2.5 becomes 2. It throws OverflowException
        ' outside the Int32 range. The commas only switch grouping on, so 1234567 prints as
        ' 1,234,567 using the culture's group size, and 0 prints as 0.
        Fields("URIAGE").Value = Format(CInt(row(6)), "#,####,##0")
        Fields("SIIRE").Value = Format(CInt(row(7)), "#,####,##0")
        Fields("ARARI").Value = Format(CInt(row(8)), "#,####,##0")
        Fields("ZAIKO").Value = Format(CInt(row(9)), "#,####,##0")
        ' ARITU is passed through as text, with no number formatting.
        Fields("ARITU").Value = CStr(row(10))

        ' Advancing only after all fields are set keeps mintRow equal to the number of records
        ' returned so far.
        mintRow = mintRow + 1
        eArgs.EOF = False
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
    End Sub

    ''' <summary>
    ''' Runs as each record's Detail section is laid out, after FetchData has supplied that record.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The backslash splits the bookmark into two levels. If lblCD shows A1, the text is
        ' (A1)A1\(A1)A1, so an entry (A1)A1 is nested under a parent with the same text.
        Detail.AddBookmark("(" & lblCD.Text & ")" & lblCD.Text & "\(" & lblCD.Text & ")" & lblCD.Text)

        ' The same Detail section is reused for every row, so odd rows must be reset explicitly,
        ' or WhiteSmoke would carry over from the previous row.
        If mintDetailNo Mod 2 = 0 Then
            ' mintDetailNo runs across group and page breaks without resetting. With rows numbered
            ' 1 to 4, only rows 2 and 4 are shaded, even if a new group begins at row 3.
            Detail.BackColor = Color.WhiteSmoke
        Else
            Detail.BackColor = Color.Empty
        End If
        ' The counter is incremented after the colour is chosen, so it holds the number of the
        ' next row.
        mintDetailNo = mintDetailNo + 1
    End Sub
End Class
