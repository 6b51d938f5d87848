' スタブ（代替）: 共通ダイアログ（マスタ検索・店舗選択・パスワード入力）の代わり。

Namespace frmMASTER_GET
    Public Class mfrmMASTER_GET
        Inherits Form
        Public mobjCmn As clsCommDB.mclsCommDB
        Public mcnnMate As OracleConnection
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
    End Class
End Namespace

Namespace frm店舗選択
    Public Structure udtTENPO_SET
        Dim blnTSEL As Boolean
        Dim strTNM As String
        Dim intCd As Integer
    End Structure

    Public Class mfrm店舗選択
        Inherits Form
        Public mcnnMate As OracleConnection
        Public gobjcommDB As clsCommDB.mclsCommDB
        Public mint店舗選択 As Integer
        Public mintGroup_S As Integer
        Public mintTenpo_E As Integer
        Public mstr名称 As String
        Public mblnOutFlag As Boolean
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As udtTENPO_SET
        Public Sub subProc_Ｇ全解除()
        End Sub
    End Class
End Namespace

Namespace frmPassWord
    Public Class mfrmPassWord
        Inherits Form
        Public mintPassWord As Integer
    End Class
End Namespace
