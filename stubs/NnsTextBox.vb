' スタブ（代替）: 共通コントロール NnsTextBox（入力用テキストボックス）の代わり。
' 画面設計で設定される Nns～ プロパティを持ち、呼び出し側が使う動きだけを行う:
' 数字のみの入力（数値・日付・時間）、Shift_JIS のバイト数制限、Enter で次へ、入る時の全選択、
' 離れる時の日付（yyyy/MM/dd）・カンマ編集。その他のプロパティは値を保持するだけ。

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

        Private Shared mencSJIS As Encoding = Encoding.GetEncoding("Shift_JIS")

        ''' <summary>数字だけを受け付けるモードか</summary>
        Private Function FncDigitMode() As Boolean
            Return NnsMode = USE_MODE.数値のみ_ｶﾝﾏ編集なし OrElse NnsMode = USE_MODE.日付入力 OrElse NnsMode = USE_MODE.数値時間_ｺﾛﾝなし
        End Function

        ''' <summary>半角数字だけの文字列（空でない）か</summary>
        Private Shared Function FncDigitOnly(ByVal strData As String) As Boolean
            If strData = "" Then Return False
            For Each chrC As Char In strData
                If chrC < "0"c Or chrC > "9"c Then Return False
            Next
            Return True
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = ChrW(13) Then
                ' Enter は OnKeyDown で次へ移すので文字としては捨てる
                If NnsNextFocus Then e.Handled = True
            ElseIf Not Char.IsControl(e.KeyChar) Then
                If FncDigitMode() AndAlso (e.KeyChar < "0"c Or e.KeyChar > "9"c) Then
                    e.Handled = True
                ElseIf NnsMaxByte > 0 Then
                    Dim strNew As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength) & e.KeyChar
                    If mencSJIS.GetByteCount(strNew) > NnsMaxByte Then e.Handled = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' IME 確定・貼り付けでバイト数を超えた分は後ろから切る（Text 再設定で再度ここへ来る）
            If NnsMaxByte > 0 AndAlso mencSJIS.GetByteCount(Me.Text) > NnsMaxByte Then
                Dim strData As String = Me.Text
                Do While mencSJIS.GetByteCount(strData) > NnsMaxByte
                    strData = strData.Substring(0, strData.Length - 1)
                Loop
                Me.Text = strData
                Me.SelectionStart = strData.Length
                Exit Sub
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' フォーム側（KeyPreview）で既にフォーカスを移した場合は動かさない
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Me.Focused AndAlso Me.FindForm() IsNot Nothing Then
                Me.FindForm().SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then Me.SelectAll()
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            Dim strData As String
            Select Case NnsMode
                Case USE_MODE.日付入力
                    strData = Me.Text.Replace("/", "").Trim
                    If strData.Length = 8 AndAlso FncDigitOnly(strData) Then
                        Me.Text = strData.Substring(0, 4) & "/" & strData.Substring(4, 2) & "/" & strData.Substring(6, 2)
                    End If
                Case USE_MODE.数値_ｶﾝﾏ編集あり
                    strData = Me.Text.Replace(",", "").Trim
                    If FncDigitOnly(strData) Then Me.Text = Format(CDec(strData), "#,##0")
            End Select
            MyBase.OnLeave(e)
        End Sub
    End Class
End Namespace
