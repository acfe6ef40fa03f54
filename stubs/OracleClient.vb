' Stand-in for System.Data.OracleClient: Oracle Database can't be had here, so these classes hand
' the project's SQL to MariaDB through MySqlConnector, each session in sql_mode ORACLE (NVL, DECODE,
' ||, DUAL and SYSDATE run as written). Oracle's outer-join marks `x = B.col(+)` and `B.col(+) = x`
' become LEFT JOIN, and `:name` parameters become MySqlConnector's `@name`; quoted text is left alone.
Imports System.Text
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace Global.System.Data.OracleClient

    Public Class OracleConnection
        Friend ReadOnly Connection As New MySqlConnection

        Public Property ConnectionString As String
            Get
                Return Connection.ConnectionString
            End Get
            Set(value As String)
                Connection.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Connection.State
            End Get
        End Property

        Public Sub Open()
            Connection.Open()
            ' The mode is lost whenever a pooled connection is opened again.
            Using cmd As New MySqlCommand("SET SESSION sql_mode = 'ORACLE'", Connection)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OracleCommand
        Public Property CommandText As String
        Public Property Connection As OracleConnection
        Public ReadOnly Property Parameters As New OracleParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal cnn As OracleConnection)
            CommandText = cmdText
            Connection = cnn
        End Sub

        Friend Function ToMySql() As MySqlCommand
            Dim cmd As New MySqlCommand(OracleSql.Translate(CommandText), Connection.Connection)
            For Each p As KeyValuePair(Of String, Object) In Parameters.Items
                cmd.Parameters.AddWithValue("@" & p.Key.TrimStart(":"c), p.Value)
            Next
            Return cmd
        End Function
    End Class

    Public Class OracleParameterCollection
        Friend ReadOnly Items As New List(Of KeyValuePair(Of String, Object))

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Items.Add(New KeyValuePair(Of String, Object)(parameterName, value))
        End Sub
    End Class

    Public Class OracleDataAdapter
        Private ReadOnly mcmd As OracleCommand

        Public Sub New(ByVal selectCommand As OracleCommand)
            mcmd = selectCommand
        End Sub

        ''' <summary>Adds the query's rows to table; rows with the same primary key are replaced.</summary>
        Public Function Fill(ByVal table As DataTable) As Integer
            Using cmd As MySqlCommand = mcmd.ToMySql(), da As New MySqlDataAdapter(cmd)
                Return da.Fill(table)
            End Using
        End Function
    End Class

    ''' <summary>Rewrites the Oracle forms that MariaDB's ORACLE mode does not take.</summary>
    Friend Module OracleSql

        Private ReadOnly rexQuoted As New Regex("'[^']*'")
        Private ReadOnly rexParam As New Regex("(?<![:\w]):(\w+)")
        Private ReadOnly rexSelect As New Regex(
            "^(?<head>.*?\bFROM\b)(?<from>.*?)\bWHERE\b(?<where>.*?)(?<tail>\b(ORDER|GROUP)\s+BY\b.*)?$",
            RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private ReadOnly rexOuter As New Regex("^\s*(?:(?<left>\S+)\s*=\s*(?<alias>\w+)\.(?<col>\w+)\s*\(\+\)|" &
                                               "(?<alias>\w+)\.(?<col>\w+)\s*\(\+\)\s*=\s*(?<left>\S+))\s*$")

        Friend Function Translate(ByVal sql As String) As String
            ' Quoted text is set aside first, so that ':' or '(+)' inside it stay as they are.
            Dim quoted As New List(Of String)
            sql = rexQuoted.Replace(sql, Function(m)
                                             quoted.Add(m.Value)
                                             Return "'" & (quoted.Count - 1) & "'"
                                         End Function)
            sql = rexParam.Replace(sql, "@$1")
            If sql.Contains("(+)") Then sql = OuterJoins(sql)
            Return Regex.Replace(sql, "'(\d+)'", Function(m) quoted(CInt(m.Groups(1).Value)))
        End Function

        ''' <summary>
        ''' FROM A, B, C WHERE ... AND A.x = B.y(+) becomes FROM A LEFT JOIN B ON (A.x = B.y) ... with
        ''' the other conditions kept in WHERE, as Oracle reads them; B.y(+) = 3 joins B ON (3 = B.y).
        ''' </summary>
        Private Function OuterJoins(ByVal sql As String) As String
            Dim m As Match = rexSelect.Match(sql)
            If Not m.Success Then Return sql
            Dim onConds As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
            Dim whereConds As New List(Of String)
            For Each cond As String In SplitAnd(m.Groups("where").Value)
                Dim o As Match = rexOuter.Match(cond)
                If o.Success Then
                    Dim key As String = o.Groups("alias").Value
                    If Not onConds.ContainsKey(key) Then onConds(key) = New List(Of String)
                    onConds(key).Add(o.Groups("left").Value & " = " & key & "." & o.Groups("col").Value)
                Else
                    whereConds.Add(cond.Trim())
                End If
            Next
            Dim inner As New List(Of String)
            Dim outer As New StringBuilder
            For Each tbl As String In m.Groups("from").Value.Split(","c)
                Dim words() As String = tbl.Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim tblAlias As String = words(words.Length - 1)
                If onConds.ContainsKey(tblAlias) Then
                    outer.Append(" LEFT JOIN " & tbl.Trim() & " ON (" & String.Join(" AND ", onConds(tblAlias)) & ")")
                Else
                    inner.Add(tbl.Trim())
                End If
            Next
            Return m.Groups("head").Value & " " & String.Join(" CROSS JOIN ", inner) & outer.ToString() &
                   If(whereConds.Count > 0, " WHERE " & String.Join(" AND ", whereConds), "") &
                   " " & m.Groups("tail").Value
        End Function

        ''' <summary>Splits on the ANDs outside brackets, leaving the AND of BETWEEN x AND y.</summary>
        Private Function SplitAnd(ByVal where As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim depth As Integer = 0
            Dim between As Boolean = False
            Dim start As Integer = 0
            For Each w As Match In Regex.Matches(where, "\(|\)|\b(AND|BETWEEN)\b", RegexOptions.IgnoreCase)
                Select Case w.Value.ToUpper()
                    Case "(" : depth += 1
                    Case ")" : depth -= 1
                    Case "BETWEEN" : If depth = 0 Then between = True
                    Case "AND"
                        If depth = 0 AndAlso between Then
                            between = False
                        ElseIf depth = 0 Then
                            parts.Add(where.Substring(start, w.Index - start))
                            start = w.Index + 3
                        End If
                End Select
            Next
            parts.Add(where.Substring(start))
            Return parts.FindAll(Function(p) p.Trim().Length > 0)
        End Function

    End Module

End Namespace
