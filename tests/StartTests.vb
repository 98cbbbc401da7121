Imports System.IO

Public Class StartTests

    <Fact>
    Public Sub MainShowsTheScreenAndSavesTheOperatorBack()
        Dim strFile As String = Path.Combine(Application.StartupPath, clsCommDB.mclsCommDB.mstrXML_FILE)
        Dim strShipped As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, clsCommDB.mclsCommDB.mstrXML_FILE))
        Dim frmShown As MT0211.FrmMT0211b = Nothing
        ' Main blocks while its screen is open, so this timer polls every 100 ms from the message
        ' loop until the form appears.
        Dim tmr As New Timer With {.Interval = 100}

        ' main reads the settings beside the running exe: here, the test host.
        File.WriteAllText(strFile, strShipped.Replace("<Xml担当者>00001<", "<Xml担当者>42<"))
        AddHandler tmr.Tick, Sub()
                                 frmShown = Application.OpenForms.OfType(Of MT0211.FrmMT0211b)().FirstOrDefault()
                                 If frmShown Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 ' Stopping the timer first means the F1 check runs only once; the
                                 ' test then expects main to return.
                                 frmShown.CntFP.cntFkey_Down_Chk(cintF1)
                             End Sub
        tmr.Start()
        Try
            ModMT0211_Main.main()
            Assert.Equal(42, glngIni担当者)
            Assert.Equal("42", frmShown.CntHP.mcntHP_NAME(8))
            ' The operator read as 42 is expected to be written back padded to five digits.
            Assert.Contains("<Xml担当者>00042</Xml担当者>", File.ReadAllText(strFile))
        Finally
            ' When the startup and base directories differ, the settings file exists only because
            ' this test wrote it, so it is removed rather than restored.
            If Path.GetFullPath(Application.StartupPath) = Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory) Then
                File.WriteAllText(strFile, strShipped)
            Else
                File.Delete(strFile)
            End If
        End Try
    End Sub

    <Fact>
    Public Sub StartFailsWithoutSettingsOrDatabase()
        ' The temp directory holds no settings file, so the first start must fail.
        Dim objCommDB As New clsCommDB.mclsCommDB With {.mstrPATH = Path.GetTempPath()}

        Assert.False(objCommDB.pfc共通開始())
        objCommDB.mstrPATH = AppDomain.CurrentDomain.BaseDirectory
        Assert.True(objCommDB.pfc共通開始())
        ' Pointing the connection string at port 1 makes the open fail even though the settings
        ' loaded.
        objCommDB.Xml初期設定.Xmlオラクル = objCommDB.Xml初期設定.Xmlオラクル.Replace("Port=5432", "Port=1")
        Assert.False(objCommDB.pfcDBOpen())
    End Sub

    <Fact>
    Public Sub ItemNamesPairWithTheirIds()
        subIDNM()
        Assert.Equal("商品コード|JAN", gudtItemNM(13) & "|" & gudtItemID(13))
    End Sub

    <Fact>
    Public Sub ReportLoadsItsLayout()
        Dim rpt As New MT0211.RptMT0211_Out
        ' Finding a Detail section shows the layout was parsed when the report was constructed.
        Assert.NotNull(rpt.Layout.SelectSingleNode("//Section[@Type='Detail']"))
    End Sub

End Class
