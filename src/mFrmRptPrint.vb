''' <summary>
''' エラーリストの出力画面（gintPrintType 1:画面表示 2:印字 3:ＰＤＦ）
''' </summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

End Class
