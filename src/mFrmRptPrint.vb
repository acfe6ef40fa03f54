''' <summary>
''' The report print form: each run makes a new RptYOSAN_Out over gDBTable and, by gintPrintType,
''' shows its pages (1), prints them at once on printer gstrIniプリンター (2) or writes them as the
''' PDF gobjCommDB.mstrCSV_Write_File_Name (3); the last two close the form when done.
''' </summary>
Public Class mFrmRptPrint
    Inherits Form

    Friend ReadOnly Viewer1 As New DataDynamics.ActiveReports.Viewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "予算マスタ出力処理"
        ClientSize = New Size(1150, 820)
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(Viewer1)
    End Sub

    Private Sub mFrmRptPrint_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        gobjCommDB.mintPrintSEQ_999 = gobjCommDB.mintPrintSEQ_999 Mod 999 + 1
        Dim rpt As New RptYOSAN_Out
        rpt.Run()
        Select Case gintPrintType
            Case 1
                Viewer1.Document = rpt.Document
            Case 2
                rpt.Document.Print(gstrIniプリンター)
                Close()
            Case 3
                Call New DataDynamics.ActiveReports.PdfExport().Export(rpt.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Close()
        End Select
    End Sub

End Class
