' スタブ（代替）: 共通ライブラリ clsCommDB の代わり。INI 設定、DB 接続、メッセージ、
' CSV ファイルダイアログ、ログ出力を行う。
' 設定は <mstrPATH>/INI/初期設定.xml（UTF-8）、ログは XmlLOG_PATH/LOG_yyyyMMdd.log（UTF-8）。

Namespace clsCommDB

    ''' <summary>INI 設定ファイル（XML）の内容</summary>
    Public Class clsXml初期設定
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml名称 As String
        Public Xml端末 As String
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As String
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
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
        Public Xml週開始曜日 As String
        Public Xml下代表示 As String
        Public XmlTotalPage As String
    End Class

    Public Class mclsCommDB
        ''' <summary>共有の接続（呼び出し側は mcnnMate() とも書く）</summary>
        Public Property mcnnMate As New OracleConnection
        Public Xml初期設定 As New clsXml初期設定
        Public mstrPATH As String
        Public mbln起動終了No_Log As Boolean
        Public mintPrintSEQ_999 As Integer     '印字連番（1～999）。印字する側が進める

        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String

        Public mstrCSV_Read_Title As String
        Public mstrCSV_Read_Path As String
        Public mstrCSV_Read_File_Name As String
        Public mstrCSV_Raed_Name As String
        Public mstrCSV_Raed_File_DateTime As String
        Public mintCSV_Read_Status As Integer

        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer

        ''' <summary>設定ファイル（mstrPATH\INI\初期設定.xml）を読み込む。開始ログを書く。</summary>
        Public Function pfc共通開始(ByVal objForm As Object) As Boolean
            Try
                Dim objXS As New System.Xml.Serialization.XmlSerializer(GetType(clsXml初期設定))
                Using objSR As New StreamReader(FncINI_File(), Encoding.UTF8)
                    Xml初期設定 = CType(objXS.Deserialize(objSR), clsXml初期設定)
                End Using
            Catch ex As Exception
                Return False
            End Try

            If mbln起動終了No_Log = False Then psbログ出力(FncPGMID() & " ,開始")
            Return True
        End Function

        ''' <summary>Xml初期設定 を同じ設定ファイルへ書き戻す。終了ログを書く。</summary>
        Public Sub psb共通終了()
            Try
                Dim objXS As New System.Xml.Serialization.XmlSerializer(GetType(clsXml初期設定))
                Using objSW As New StreamWriter(FncINI_File(), False, New UTF8Encoding(False))
                    objXS.Serialize(objSW, Xml初期設定)
                End Using
            Catch ex As Exception
                psbログ出力(FncPGMID() & " ,初期設定書込みエラー : " & ex.Message)
            End Try

            If mbln起動終了No_Log = False Then psbログ出力(FncPGMID() & " ,終了")
        End Sub

        ''' <summary>mcnnMate を Xmlオラクル の接続文字列で開く（開いていればそのまま）</summary>
        Public Function pfcDBOpen() As Boolean
            Try
                If mcnnMate Is Nothing Then mcnnMate = New OracleConnection
                If mcnnMate.State = ConnectionState.Open Then Return True
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                psbログ出力(FncPGMID() & " ,データベース接続エラー : " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>mintSYSDATE（yyyymmdd）・mintSYSDATE_Time（hhmmss）。DB 未接続なら端末の時計。</summary>
        Public Sub pfcGetSysdate()
            Dim dtmNow As DateTime = Now

            If mcnnMate IsNot Nothing AndAlso mcnnMate.State = ConnectionState.Open Then
                Try
                    Using objCmd As New NpgsqlCommand("SELECT now()", mcnnMate.mnpgConnection)
                        dtmNow = CDate(objCmd.ExecuteScalar())
                    End Using
                Catch ex As Exception
                    ' 読めなければ端末の時計のまま
                    dtmNow = Now
                End Try
            End If

            mintSYSDATE = CInt(Format(dtmNow, "yyyyMMdd"))
            mintSYSDATE_Time = CInt(Format(dtmNow, "HHmmss"))
        End Sub

        ''' <summary>メッセージ intFrom～intTo を mstrMsg_1 へ（複数は改行でつなぐ）。無ければ False。</summary>
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            mstrMsg_1 = ""
            Try
                Using objCmd As New NpgsqlCommand("SELECT msg FROM msg WHERE no BETWEEN @intFrom AND @intTo ORDER BY no", mcnnMate.mnpgConnection)
                    objCmd.Parameters.AddWithValue("intFrom", intFrom)
                    objCmd.Parameters.AddWithValue("intTo", Math.Max(intFrom, intTo))
                    Using objRdr As NpgsqlDataReader = objCmd.ExecuteReader()
                        Do While objRdr.Read()
                            If mstrMsg_1 <> "" Then mstrMsg_1 &= vbCrLf
                            mstrMsg_1 &= objRdr.GetString(0)
                        Loop
                    End Using
                End Using
            Catch ex As Exception
                mstrMsg_1 = ""
            End Try
            Return mstrMsg_1 <> ""
        End Function

        ''' <summary>読込ファイルの選択。mintCSV_Read_Status 0:OK 1:取消 2:エラー 3:ファイルなし</summary>
        Public Sub pfcCSV_READ_Main()
            Dim strPat As String = mstrCSV_Raed_Name
            If strPat = "" Then strPat = "*.*"

            mstrCSV_Read_File_Name = ""
            Try
                subFolder_Make(mstrCSV_Read_Path)
                Using objFD As New OpenFileDialog
                    objFD.Title = mstrCSV_Read_Title
                    objFD.InitialDirectory = mstrCSV_Read_Path
                    objFD.CheckFileExists = False
                    objFD.Filter = FncFilter_小文字追加(FncExt種類(strPat) & "ファイル(" & strPat & ")|" & strPat)

                    If objFD.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Read_Status = 1
                    ElseIf Not (Path.GetFileName(objFD.FileName).ToUpper Like strPat.ToUpper) Then
                        mintCSV_Read_Status = 2
                    ElseIf Not File.Exists(objFD.FileName) Then
                        mintCSV_Read_Status = 3
                    Else
                        mstrCSV_Read_File_Name = objFD.FileName
                        mstrCSV_Raed_File_DateTime = CStr(File.GetCreationTime(objFD.FileName))
                        mintCSV_Read_Status = 0
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Read_Status = 2
            End Try
        End Sub

        ''' <summary>書出しファイルの指定。mintCSV_Write_Status 0:OK 1:取消 2:種類違い 9:エラー</summary>
        Public Sub pfcCSV_Write_Main()
            mstrCSV_Write_File_Name = ""
            Try
                subFolder_Make(mstrCSV_Write_Path)
                Using objFD As New SaveFileDialog
                    objFD.Title = mstrCSV_Write_Title
                    objFD.InitialDirectory = mstrCSV_Write_Path
                    objFD.FileName = mstrCSV_Write_Name
                    objFD.Filter = FncFilter_小文字追加(mstrCSV_Write_Filter)
                    objFD.OverwritePrompt = True

                    If objFD.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                    ElseIf Path.GetExtension(objFD.FileName).ToUpper <> UCase(mstrCSV_Write_Filter_Chk) Then
                        mintCSV_Write_Status = 2
                    Else
                        mstrCSV_Write_File_Name = objFD.FileName
                        mstrCSV_Write_Path = Path.GetDirectoryName(objFD.FileName)
                        mintCSV_Write_Status = 0
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
        End Sub

        ''' <summary>mstrCSV_Write_File_Name へ 1 行書く（Shift_JIS、CRLF）。blnAppend=False は新規作成。</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strData As String) As Boolean
            Try
                Using objSW As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Encoding.GetEncoding("Shift_JIS"))
                    objSW.NewLine = vbCrLf
                    objSW.WriteLine(strData)
                End Using
                Return True
            Catch ex As Exception
                psbログ出力(strPGMID & " ,ＣＳＶ書込みエラー : " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>ログフォルダの LOG_yyyyMMdd.log へ日時付きで 1 行追記（XmlLOG="0" は書かない）</summary>
        Public Sub psbログ出力(ByVal strData As String)
            If Xml初期設定 Is Nothing OrElse Xml初期設定.XmlLOG = "0" Then Exit Sub
            Try
                Dim strDir As String = Xml初期設定.XmlLOG_PATH
                If strDir = "" Then strDir = Path.Combine(mstrPATH, "LOG")
                Directory.CreateDirectory(strDir)
                File.AppendAllText(Path.Combine(strDir, "LOG_" & Format(Now, "yyyyMMdd") & ".log"), _
                                   Format(Now, "yyyy/MM/dd HH:mm:ss ") & strData & Environment.NewLine, New UTF8Encoding(False))
            Catch ex As Exception
                ' ログが書けなくても処理は続ける
            End Try
        End Sub

        '--- 内部 ---

        Private Function FncINI_File() As String
            Return Path.Combine(Path.Combine(mstrPATH, "INI"), "初期設定.xml")
        End Function

        ''' <summary>プログラムID＝起動した実行ファイル名（分からなければ "LOG"）</summary>
        Private Function FncPGMID() As String
            Dim objAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If objAsm Is Nothing Then Return "LOG"
            Return objAsm.GetName().Name
        End Function

        ''' <summary>ダイアログが開くフォルダが無ければ作る</summary>
        Private Sub subFolder_Make(ByVal strDir As String)
            If strDir <> "" AndAlso Not Directory.Exists(strDir) Then Directory.CreateDirectory(strDir)
        End Sub

        ''' <summary>"*.CSV" → "CSV"（ファイルの種類名）</summary>
        Private Function FncExt種類(ByVal strPat As String) As String
            Dim strExt As String = Path.GetExtension(strPat).TrimStart("."c).ToUpper
            If strExt = "" OrElse strExt = "*" Then Return ""
            Return strExt
        End Function

        ''' <summary>フィルターの各パターンに拡張子が小文字の形も加える（Linux は大文字小文字を区別するため）</summary>
        Private Function FncFilter_小文字追加(ByVal strFilter As String) As String
            Dim strPart() As String = Split(strFilter, "|")
            Dim intI As Integer
            For intI = 1 To strPart.Length - 1 Step 2
                Dim lstPat As New List(Of String)(Split(strPart(intI), ";"))
                For Each strPat As String In lstPat.ToArray()
                    Dim strLow As String = Path.ChangeExtension(strPat, Path.GetExtension(strPat).ToLower)
                    If Not lstPat.Contains(strLow) Then lstPat.Add(strLow)
                Next
                strPart(intI) = String.Join(";", lstPat.ToArray())
            Next
            Return String.Join("|", strPart)
        End Function
    End Class

End Namespace
