''' <summary>
''' 本プログラムの設定（CSV 読込・書出フォルダ、ＰＤＦフォルダ、プリンター）
''' </summary>
Public Class FrmMT0580_設定
    Inherits System.Windows.Forms.Form

End Class
