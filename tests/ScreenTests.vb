''' <summary>
''' xUnit tests that drive the order screen as staff would. Each test calls Start to reset company
''' 9's rows, seeds order lines with AddLine and opens the screen. It then acts through F-key
''' checks, clicks on the tick column or key presses, and reads sheet cells, key enabled flags or
''' the table itself. The tests share one database and global objects, which is why Helper turns off
''' parallel test runs. Message boxes are answered in advance through Answer, because the confirming
''' key blocks until the box closes.
''' </summary>
Public Class ScreenTests

    <Fact>
    Public Sub ListsTheSentLinesOfTheStore()
        Start()
        ' Of these four lines only slips 1 and 2 are listed: slip 3 has send date 0, and slip 4
        ' belongs to store 2.
        AddLine(1, 0)
        AddLine(2, 7, intSIIRE:=300, lngJAN:=4900000000001L)
        AddLine(3, 1, intSEND:=0)
        AddLine(4, 1, intTENPO:=2)
        Dim frm = OpenScreen()

        Assert.Equal(2, frm.mrsHACYU.MaxMRows)
        ' DKEI is 2.5 × 120 = 300.0 and UKEI is 2.5 × 300 = 750.0, and method 0 shows as 伝票.
        Assert.Equal("Unchecked|伝票|2026/12/01|100|山田食品|1|1|4901234567890|しょうゆ|2.5|120|300.0|300|750.0",
                     Row(frm, 0, "CHOICE", "HAHOU", "S_DATE", "SIIRE", "SIIRENM", "DENP", "GYO", "JAN", "JANNM", "KOSU", "DKINS", "DKEI", "UKINS", "UKEI"))
        ' Missing masters show 未登録; an unknown method code shows no name.
        Assert.Equal("未登録|未登録|", Row(frm, 1, "SIIRENM", "JANNM", "HAHOU"))
        Assert.Equal({True, True, False, True, True}, {cintF1, cintF6, cintF5, cintF12, cintF3}.Select(Function(k) frm.CntFP.mcntFPintF_FUNC(k)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub MethodKeyTicksItsLinesAndMovesTheTickedOnes()
        Start()
        AddLine(1, 0)
        AddLine(2, 1)
        AddLine(3, 2)
        Dim frm = OpenScreen()

        ' The click ticks row 0. F7 then ticks row 1, which already has method 1 (JCA), and moves
        ' the ticked row 0 to JCA, while the unticked FAX row 2 stays as it is.
        ClickChoice(frm, 0)
        KeyDown(frm, Keys.F7)
        Assert.Equal("Checked|JCA", Row(frm, 0, "CHOICE", "HAHOU"))
        Assert.Equal("Checked|JCA", Row(frm, 1, "CHOICE", "HAHOU"))
        Assert.Equal("Unchecked|FAX", Row(frm, 2, "CHOICE", "HAHOU"))
        ' F6 and F8 are now disabled: pressing them changes nothing.
        frm.CntFP.cntFkey_Down_Chk(cintF6)
        Assert.Equal("Checked|JCA", Row(frm, 0, "CHOICE", "HAHOU"))
        Assert.Equal({False, True, False}, {cintF6, cintF7, cintF8}.Select(Function(k) frm.CntFP.mcntFPintF_FUNC(k)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ClickTicksAndUnticksWithTheLastMethod()
        Start()
        AddLine(1, 1)
        Dim frm = OpenScreen()

        ' The method key is pressed first, so the click ticks with FAX; a second click unticks the
        ' line but FAX stays shown.
        frm.CntFP.cntFkey_Down_Chk(cintF8)
        ClickChoice(frm, 0)
        Assert.Equal("Checked|FAX", Row(frm, 0, "CHOICE", "HAHOU"))
        ClickChoice(frm, 0)
        Assert.Equal("Unchecked|FAX", Row(frm, 0, "CHOICE", "HAHOU"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ExecuteRewritesOnlyTheTickedLinesWhenConfirmed()
        Start()
        AddLine(1, 0)
        AddLine(2, 0)
        ' While an input error is flagged, F12 only moves the focus on: the screen and its ticks stay.
        Dim frmErr = OpenScreen()
        ClickChoice(frmErr, 0)
        NnsTextBox.NnsTextBox.NnsErrValueSh = True
        frmErr.CntFP.cntFkey_Down_Chk(cintF12)
        NnsTextBox.NnsTextBox.NnsErrValueSh = False
        Assert.False(frmErr.IsDisposed)
        Assert.Equal("Checked", Row(frmErr, 0, "CHOICE"))
        frmErr.Close()
        ' No runs first, then Yes: both close the screen, but only Yes rewrites, and slip 2, which
        ' is never ticked, stays unchanged.
        For Each result As DialogResult In {DialogResult.No, DialogResult.Yes}
            Dim frm = OpenScreen()
            frm.CntFP.cntFkey_Down_Chk(cintF8)
            ClickChoice(frm, 0)
            ' Answer is set up before F12, because F12 waits on the confirmation box.
            Answer(result)
            frm.CntFP.cntFkey_Down_Chk(cintF12)
            Assert.True(frm.IsDisposed)
            If result = DialogResult.No Then Assert.Equal("0|20261202|0|", Line(1))
            If result = DialogResult.Yes Then Assert.Equal("店舗 : 1 発注データを再作成しました。", frm.CntFP.mcntFPstrMsg)
        Next
        ' Yes wrote F8's method 2, cleared SENDDATE to 0 and stamped the start date and the
        ' program id.
        Assert.Equal("2|0|" & gintSTART_Date & "|MT0211", Line(1))
        Assert.Equal("0|20261202|0|", Line(2))
    End Sub

    <Fact>
    Public Sub CancelReloadsTheLinesOnce()
        Start()
        AddLine(1, 0)
        Dim frm = OpenScreen()
        ClickChoice(frm, 0)
        ' Added after the screen loaded, so only a reload shows it.
        AddLine(2, 1)

        frm.CntFP.cntFkey_Down_Chk(cintF3)
        Assert.Equal(2, frm.mrsHACYU.MaxMRows)
        Assert.Equal("Unchecked|Unchecked", Row(frm, 0, "CHOICE") & "|" & Row(frm, 1, "CHOICE"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub EndKeyClosesTheScreen()
        Start()
        Dim frm = OpenScreen()
        frm.CntFP.cntFkey_Down_Chk(cintF1)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub ShiftShowsTheSecondKeyPage()
        Start()
        Dim frm = OpenScreen()
        KeyDown(frm, Keys.ShiftKey)
        Assert.Equal(13, frm.CntFP.Controls.OfType(Of Button)().First().Tag)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RewriteRollsBackOnADatabaseError()
        Start()
        AddLine(1, 0)
        Dim frm = OpenScreen()
        ClickChoice(frm, 0)
        frm.Close()
        ' A program id longer than the column fails the rewrite; the rollback leaves the line as it was.
        gobjHACYU.mstrPGMID = "MT0211-TOO-LONG"
        Assert.False(gobjHACYU.fncCreateTransa(0, ""))
        Assert.Equal("0|20261202|0|", Line(1))
        gobjHACYU.mstrPGMID = gstrPGMID
        ' With the program id restored, the entries the closed screen left in gobjHACYU commit:
        ' HAHOU 0, SENDDATE 0 and the start date.
        Assert.True(gobjHACYU.fncCreateTransa(0, ""))
        Assert.Equal("0|0|" & gintSTART_Date & "|MT0211", Line(1))
    End Sub

End Class
