' ファンクションキーのパネル：ボタンのクリックでそのキーが働き、Shift で二頁目になる
Imports System.Reflection

Public Class ControlTests

    ''' <summary>
    ''' Calls a non-public instance method, such as the protected OnKeyDown, through reflection so
    ''' that a test can feed key events straight to the form. The argument array holds only e, so
    ''' the method named must take exactly one parameter.
    ''' </summary>
    Public Shared Sub subInvoke(ByVal ctl As Control, ByVal strName As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    <Fact>
    Public Sub ボタンのクリックでキーが働き_Shiftで二頁目になる()
        subDB再読込()
        Dim frm = Fnc起動()
        ' F11 のボタンのクリックはファイルダイアログ
        Using dlg As New DialogAnswerer()
            ' Single throws unless exactly one of the panel's buttons has 検索 in its caption. This
            ' also checks that the caption appears only once on the page shown.
            Dim btn = frm.CntFP.Controls.OfType(Of Button)().Single(Function(b) b.Text.Contains("検索"))
            btn.PerformClick()
            subDoEvents()
            Assert.Equal({"DialogForm"}, dlg.mlstForm)
        End Using

        ' Shift を押している間は二頁目（担当者・設定・定義変更）が出る
        subInvoke(frm, "OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))
        Dim strText = String.Join(",", frm.CntFP.Controls.OfType(Of Button)().Where(Function(b) b.Enabled).Select(Function(b) b.Text))
        Assert.Contains("担当者", strText)
        Assert.Contains("定義変更", strText)
        Assert.DoesNotContain("検索", strText)
        subInvoke(frm, "OnKeyUp", New KeyEventArgs(Keys.ShiftKey))
        frm.Close()
    End Sub

End Class
