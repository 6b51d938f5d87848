' スタブ（代替）: マスタ・特売テーブルのアクセスクラス（店舗・担当者・システム・商品・特売名・
' 特売明細・ミックスマッチ・JAN）。PostgreSQL（OracleClient 代替経由）を読み書きする。

Namespace clsTENPO
    Public Class mclsTENPO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Return False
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
        Public Function fncTANTO_Check() As Boolean
            Return False
        End Function
        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace clsSYSTM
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
        Public Function fncSyohn_Check_NoDelete() As Boolean
            Return False
        End Function
        Public Sub sub商品_Clear_All()
        End Sub
        Public Function fnc商品_get() As Boolean
            Return False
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
        Public Function fncSQL_DataTable_Index_Get_1(ByVal dtb As DataTable) As Boolean
            Return False
        End Function
        Public Sub sub特売名_Clear_All()
        End Sub
        Public Sub SubInsertSQL(ByRef strSQL As String)
        End Sub
        Public Function FncSQL_Write_Exec_NO(ByVal strSQL As String) As Boolean
            Return False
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
        Public Function FncJAN_Chk() As Boolean
            Return True
        End Function
        Public Sub SubTAISYO_Check()
        End Sub
        Public Sub SubCSV_Delate_SQL(ByVal blnS As Boolean)
        End Sub
        Public Sub SubCSV_Insert_SQL(ByVal blnS As Boolean)
        End Sub
        Public Function FncSQL_Write_Exec_NO() As Boolean
            Return False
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
        Public Function fncMixmt_Check() As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace clsJAN
    ''' <summary>JAN ヘルパー。本プログラムはどのメンバーも呼ばない。</summary>
    Public Class mclsJAN
    End Class
End Namespace
