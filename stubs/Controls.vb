' スタブ（代替）: 共通コントロール（ファンクションキーパネル・ヘッダーパネル・入力テキストボックス）の代わり。

Namespace cntFkeyPanel
    Public Class cntFkeyPanel
        Inherits UserControl
        Public Event cntFkey_Down(ByVal e As Integer)
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String
        Public mcntFPintPbar(1) As Integer
        Public Sub mcntFP_Init()
        End Sub
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
        End Sub
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            RaiseEvent cntFkey_Down(intKey)
        End Sub
        Public Sub cntsubFP_Focus(ByVal intKey As Integer)
        End Sub
    End Class
End Namespace

Namespace cntHaedPanel
    Public Class cntHeadPanel
        Inherits UserControl
        Public mcntHP_NAME(9) As String
        Public Sub mcntHP_Init()
        End Sub
        Public Sub mcntHP_Disp()
        End Sub
    End Class
End Namespace

Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox
        Public Enum CHAR_MODE As Short
            全てOK = 0
        End Enum
        Public Enum USE_MODE As Short
            文字 = 0
            数値のみ_ｶﾝﾏ編集なし = 1
            数値_ｶﾝﾏ編集あり = 2
            日付入力 = 3
            数値時間_ｺﾛﾝなし = 4
        End Enum
        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean
    End Class
End Namespace
