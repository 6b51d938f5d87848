' テストの補助：プログラムの起動、キー操作、データベースの再読込、モーダルダイアログへの応答。
Imports System.Reflection

Public Module TestSupport

    ''' <summary>
    ''' Covers both public and non-public instance members, so protected methods such as OnKeyDown
    ''' and private fields can be reached.
    ''' </summary>
    Private Const C_Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>リポジトリの最上位フォルダ（stubs/db/schema.sql のある所）</summary>
    Public Function FncRepo() As String
        ' Walks up from the output folder until stubs/db/schema.sql is found. TrimEnd is needed
        ' because BaseDirectory ends with "/", and without it GetDirectoryName would return the
        ' same folder again.
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(strDir, "stubs", "db", "schema.sql"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
        Loop
        Return strDir
    End Function

    ''' <summary>見本データを読み込み直す（stubs/db/schema.sql）</summary>
    Public Sub subDB再読込()
        Using cnn As New Npgsql.NpgsqlConnection(FncDB接続文字列())
            cnn.Open()
            ' The whole schema file is sent as one command, so its statements reset the sample
            ' data in a single ExecuteNonQuery.
            Using cmd As New Npgsql.NpgsqlCommand(File.ReadAllText(Path.Combine(FncRepo(), "stubs", "db", "schema.sql")), cnn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function FncDB接続文字列() As String
        Dim strXml As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "初期設定.xml"))
        ' The connection string is the text of the Xmlオラクル element. If the element is missing, the
        ' match fails and an empty string is returned.
        Return System.Text.RegularExpressions.Regex.Match(strXml, "<Xmlオラクル>(.*)</Xmlオラクル>").Groups(1).Value
    End Function

    ''' <summary>SQL の結果（1列目）を文字列の一覧で返す</summary>
    Public Function FncSQL(ByVal strSQL As String) As List(Of String)
        Dim lst As New List(Of String)
        Using cnn As New Npgsql.NpgsqlConnection(FncDB接続文字列())
            cnn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(strSQL, cnn), rdr = cmd.ExecuteReader()
                Do While rdr.Read()
                    ' Only the first column is read. CStr on a DBNull throws, so each query must
                    ' return non-null values in that column.
                    lst.Add(CStr(rdr.GetValue(0)))
                Loop
            End Using
        End Using
        Return lst
    End Function

    ''' <summary>Sub Main と同じ準備をしてメイン画面を表示する（Application.Run の代わりに Show）</summary>
    Public Function Fnc起動(Optional ByVal blnDefault As Boolean = True) As mFrmMT0580
        ' With blnDefault False, the current settings file and the definition file are kept, so an
        ' edit made by a test is still there at startup.
        Dim strINI As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI")
        If blnDefault Then
            ' 設定は見本に戻し、画面定義は消して既定値で作り直させる
            File.Copy(Path.Combine(FncRepo(), "src", "INI", "初期設定.xml"), Path.Combine(strINI, "初期設定.xml"), True)
            ' Deleting the definition file makes startup create it again from defaults;
            ' File.Delete does nothing when the file is missing.
            File.Delete(Path.Combine(strINI, "MT0580_特売CSV取込.xml"))
        End If
        sub起動準備()
        Dim frm As New mFrmMT0580
        frm.Show()
        ' Pumping the message queue lets the load and show handlers finish before the test
        ' continues.
        subDoEvents()
        Return frm
    End Function

    Public Sub subDoEvents()
        ' Runs five passes, so that messages posted while earlier ones are handled also get
        ' processed. This is a fixed count, not a wait for idle.
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>キーを押す（KeyPreview のフォームにキーを送る。blnShift で Shift を押したまま）</summary>
    Public Sub subKey(ByVal frm As Form, ByVal key As Keys, Optional ByVal blnShift As Boolean = False)
        ' OnKeyDown and OnKeyUp are protected, so they are invoked through reflection on the form
        ' itself, whose key handlers receive the event.
        Dim miDown As MethodInfo = GetType(Control).GetMethod("OnKeyDown", C_Flags)
        Dim miUp As MethodInfo = GetType(Control).GetMethod("OnKeyUp", C_Flags)
        ' With Shift, the order is ShiftKey down, then the key with the Shift modifier, then
        ' ShiftKey up. The main key never gets a key-up event.
        If blnShift Then miDown.Invoke(frm, {New KeyEventArgs(Keys.ShiftKey Or Keys.Shift)})
        miDown.Invoke(frm, {New KeyEventArgs(key Or If(blnShift, Keys.Shift, Keys.None))})
        If blnShift Then miUp.Invoke(frm, {New KeyEventArgs(Keys.ShiftKey)})
        subDoEvents()
    End Sub

    ''' <summary>フォームの非公開フィールド（コントロールなど）を名前で取り出す</summary>
    Public Function FncField(Of T)(ByVal obj As Object, ByVal strName As String) As T
        ' Searches each type up the inheritance chain with DeclaredOnly, because private members
        ' of a base type are not found from the derived type. Fields are tried before properties
        ' at each level.
        Dim typ As Type = obj.GetType()
        Do Until typ Is Nothing
            Dim fi As FieldInfo = typ.GetField(strName, C_Flags Or BindingFlags.DeclaredOnly)
            If fi IsNot Nothing Then Return CType(fi.GetValue(obj), T)
            Dim pi As PropertyInfo = typ.GetProperty(strName, C_Flags Or BindingFlags.DeclaredOnly)
            If pi IsNot Nothing Then Return CType(pi.GetValue(obj), T)
            typ = typ.BaseType
        Loop
        ' If no type in the chain has a matching field or property, the exception carries the name
        ' that was looked up.
        Throw New ArgumentException(strName)
    End Function

    ''' <summary>空にしたフォルダ（一時フォルダの mt0580-test 下、リポジトリごとに別）</summary>
    Public Function FncTempDir(ByVal strName As String) As String
        ' The repository path is added to the name, with "/" replaced by "_", so separate
        ' checkouts get separate folders. Any old folder is removed first, so the result is always
        ' empty.
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "mt0580-test", strName & FncRepo().Replace("/"c, "_"c))
        If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>CSV ファイルを取込側と同じ Encoding.Default で書く</summary>
    Public Function FncCSV作成(ByVal strName As String, ByVal ParamArray strLines() As String) As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "mt0580-test")
        Directory.CreateDirectory(strDir)
        Dim strFile As String = Path.Combine(strDir, strName)
        ' Encoding.Default must match the encoding the import uses. Otherwise the Japanese names
        ' and headers would not be read back as written.
        File.WriteAllLines(strFile, strLines, System.Text.Encoding.Default)
        Return strFile
    End Function

End Module

''' <summary>
''' モーダルダイアログ（メッセージボックス、ファイルダイアログ、スタブのダイアログ、プログラムのフォーム）に
''' 順番に応答する。並びにないメッセージボックスは最初のボタン、その他のダイアログは取消で閉じる。
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    ''' <summary>
    ''' Polls every 150 ms on the UI thread. Ticks still arrive while a modal dialog runs its own
    ''' message loop, which is what lets dialogs be answered.
    ''' </summary>
    Private WithEvents mtmr As New Timer With {.Interval = 150}
    ''' <summary>
    ''' Each queued answer is used by one new dialog appearance, in the order the dialogs open.
    ''' </summary>
    Private ReadOnly mque As New Queue(Of Action(Of Form))
    ''' <summary>表示されたメッセージボックスの本文</summary>
    Public ReadOnly mlstMsg As New List(Of String)
    ''' <summary>表示されたダイアログの種類（フォームの型名）</summary>
    Public ReadOnly mlstForm As New List(Of String)
    ''' <summary>
    ''' Forms already handled are listed here, so a dialog that stays visible over several ticks is
    ''' answered only once.
    ''' </summary>
    Private ReadOnly mlstDone As New List(Of Form)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        For Each a In answers
            mque.Enqueue(a)
        Next
        mtmr.Start()
    End Sub

    Public Sub Add(ByVal a As Action(Of Form))
        mque.Enqueue(a)
    End Sub

    Private Sub mtmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmr.Tick
        Dim frmTop As Form = Nothing
        ' The last visible modal form in OpenForms is taken as the topmost dialog.
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then frmTop = f
        Next
        ' 閉じたフォームは応答済みから外す（同じフォームをもう一度表示するダイアログがあるので）
        mlstDone.RemoveAll(Function(f) Not f.Visible)
        If frmTop Is Nothing OrElse mlstDone.Contains(frmTop) Then Exit Sub
        mlstDone.Add(frmTop)
        mlstForm.Add(frmTop.GetType().Name)
        If frmTop.GetType().Name = "MessageBoxForm" Then
            ' The message text is read from the box's private field, so each test can check
            ' exactly which messages appeared.
            mlstMsg.Add(FncField(Of String)(frmTop, "msgbox_text"))
        End If
        If mque.Count > 0 Then
            ' 応答はタイマーの外で行う（Mono のタイマーは Tick の中では止まるので、応答の中のキーから開くダイアログにも答えられるように）
            frmTop.BeginInvoke(mque.Dequeue(), frmTop)
        ElseIf frmTop.GetType().Name = "MessageBoxForm" Then
            FirstButton(frmTop)
        Else
            ' Any other dialog without a queued answer is closed with Cancel.
            frmTop.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>ボタンで答える（メッセージボックスの OK/取消 など）</summary>
    Public Shared Function Answer(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>メッセージボックスの最初のボタンを押す（並びの途中で既定の答えをするとき）</summary>
    Public Shared ReadOnly FirstButton As Action(Of Form) = Sub(f) f.Controls.OfType(Of Button)().First().PerformClick()

    ''' <summary>ファイルダイアログでファイルを選ぶ</summary>
    Public Shared Function FileName(ByVal strFile As String) As Action(Of Form)
        Return Sub(f)
                   ' The dialog form's owner field holds the file dialog object. Its name box is
                   ' filled and its open/save button pressed, just as a user would do.
                   Dim dlg As Object = FncField(Of Object)(f, "owner")
                   FncField(Of ComboBox)(dlg, "fileNameComboBox").Text = strFile
                   FncField(Of Button)(dlg, "openSaveButton").PerformClick()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer ends all answering. Any answers still in the queue are never used.
        mtmr.Stop()
        mtmr.Dispose()
    End Sub
End Class
