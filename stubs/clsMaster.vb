' スタブ（代替）: マスタ・特売テーブルのアクセスクラス（店舗・担当者・システム・商品・特売名・
' 特売明細・ミックスマッチ・JAN）。PostgreSQL（OracleClient 代替経由）を読み書きする。
' 接続はメイン画面が開いた mcnnMate をそのまま使い、自分では開かない。値はすべてパラメータで渡す。

''' <summary>各クラス共通の SQL 補助</summary>
Friend Module modMasterSQL

    ''' <summary>接続（とトランザクション）の上にコマンドを作る</summary>
    Friend Function FncCommand(ByVal cnnMate As OracleConnection, ByVal strSQL As String, _
                               Optional ByVal trnOracle As OracleTransaction = Nothing) As NpgsqlCommand
        Dim cmd As New NpgsqlCommand(strSQL, cnnMate.mnpgConnection)
        If trnOracle IsNot Nothing Then cmd.Transaction = trnOracle.mnpgTransaction
        Return cmd
    End Function

    ''' <summary>パラメータ追加（Nothing は NULL）</summary>
    Friend Sub SubParam(ByVal cmd As NpgsqlCommand, ByVal strName As String, ByVal objValue As Object)
        cmd.Parameters.AddWithValue(strName, If(objValue, DBNull.Value))
    End Sub

    ''' <summary>更新系の実行。失敗は False（メッセージは呼び出し側）</summary>
    Friend Function FncExecute(ByVal cmd As NpgsqlCommand) As Boolean
        Using cmd
            Try
                cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Using
    End Function

    ''' <summary>1 件以上あれば True</summary>
    Friend Function FncExists(ByVal cmd As NpgsqlCommand) As Boolean
        Using cmd
            Return cmd.ExecuteScalar() IsNot Nothing
        End Using
    End Function

    ''' <summary>読んだ行を呼び出し側の DataTable へ追加する（同名の列だけ。名前の大小は区別しない）</summary>
    Friend Function FncDataTable_Fill(ByVal cmd As NpgsqlCommand, ByVal dtb As DataTable) As Boolean
        Dim row As DataRow
        Dim i As Integer
        Using cmd
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                Do While rdr.Read()
                    row = dtb.NewRow()
                    For i = 0 To rdr.FieldCount - 1
                        If dtb.Columns.Contains(rdr.GetName(i)) Then row(rdr.GetName(i)) = rdr.GetValue(i)
                    Next
                    dtb.Rows.Add(row)
                Loop
            End Using
        End Using
        Return True
    End Function

End Module

Namespace clsTENPO
    Public Class mclsTENPO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>会社の全店舗を 1 行ずつ dtb へ追加（CD ほか dtb にある列だけ）</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, "SELECT cd, nm FROM tenpo WHERE kaisya = @kaisya ORDER BY cd")
            SubParam(cmd, "kaisya", mintKAISYA)
            Return FncDataTable_Fill(cmd, dtb)
        End Function
    End Class
End Namespace

Namespace clsTANTO
    Public Class mclsTANTO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public mlngCD As Long
        Public mstrTANTO_Name As String
        Public mintLevel As Integer
        Public mintPassWord As Integer

        ''' <summary>担当者があれば True（名称・レベル・パスワード（0 はなし）を設定）</summary>
        Public Function fncTANTO_Check() As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, "SELECT nm, level, password FROM tanto WHERE kaisya = @kaisya AND cd = @cd")
            SubParam(cmd, "kaisya", mintKAISYA)
            SubParam(cmd, "cd", mlngCD)
            Using cmd
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    If rdr.Read() = False Then Return False
                    mstrTANTO_Name = rdr.GetString(0)
                    mintLevel = rdr.GetInt32(1)
                    mintPassWord = rdr.GetInt32(2)
                End Using
            End Using
            Return True
        End Function

        ''' <summary>会社の全担当者を 1 行ずつ dtb へ追加</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, "SELECT cd, nm FROM tanto WHERE kaisya = @kaisya ORDER BY cd")
            SubParam(cmd, "kaisya", mintKAISYA)
            Return FncDataTable_Fill(cmd, dtb)
        End Function
    End Class
End Namespace

