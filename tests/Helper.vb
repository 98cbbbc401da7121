Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the settings and the database as main does, and drives the screen as staff do. The tests
''' own the order lines and masters of company KAISYA.
''' </summary>
Friend Module Helper

    ''' <summary>
    ''' Each Start deletes and reseeds the rows of this company only, so data of other companies in
    ''' the same database is left alone.
    ''' </summary>
    Public Const KAISYA As Integer = 9

    Public Sub Start()
        ' The settings file is read from the test output folder, so its connection string must
        ' reach the test database.
        gobjCommDB = New clsCommDB.mclsCommDB With {.mstrPATH = AppDomain.CurrentDomain.BaseDirectory}
        ' Settings must be read first, because pfcDBOpen takes its connection string from them;
        ' AndAlso skips the open when the read fails.
        Assert.True(gobjCommDB.pfc共通開始() AndAlso gobjCommDB.pfcDBOpen())
        gobjSyohn = New clsSYOHN.mclsSYOHN With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB}
        gobjSiire = New clsSIIRE.mclsSIIRE With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB}
        gobjHACYU = New clsHACY.ClsHACY With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB}
        gobjCommDB.pfcGetSysdate()
        ' The database clock at start, which the tests compare with UPD_DATE after a rewrite.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time
        gintIni会社 = KAISYA
        gintIni店舗 = 1
        For Each strTable As String In {"HACYU", "SIIRE", "SYOHN"}
            Sql("DELETE FROM " & strTable & " WHERE KAISYA = @p0", KAISYA)
        Next
        ' Supplier 100 and product 4901234567890 in store 1 are AddLine's defaults, so a default
        ' line finds both names and other codes find none.
        Sql("INSERT INTO SIIRE (KAISYA, CD, NM) VALUES (@p0, @p1, @p2)", KAISYA, 100, "山田食品")
        Sql("INSERT INTO SYOHN (KAISYA, TENPO, CD, NM) VALUES (@p0, @p1, @p2, @p3)", KAISYA, 1, 4901234567890L, "しょうゆ")
    End Sub

    ''' <summary>An order line of slip intDENP, line 1, quantity 2.5, cost 120, price 300.</summary>
    Public Sub AddLine(ByVal intDENP As Integer, ByVal intHAHOU As Integer, Optional ByVal intSIIRE As Integer = 100,
                       Optional ByVal lngJAN As Long = 4901234567890L, Optional ByVal intSEND As Integer = 20261202, Optional ByVal intTENPO As Integer = 1)
        Sql("INSERT INTO HACYU (KAISYA, S_DATE, TENPO, SIIRE, DENP, GYO, JAN, SENDDATE, HAHOU, KOSU, UKINS, DKINS) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
            KAISYA, 20261201, intTENPO, intSIIRE, intDENP, 1, lngJAN, intSEND, intHAHOU, 2.5D, 300D, 120D)
    End Sub

    Public Function Sql(ByVal strSQL As String, ParamArray objValues() As Object) As Object
        ' Values bind by position as p0, p1 and so on; the result is the first column of the first
        ' row, or Nothing when no row comes back.
        Using cmd As New Npgsql.NpgsqlCommand(strSQL, gobjCommDB.mcnnMate)
            For intI As Integer = 0 To objValues.Length - 1
                cmd.Parameters.AddWithValue("p" & intI, objValues(intI))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Columns of slip intDENP, joined by "|".</summary>
    Public Function Line(ByVal intDENP As Integer) As String
        ' concat_ws drops NULL columns along with their separators, so the expected strings depend
        ' on how the table stores unset values.
        Return CStr(Sql("SELECT concat_ws('|', HAHOU, SENDDATE, UPD_DATE, UPD_PGM) FROM HACYU WHERE KAISYA = @p0 AND DENP = @p1", KAISYA, intDENP))
    End Function

    Public Function OpenScreen() As MT0211.FrmMT0211b
        Dim frm As New MT0211.FrmMT0211b
        frm.Show()
        ' Lets the form finish loading and handle pending messages before the test reads the
        ' sheet.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>The cells of one sheet row, joined by "|".</summary>
    Public Function Row(ByVal frm As MT0211.FrmMT0211b, ByVal intRow As Integer, ParamArray strKeys() As String) As String
        Return String.Join("|", Array.ConvertAll(strKeys, Function(k) frm.mrsHACYU(intRow, k).Text))
    End Function

    Public Sub ClickChoice(ByVal frm As MT0211.FrmMT0211b, ByVal intRow As Integer)
        frm.mrsHACYU.CurrentCell = frm.mrsHACYU.Rows(intRow).Cells("CHOICE")
        ' The check cell must be made current first, because the sheet's OnClick toggles only the
        ' current check cell.
        CallProtected("OnClick", frm.mrsHACYU, EventArgs.Empty)
    End Sub

    Public Sub KeyDown(ByVal frm As MT0211.FrmMT0211b, ByVal key As Keys)
        CallProtected("OnKeyDown", frm, New KeyEventArgs(key))
    End Sub

    Private Sub CallProtected(ByVal strName As String, ByVal ctl As Control, ByVal e As EventArgs)
        ' Invoking Control's protected method through reflection still runs the override of the
        ' given control.
        GetType(Control).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>Answers the next message box with result, once it is open.</summary>
    Public Sub Answer(ByVal result As DialogResult)
        ' The modal box blocks the caller, so this must be started before the step that opens it;
        ' the timer then checks every 100 ms, sets the box's DialogResult once and stops.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If frm.GetType().FullName.Contains("MessageBox") Then
                                         tmr.Stop()
                                         frm.DialogResult = result
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

End Module
