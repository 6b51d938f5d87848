' 起動と終了（ヘッダー、ファンクションキー、定義ファイルの作成、設定ファイルの書き戻し）
Public Class StartTests

    <Fact>
    Public Sub 起動するとヘッダーと有効なキーが出て_F1で終了すると設定が書き戻される()
        subDB再読込()
        Dim frm = Fnc起動()
        Dim strINI As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI")

        ' Fnc起動 deleted the definition file, so this shows that startup writes it again with
        ' default values.
        Assert.True(File.Exists(Path.Combine(strINI, "MT0580_特売CSV取込.xml")))
        Assert.Equal("特売ＣＳＶ取込  処理", frm.CntHP.mcntHP_NAME(0))
        Assert.Equal(gstrName, frm.CntHP.mcntHP_NAME(1))
        Assert.StartsWith("Ver ", frm.CntHP.mcntHP_NAME(2))
        Assert.Equal("1", frm.CntHP.mcntHP_NAME(4))
        Assert.Equal("1", frm.CntHP.mcntHP_NAME(6))
        Assert.Equal("1", frm.CntHP.mcntHP_NAME(8))
        Assert.Equal("山田　太郎", frm.CntHP.mcntHP_NAME(9))

        ' These key numbers are enabled when nothing has been read yet. The output keys, F10 and
        ' F12 must stay disabled until a file has been searched and read.
        For Each i In {1, 3, 9, 11, 13, 17, 21}
            Assert.True(frm.CntFP.mcntFPintF_FUNC(i), "F" & i)
        Next
        For Each i In {5, 6, 7, 8, 10, 12}
            Assert.False(frm.CntFP.mcntFPintF_FUNC(i), "F" & i)
        Next

        ' The last-used folder is set only in the global. F1 then closes the form and writes this
        ' value back into the settings file.
        gstrIniCSV_READ_PATHLast = "/tmp/mt0580/最後のフォルダ"
        subKey(frm, Keys.F1)

        Assert.True(frm.IsDisposed)
        Assert.Contains("<XmlCSV_READ_PATHLast>/tmp/mt0580/最後のフォルダ</XmlCSV_READ_PATHLast>",
                        File.ReadAllText(Path.Combine(strINI, "初期設定.xml")))
    End Sub

End Class