Namespace clsSYSTM
    ''' <summary>システムマスタ。本プログラムは接続の 2 項目を設定するだけで、他は呼ばない。</summary>
    Public Class mclsSYSTM
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsSYOHN
    Public Structure udtSYOHN
        Dim mintKAISYA As Integer
        Dim mintTENPO As Integer
        Dim mlngCD As Long
        Dim mdecUKIN As Decimal
        Dim mdecDKIN As Decimal
    End Structure

    Public Class mclsSYOHN
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mbln有効(80) As Boolean
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mlngCd As Long
        Public mudtSYOHN(0) As udtSYOHN

        ''' <summary>商品（会社・店舗・JAN）があり削除されていなければ True</summary>
        Public Function fncSyohn_Check_NoDelete() As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, _
                "SELECT 1 FROM syohn WHERE kaisya = @kaisya AND tenpo = @tenpo AND cd = @cd AND delflag = 0")
            SubParam(cmd, "kaisya", mintKaisya)
            SubParam(cmd, "tenpo", mintTenpo)
            SubParam(cmd, "cd", mlngCd)
            Return FncExists(cmd)
        End Function

        Public Sub sub商品_Clear_All()
            ReDim mudtSYOHN(0)
        End Sub

        ''' <summary>mudtSYOHN(0) のキーで商品を読み、売価・原価を設定。あれば True</summary>
        Public Function fnc商品_get() As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, _
                "SELECT ukin, dkin FROM syohn WHERE kaisya = @kaisya AND tenpo = @tenpo AND cd = @cd")
            SubParam(cmd, "kaisya", mudtSYOHN(0).mintKAISYA)
            SubParam(cmd, "tenpo", mudtSYOHN(0).mintTENPO)
            SubParam(cmd, "cd", mudtSYOHN(0).mlngCD)
            Using cmd
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    If rdr.Read() = False Then Return False
                    mudtSYOHN(0).mdecUKIN = rdr.GetDecimal(0)
                    mudtSYOHN(0).mdecDKIN = rdr.GetDecimal(1)
                End Using
            End Using
            Return True
        End Function
    End Class
End Namespace

Namespace clsTOKNM
    Public Structure udtTOKNM
        Dim mintSTRDATE As Integer
        Dim mintENDDATE As Integer
        Dim mintSTRTIME As Integer
        Dim mintENDTIME As Integer
        Dim mstrNM As String
        Dim mintTNMTNO As Integer
        Dim mstrPGMID As String
    End Structure

    Public Class mclsTOKNM
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mtrnOracle As OracleTransaction
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mintCd As Integer
        Public mudtTOKNM(0) As udtTOKNM

        ''' <summary>会社の特売名を dtb へ追加（TENPO CD NM SDATE EDATE STIME ETIME。NEW は既定値のまま）</summary>
        Public Function fncSQL_DataTable_Index_Get_1(ByVal dtb As DataTable) As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, _
                "SELECT tenpo, cd, nm, strdate AS sdate, enddate AS edate, strtime AS stime, endtime AS etime " & _
                "FROM toknm WHERE kaisya = @kaisya ORDER BY tenpo, cd")
            SubParam(cmd, "kaisya", mintKaisya)
            Return FncDataTable_Fill(cmd, dtb)
        End Function

        Public Sub sub特売名_Clear_All()
            ReDim mudtTOKNM(0)
        End Sub

        ''' <summary>特売名の INSERT 文（値は実行時に項目からパラメータで渡す）</summary>
        Public Sub SubInsertSQL(ByRef strSQL As String)
            strSQL = "INSERT INTO toknm (kaisya, tenpo, cd, nm, strdate, enddate, strtime, endtime, tnmtno, pgmid) " & _
                     "VALUES (@kaisya, @tenpo, @cd, @nm, @strdate, @enddate, @strtime, @endtime, @tnmtno, @pgmid)"
        End Sub

        ''' <summary>strSQL を mtrnOracle の中で実行。失敗は False（メッセージは呼び出し側）</summary>
        Public Function FncSQL_Write_Exec_NO(ByVal strSQL As String) As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, strSQL, mtrnOracle)
            SubParam(cmd, "kaisya", mintKaisya)
            SubParam(cmd, "tenpo", mintTenpo)
            SubParam(cmd, "cd", mintCd)
            With mudtTOKNM(0)
                SubParam(cmd, "nm", .mstrNM)
                SubParam(cmd, "strdate", .mintSTRDATE)
                SubParam(cmd, "enddate", .mintENDDATE)
                SubParam(cmd, "strtime", .mintSTRTIME)
                SubParam(cmd, "endtime", .mintENDTIME)
                SubParam(cmd, "tnmtno", .mintTNMTNO)
                SubParam(cmd, "pgmid", .mstrPGMID)
            End With
            Return FncExecute(cmd)
        End Function
    End Class
End Namespace

