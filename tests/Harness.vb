Imports System.Reflection
Imports System.Threading
Imports System.Xml.Serialization
Imports frmMate2_YOSAN_Out
Imports MySqlConnector
Imports AppMy = frmMate2_YOSAN_Out.My

''' <summary>Steps the tests share: the test database, the settings, the screen and its dialogs.</summary>
Module Harness

    Public Const TestDb As String = "Data Source=127.0.0.1;Port=3306;Database=mate_test;User Id=mate;Password=mate"
    ''' <summary>The runner's folder, which the program takes for its own.</summary>
    Public ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>A new empty folder for each test.</summary>
    Public Tmp As String

    Public Sub Sql(ByVal ParamArray statements() As String)
        Using cnn As New MySqlConnection(TestDb)
            cnn.Open()
            For Each s As String In {"SET SESSION sql_mode = 'ORACLE'"}.Concat(statements)
                Using cmd As New MySqlCommand(s, cnn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Company 1's budgets that the default ranges show (stores 1, 2 and 9, which has no TENPO row)
    ''' and two they leave out, then the statements given.
    ''' </summary>
    Public Sub Seed(ByVal ParamArray more() As String)
        Sql({"DELETE FROM YOSAN", "DELETE FROM TENPO", "DELETE FROM SNAME",
             "INSERT INTO TENPO VALUES (1, 1, '本店'), (1, 2, '駅前店'), (2, 9, '他社店')",
             "INSERT INTO SNAME VALUES (1, 3, 1, '春'), (1, 3, 2, '夏'), (1, 3, 3, '秋'), (1, 2, 4, '別')",
             "INSERT INTO YOSAN VALUES (1, 2, 2, 200, 20251201, 2, 2000000, 1500000, 500000, 700000, 25.0)",
             "INSERT INTO YOSAN VALUES (1, 9, 3, 300, 20251001, 3, 300000, 200000, 100000, 90000, 33.3)",
             "INSERT INTO YOSAN VALUES (1, 1, 1, 100, 20251101, 1, 1234567, 800000, 434567, 500000, 35.2)",
             "INSERT INTO YOSAN VALUES (1, 1, 1, 101, 20251115, 1, 1, 1, 1, 1, 1)",
             "INSERT INTO YOSAN VALUES (2, 1, 1, 100, 20251101, 1, 5, 5, 5, 5, 5)"}.Concat(more).ToArray())
    End Sub

    ''' <summary>Writes the settings file from the shipped one, on the test database.</summary>
    Public Sub WriteSettings(Optional ByVal change As Action(Of clsXml初期設定) = Nothing)
        Dim xs As clsXml初期設定 = ReadSettings("shipped.xml")
        xs.Xmlオラクル = TestDb
        xs.XmlLOG_PATH = Path.Combine(Tmp, "log")
        If change IsNot Nothing Then change(xs)
        Using w As New StreamWriter(Path.Combine(AppDir, clsCommDB.SETTINGS_FILE))
            Call New XmlSerializer(GetType(clsXml初期設定)).Serialize(w, xs)
        End Using
    End Sub

    Public Function ReadSettings(Optional ByVal file As String = clsCommDB.SETTINGS_FILE) As clsXml初期設定
        Using r As New StreamReader(Path.Combine(AppDir, file))
            Return CType(New XmlSerializer(GetType(clsXml初期設定)).Deserialize(r), clsXml初期設定)
        End Using
    End Function

    ''' <summary>
    ''' Runs body on a new STA thread, which gets its own default forms, with the globals and the
    ''' settings as a new start of the program finds them.
    ''' </summary>
    Public Sub OnScreen(ByVal body As Action, Optional ByVal change As Action(Of clsXml初期設定) = Nothing)
        Tmp = Path.Combine(Path.GetTempPath(), "yosan-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Tmp)
        WriteSettings(change)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        f.Dispose()
                                    Next
                                    gobjCommDB.mcnnMate.Close()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Opens the screen as Sub Main does, or the one a calling program made, and waits until Shown
    ''' has run or the screen has closed.
    ''' </summary>
    Public Function Start(Optional ByVal f As mFrmMate2YOSAN_OUT = Nothing) As mFrmMate2YOSAN_OUT
        gobjCommDB = New clsCommDB
        gobjYOSAN = New clsYOSAN
        gobjTENPO = New clsTENPO
        gobjSNAME = New clsSNAME
        gdtbTENPO = New DataTable
        gdtbKISETU = New DataTable
        gDBTable = Nothing
        If f Is Nothing Then f = AppMy.Forms.mFrmMate2YOSAN_OUT
        f.Show()
        Pump(Function() f.CntFP.mcntFPstrL_NAME(1) = "F1" OrElse Not f.Visible)
        Return f
    End Function

    Public Sub Pump(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 10000)
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until done() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Calls a control's protected On... method, as Windows Forms does on a user's action.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Public Sub Key(ByVal f As Form, ByVal k As Keys)
        Raise(f, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>Types text into a box and leaves it.</summary>
    Public Sub Enter(ByVal box As Control, ByVal text As String)
        box.Text = text
        Raise(box, "OnLostFocus", EventArgs.Empty)
    End Sub

    Public Sub Pick(ByVal combo As ComboBox, ByVal index As Integer)
        combo.SelectedIndex = index
        Raise(combo, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType()
        Do Until t Is Nothing
            Dim fi As FieldInfo = t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
        Return Nothing
    End Function

    ''' <summary>
    ''' Does action while answering the dialogs it opens with answers, in turn; a dialog beyond them
    ''' is closed. Returns each dialog's text.
    ''' </summary>
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim todo As New Queue(Of Action(Of Form))(answers)
        Dim seen As New HashSet(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If TypeOf d Is mFrmMate2YOSAN_OUT OrElse Not d.Visible OrElse Not seen.Add(d) Then Continue For
                                       texts.Add(If(Field(d, "msgbox_text"), d.Text).ToString())
                                       If todo.Count > 0 Then todo.Dequeue()(d) Else d.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return texts
    End Function

    Public ReadOnly Yes As Action(Of Form) = Sub(d) d.DialogResult = DialogResult.Yes
    Public ReadOnly No As Action(Of Form) = Sub(d) d.DialogResult = DialogResult.No
    Public ReadOnly OK As Action(Of Form) = Sub(d) d.DialogResult = DialogResult.OK

    ''' <summary>Answers the save dialog with file, or cancels it when file is Nothing.</summary>
    Public Function SaveAs(ByVal file As String) As Action(Of Form)
        Return Sub(d)
                   Dim dlg As Object = Field(d, "owner")
                   If file Is Nothing Then
                       CType(Field(dlg, "cancelButton"), Button).PerformClick()
                   Else
                       CType(Field(dlg, "fileNameComboBox"), Control).Text = file
                       CType(Field(dlg, "openSaveButton"), Button).PerformClick()
                   End If
               End Sub
    End Function

    ''' <summary>The grid's rows as the user sees them.</summary>
    Public Function GridRows(ByVal f As mFrmMate2YOSAN_OUT) As List(Of String)
        Return (From r As DataGridViewRow In f.dgvBody.Rows
                Select String.Join("|", From c As DataGridViewCell In r.Cells Select CStr(c.FormattedValue))).ToList()
    End Function

End Module
