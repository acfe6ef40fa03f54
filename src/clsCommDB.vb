Imports System.Data.OracleClient
Imports System.Text
Imports System.Xml.Serialization

''' <summary>
''' The common DB class: settings, the database connection and clock, messages, the save dialog
''' and file writes shared by the CSV and PDF output, and the log.
''' </summary>
Public Class clsCommDB

    ''' <summary>The settings file, which ships beside the exe.</summary>
    Public Const SETTINGS_FILE As String = "Xml初期設定.xml"

    Public mstrPATH As String
    Public Xml初期設定 As New clsXml初期設定
    Public mcnnMate As New OracleConnection

    Public mintSYSDATE As Integer
    Public mintSYSDATE_Time As Integer
    Public mstrMsg_1 As String
    Public mintPrintSEQ_999 As Integer

    Public mstrCSV_Write_Title As String
    Public mstrCSV_Write_Path As String
    Public mstrCSV_Write_Name As String
    Public mstrCSV_Write_Filter As String
    Public mstrCSV_Write_Filter_Chk As String
    Public mstrCSV_Write_File_Name As String
    ''' <summary>0 accepted, 1 cancelled, 2 not the expected extension, 9 error.</summary>
    Public mintCSV_Write_Status As Integer

    ''' <summary>Loads the settings from the settings file in mstrPATH; this screen passes no objPara.</summary>
    Public Function pfc共通開始(ByVal objPara As Object) As Boolean
        Try
            Using r As New StreamReader(Path.Combine(mstrPATH, SETTINGS_FILE))
                Xml初期設定 = CType(New XmlSerializer(GetType(clsXml初期設定)).Deserialize(r), clsXml初期設定)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Saves the settings back to the settings file.</summary>
    Public Sub psb共通終了()
        Using w As New StreamWriter(Path.Combine(mstrPATH, SETTINGS_FILE))
            Call New XmlSerializer(GetType(clsXml初期設定)).Serialize(w, Xml初期設定)
        End Using
    End Sub

    Public Function pfcDBOpen() As Boolean
        Try
            mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
            mcnnMate.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub pfcGetSysdate()
        Dim dt As DataTable = clsMaster.fncSelect(mcnnMate, New DataTable,
            "SELECT TO_CHAR(SYSDATE, 'YYYYMMDD') AS YMD, TO_CHAR(SYSDATE, 'HH24MISS') AS HMS FROM DUAL")
        mintSYSDATE = CInt(dt.Rows(0)("YMD"))
        mintSYSDATE_Time = CInt(dt.Rows(0)("HMS"))
    End Sub

    ''' <summary>Reads message (main, sub) of the message table into mstrMsg_1.</summary>
    Public Function FncGET_MSG(ByVal intMain As Integer, ByVal intSub As Integer) As Boolean
        Dim dt As DataTable = clsMaster.fncSelect(mcnnMate, New DataTable,
            "SELECT MSG_1 FROM MSG WHERE MAIN = :MAIN AND SUB = :SUB", "MAIN", intMain, "SUB", intSub)
        mstrMsg_1 = If(dt.Rows.Count = 0, "", dt.Rows(0)("MSG_1").ToString())
        Return dt.Rows.Count > 0
    End Function

    ''' <summary>
    ''' The save dialog from the mstrCSV_Write_* inputs. The chosen file and its folder come back in
    ''' mstrCSV_Write_File_Name and mstrCSV_Write_Path, the outcome in mintCSV_Write_Status.
    ''' </summary>
    Public Function pfcCSV_Write_Main() As Boolean
        mstrCSV_Write_File_Name = ""
        Try
            Using dlg As New SaveFileDialog With {.Title = mstrCSV_Write_Title, .InitialDirectory = mstrCSV_Write_Path,
                                                  .FileName = mstrCSV_Write_Name, .Filter = mstrCSV_Write_Filter}
                If dlg.ShowDialog() <> DialogResult.OK Then
                    mintCSV_Write_Status = 1
                ElseIf UCase(Path.GetExtension(dlg.FileName)) <> UCase(mstrCSV_Write_Filter_Chk) Then
                    mintCSV_Write_Status = 2
                Else
                    mstrCSV_Write_File_Name = dlg.FileName
                    mstrCSV_Write_Path = Path.GetDirectoryName(dlg.FileName)
                    mintCSV_Write_Status = 0
                End If
            End Using
        Catch ex As Exception
            mintCSV_Write_Status = 9
        End Try
        Return mintCSV_Write_Status = 0
    End Function

    ''' <summary>Writes strText as a line of mstrCSV_Write_File_Name; False starts a new file.</summary>
    Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strText As String) As Boolean
        Try
            Using w As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Encoding.UTF8)
                w.Write(strText & vbCrLf)
            End Using
            Return True
        Catch ex As Exception
            psbログ出力(strPGMID & "," & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Adds a dated line to the log file XmlLOG in the folder XmlLOG_PATH.</summary>
    Public Sub psbログ出力(ByVal strText As String)
        Dim strFolder As String = Path.Combine(mstrPATH, Xml初期設定.XmlLOG_PATH)
        Directory.CreateDirectory(strFolder)
        File.AppendAllText(Path.Combine(strFolder, Xml初期設定.XmlLOG),
                           Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & strText & vbCrLf)
    End Sub

End Class

''' <summary>The settings, as the settings file holds them.</summary>
<XmlRoot("Xml初期設定")>
Public Class clsXml初期設定
    Public Xml会社 As String
    Public Xml店舗 As String
    Public Xml名称 As String
    Public Xml端末 As String
    Public Xml端末名称 As String
    Public Xml担当者 As String
    Public Xml複数起動 As String
    ''' <summary>The database's connection string.</summary>
    Public Xmlオラクル As String
    Public XmlCSV_READ_PATH As String
    Public XmlCSV_READ_PATHLast As String
    Public XmlCSV_READ_Last As String
    Public XmlCSV_WRITE_PATH As String
    Public XmlCSV_WRITE_PATHLast As String
    ''' <summary>1: the CSV save dialog starts in the last folder written to.</summary>
    Public XmlCSV_WRITE_Last As String
    Public XmlEXCEL_PATH As String
    Public XmlPDF_PATH As String
    Public XmlLOG_PATH As String
    ''' <summary>The log file's name, in the folder XmlLOG_PATH (relative to the exe's).</summary>
    Public XmlLOG As String
    Public Xml端末Level As String
    Public Xml担当Level As String
    Public XmlメンテMode As String
    Public Xml実行チェック As String
    Public XmlSuperPassWord As String
    Public XmlPrintNo As String
    Public Xml検索 As String
    Public Xml処理店舗 As String
    Public Xmlプリンター As String
    Public Xml合計検証 As String
End Class
