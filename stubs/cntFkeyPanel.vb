' スタブ（代替）: 共通コントロール cntFkeyPanel（ファンクションキーパネル）の代わり。
' 画面下部に 12 個のキーボタン（1～12 = 通常ページ、13～24 = Shift ページ）、メッセージ行、進捗バーを置く。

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

        Private mbtnF(12) As Button
        Private mlblMsg As Label
        Private mpbrBar As ProgressBar
        Private mintPage As Integer = 1     '1:通常ページ 2:Shift ページ

        Public Sub New()
            Dim i As Integer
            Me.Size = New Size(1012, 100)
            Me.Font = New Font("MS UI Gothic", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))

            mlblMsg = New Label
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.BackColor = Color.White
            mlblMsg.ForeColor = Color.Red
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            mlblMsg.Location = New Point(5, 4)
            mlblMsg.Size = New Size(700, 28)
            Me.Controls.Add(mlblMsg)

            mpbrBar = New ProgressBar
            mpbrBar.Location = New Point(711, 4)
            mpbrBar.Size = New Size(296, 28)
            Me.Controls.Add(mpbrBar)

            ' 4 個ずつ 3 組に並べる
            For i = 1 To 12
                mbtnF(i) = New Button
                mbtnF(i).Location = New Point(5 + (i - 1) * 82 + ((i - 1) \ 4) * 12, 36)
                mbtnF(i).Size = New Size(80, 60)
                mbtnF(i).UseVisualStyleBackColor = False
                mbtnF(i).Enabled = False
                AddHandler mbtnF(i).Click, AddressOf subBtn_Click
                AddHandler mbtnF(i).MouseEnter, AddressOf subBtn_MouseEnter
                AddHandler mbtnF(i).MouseLeave, AddressOf subBtn_MouseLeave
                Me.Controls.Add(mbtnF(i))
            Next
        End Sub

        ''' <summary>全スロット・メッセージ・進捗を消去する</summary>
        Public Sub mcntFP_Init()
            Dim i As Integer
            For i = 0 To 24
                mcntFPintF_FUNC(i) = False
                mcntFPstrL_NAME(i) = ""
                mcntFPstrB_NAME(i) = ""
                mcntFPcolBColor(i) = Color.Empty
                mcntFPcolFColor(i) = Color.Empty
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
            cntsubFP_Disp(1)
            cntsubFP_Disp(5)
            cntsubFP_Disp(6)
        End Sub

        ''' <summary>1:通常ページ 2:Shift ページ 5:メッセージ 6:進捗バー を表示する</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Dim i As Integer
            Dim intSlot As Integer
            Select Case intMode
                Case 1, 2
                    mintPage = intMode
                    For i = 1 To 12
                        intSlot = i + (mintPage - 1) * 12
                        mbtnF(i).Text = mcntFPstrL_NAME(intSlot) & vbCrLf & mcntFPstrB_NAME(intSlot)
                        If mcntFPcolBColor(intSlot).IsEmpty Then
                            mbtnF(i).BackColor = SystemColors.Control
                        Else
                            mbtnF(i).BackColor = mcntFPcolBColor(intSlot)
                        End If
                        If mcntFPcolFColor(intSlot).IsEmpty Then
                            mbtnF(i).ForeColor = SystemColors.ControlText
                        Else
                            mbtnF(i).ForeColor = mcntFPcolFColor(intSlot)
                        End If
                        mbtnF(i).Enabled = mcntFPintF_FUNC(intSlot)
                    Next
                    Me.Refresh()
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    mlblMsg.Refresh()
                Case 6
                    Dim intMax As Integer = Math.Max(0, mcntFPintPbar(0))
                    mpbrBar.Maximum = intMax
                    mpbrBar.Value = Math.Min(intMax, Math.Max(0, mcntFPintPbar(1)))
                    mpbrBar.Refresh()
            End Select
        End Sub

        ''' <summary>キー番号 1～24 の押下。Shift ページ表示中は 1～12 に 12 を足す。有効なスロットのときだけ通知する。</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey >= 1 And intKey <= 12 And mintPage = 2 Then intKey = intKey + 12
            If intKey < 1 Or intKey > 24 Then Exit Sub
            If mcntFPintF_FUNC(intKey) = False Then Exit Sub
            RaiseEvent cntFkey_Down(intKey)
        End Sub

        ''' <summary>表示中ページのボタン intKey にフォーカスを置く</summary>
        Public Sub cntsubFP_Focus(ByVal intKey As Integer)
            If intKey > 12 Then intKey = intKey - 12
            If intKey < 1 Or intKey > 12 Then Exit Sub
            mbtnF(intKey).Focus()
        End Sub

        Private Function FncBtn_No(ByVal sender As Object) As Integer
            Return Array.IndexOf(mbtnF, sender)
        End Function

        Private Sub subBtn_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(FncBtn_No(sender))
        End Sub

        Private Sub subBtn_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(True, FncBtn_No(sender) + (mintPage - 1) * 12)
        End Sub

        Private Sub subBtn_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, FncBtn_No(sender) + (mintPage - 1) * 12)
        End Sub
    End Class
End Namespace