Namespace clsTOKBI
    Public Structure udtM
        Dim intSTRDATE As Integer
        Dim intENDDATE As Integer
        Dim intSTRTIME As Integer
        Dim intENDTIME As Integer
        Dim decUKIN As Decimal
        Dim decDKIN As Decimal
        Dim intMIX As Integer
        Dim intTAISYO As Integer
        Dim intDELFLAG As Integer
    End Structure

    Public Class mclsTOKBI
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mtrnOracle As OracleTransaction
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mintCd As Integer
        Public mlngJAN As Long
        Public mudtM() As udtM
        Public mintTNMTNO As Integer
        Public mstrPGMID As String
        Public mstrSQL As String

        ''' <summary>特売明細（会社・店舗・特売番号・JAN）がまだなければ True（新規行）</summary>
        Public Function FncJAN_Chk() As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, _
                "SELECT 1 FROM tokbi WHERE kaisya = @kaisya AND tenpo = @tenpo AND cd = @cd AND jan = @jan")
            SubParam(cmd, "kaisya", mintKaisya)
            SubParam(cmd, "tenpo", mintTenpo)
            SubParam(cmd, "cd", mintCd)
            SubParam(cmd, "jan", mlngJAN)
            Return Not FncExists(cmd)
        End Function

        Public Sub SubTAISYO_Check()
            ' 本プログラムからはこの処理の効果が読み取れないため、何もしない。
        End Sub

        ''' <summary>DELETE 文を mstrSQL へ（False: tokbi、True: stokbi）</summary>
        Public Sub SubCSV_Delate_SQL(ByVal blnS As Boolean)
            mstrSQL = "DELETE FROM " & If(blnS, "stokbi", "tokbi") & _
                      " WHERE kaisya = @kaisya AND tenpo = @tenpo AND cd = @cd AND jan = @jan"
        End Sub

        ''' <summary>INSERT 文を mstrSQL へ（False: tokbi、True: stokbi）</summary>
        Public Sub SubCSV_Insert_SQL(ByVal blnS As Boolean)
            mstrSQL = "INSERT INTO " & If(blnS, "stokbi", "tokbi") & _
                      " (kaisya, tenpo, cd, jan, strdate, enddate, strtime, endtime, ukin, dkin, mix, taisyo, delflag, tnmtno, pgmid)" & _
                      " VALUES (@kaisya, @tenpo, @cd, @jan, @strdate, @enddate, @strtime, @endtime, @ukin, @dkin, @mix, @taisyo, @delflag, @tnmtno, @pgmid)"
        End Sub

        ''' <summary>mstrSQL を mtrnOracle の中で実行。失敗は False（メッセージは呼び出し側）</summary>
        Public Function FncSQL_Write_Exec_NO() As Boolean
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, mstrSQL, mtrnOracle)
            SubParam(cmd, "kaisya", mintKaisya)
            SubParam(cmd, "tenpo", mintTenpo)
            SubParam(cmd, "cd", mintCd)
            SubParam(cmd, "jan", mlngJAN)
            With mudtM(0)
                SubParam(cmd, "strdate", .intSTRDATE)
                SubParam(cmd, "enddate", .intENDDATE)
                SubParam(cmd, "strtime", .intSTRTIME)
                SubParam(cmd, "endtime", .intENDTIME)
                SubParam(cmd, "ukin", .decUKIN)
                SubParam(cmd, "dkin", .decDKIN)
                SubParam(cmd, "mix", .intMIX)
                SubParam(cmd, "taisyo", .intTAISYO)
                SubParam(cmd, "delflag", .intDELFLAG)
            End With
            SubParam(cmd, "tnmtno", mintTNMTNO)
            SubParam(cmd, "pgmid", mstrPGMID)
            Return FncExecute(cmd)
        End Function
    End Class
End Namespace

Namespace clsMIXMT
    Public Class mclsMIXMT
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public mintTENPO As Integer
        Public mintCD As Integer

        ''' <summary>店舗のミックスマッチがあれば True</summary>
        Public Function fncMixmt_Check() As Boolean
            ' CSV の行は「ミックスマッチなし」を 0 で持つため、0 は照会せずに正しいとする。
            If mintCD = 0 Then Return True
            Dim cmd As NpgsqlCommand = FncCommand(mcnnMate, _
                "SELECT 1 FROM mixmt WHERE kaisya = @kaisya AND tenpo = @tenpo AND cd = @cd")
            SubParam(cmd, "kaisya", mintKAISYA)
            SubParam(cmd, "tenpo", mintTENPO)
            SubParam(cmd, "cd", mintCD)
            Return FncExists(cmd)
        End Function
    End Class
End Namespace

Namespace clsJAN
    ''' <summary>JAN ヘルパー。本プログラムはどのメンバーも呼ばない。</summary>
    Public Class mclsJAN
    End Class
End Namespace
