' スタブ（代替）: 共通コントロール cntHeadPanel（画面上部のヘッダーパネル）の代わり。
' mcntHP_NAME(0) タイトル (1) プログラム名 (2) バージョン (3)～(8) 見出しと値の 3 組 (9) 担当者名 をラベルに出す。

Namespace cntHaedPanel
    Public Class cntHeadPanel
        Inherits UserControl

        Public mcntHP_NAME(9) As String

        Private mlblHP(9) As Label

        Public Sub New()
            Dim i As Integer
            Me.Size = New Size(1012, 96)
            Me.Font = New Font("MS UI Gothic", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            For i = 0 To 9
                mlblHP(i) = New Label
                mlblHP(i).AutoSize = False
                mlblHP(i).TextAlign = ContentAlignment.MiddleLeft
                Me.Controls.Add(mlblHP(i))
            Next
            ' タイトル（中央・大きい文字）
            mlblHP(0).Location = New Point(212, 8)
            mlblHP(0).Size = New Size(588, 40)
            mlblHP(0).Font = New Font("MS UI Gothic", 20.25!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
            mlblHP(0).TextAlign = ContentAlignment.MiddleCenter
            mlblHP(0).BackColor = Color.Navy
            mlblHP(0).ForeColor = Color.White
            ' プログラム名・バージョン
            mlblHP(1).Location = New Point(8, 16)
            mlblHP(1).Size = New Size(200, 24)
            mlblHP(2).Location = New Point(804, 16)
            mlblHP(2).Size = New Size(200, 24)
            mlblHP(2).TextAlign = ContentAlignment.MiddleRight
            ' 店舗・端末・担当者（見出しは右寄せ、値は枠付き）。左端は画面側の処理区分ラベルが重なる所なので空ける
            For i = 0 To 2
                mlblHP(3 + i * 2).Location = New Point(268 + i * 190, 60)
                mlblHP(3 + i * 2).Size = New Size(100, 26)
                mlblHP(3 + i * 2).TextAlign = ContentAlignment.MiddleRight
                mlblHP(4 + i * 2).Location = New Point(368 + i * 190, 60)
                mlblHP(4 + i * 2).Size = New Size(84, 26)
            Next
            mlblHP(9).Location = New Point(838, 60)
            mlblHP(9).Size = New Size(170, 26)
        End Sub

        ''' <summary>全項目を消去する</summary>
        Public Sub mcntHP_Init()
            Dim i As Integer
            For i = 0 To 9
                mcntHP_NAME(i) = ""
            Next
            mcntHP_Disp()
        End Sub

        ''' <summary>mcntHP_NAME をラベルに表示する</summary>
        Public Sub mcntHP_Disp()
            Dim i As Integer
            For i = 0 To 9
                mlblHP(i).Text = mcntHP_NAME(i)
            Next
            ' 値（4・6・8）は入っているときだけ枠付きで出す
            For i = 4 To 8 Step 2
                mlblHP(i).BorderStyle = If(mcntHP_NAME(i) = "", BorderStyle.None, BorderStyle.Fixed3D)
                mlblHP(i).BackColor = If(mcntHP_NAME(i) = "", Me.BackColor, Color.White)
            Next
            Me.Refresh()
        End Sub
    End Class
End Namespace
