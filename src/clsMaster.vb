Imports System.Data.OracleClient

''' <summary>What the master classes share: the connection and the last query's rows.</summary>
Public Class clsMaster

    Public mcnnMate As OracleConnection
    Public mDBTable As DataTable

    ''' <summary>Runs strSQL into mDBTable; False when the database refuses it.</summary>
    Public Function fncSQL_DataTable_EXEC(ByVal strSQL As String) As Boolean
        Try
            mDBTable = fncSelect(mcnnMate, New DataTable, strSQL)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the rows of strSQL, its :name parameters given as name, value pairs, to dtb and returns
    ''' it; a row with the primary key of one already there replaces it.
    ''' </summary>
    Friend Shared Function fncSelect(ByVal cnn As OracleConnection, ByVal dtb As DataTable, ByVal strSQL As String,
                                     ByVal ParamArray prm() As Object) As DataTable
        Dim cmd As New OracleCommand(strSQL, cnn)
        For i As Integer = 0 To prm.Length - 2 Step 2
            cmd.Parameters.AddWithValue(CStr(prm(i)), prm(i + 1))
        Next
        Call New OracleDataAdapter(cmd).Fill(dtb)
        Return dtb
    End Function

End Class

''' <summary>予算マスタ (YOSAN)</summary>
Public Class clsYOSAN
    Inherits clsMaster

    Public mobjcommDB As clsCommDB
    Public mintKAISYA As Integer
    ''' <summary>Column captions by item number, 2 to 11 in the order of the screen's columns.</summary>
    Public mudtItemNM(11) As String

    Public Sub sub_IDNM(ByVal intMode As Integer)
        Dim strNM() As String = {"店舗", "区分", "コード", "日付", "季節", "売上予算", "仕入予算", "粗利予算", "在庫予算", "粗利率"}
        strNM.CopyTo(mudtItemNM, 2)
    End Sub

End Class

''' <summary>店舗マスタ (TENPO)</summary>
Public Class clsTENPO
    Inherits clsMaster

    Public mobjcommDB As clsCommDB
    Public mintKAISYA As Integer
    Public mintCD As Integer
    Public mstrTENPO_Name As String

    ''' <summary>Looks up store mintCD of company mintKAISYA; its name, or "", in mstrTENPO_Name.</summary>
    Public Function fncTENPO_Check() As Boolean
        Dim dt As DataTable = fncSelect(mcnnMate, New DataTable, "SELECT NM FROM TENPO WHERE KAISYA = :KAISYA AND CD = :CD",
                                        "KAISYA", mintKAISYA, "CD", mintCD)
        mstrTENPO_Name = If(dt.Rows.Count = 0, "", dt.Rows(0)("NM").ToString())
        Return dt.Rows.Count > 0
    End Function

    ''' <summary>Fills dtb with the company's stores: CD, NM and CDNM (code:name), by code.</summary>
    Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtb As DataTable) As Boolean
        Return fncSelect(mcnnMate, dtb, "SELECT CD, NM, CD || ':' || NM AS CDNM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD",
                         "KAISYA", mintKAISYA).Rows.Count > 0
    End Function

End Class

''' <summary>名称マスタ (SNAME)</summary>
Public Class clsSNAME
    Inherits clsMaster

    Public mintKaisya As Integer
    Public mintMain As Integer
    Public mlngSub As Long
    Public mstrSname_Name As String

    ''' <summary>Looks up name (mintMain, mlngSub) of company mintKaisya into mstrSname_Name.</summary>
    Public Function fncSname_Check() As Boolean
        Dim dt As DataTable = fncSelect(mcnnMate, New DataTable, "SELECT NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB = :SUB",
                                        "KAISYA", mintKaisya, "MAIN", mintMain, "SUB", mlngSub)
        mstrSname_Name = If(dt.Rows.Count = 0, "", dt.Rows(0)("NM").ToString())
        Return dt.Rows.Count > 0
    End Function

End Class
