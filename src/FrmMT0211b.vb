' Shows order rows that were already sent for the configured company and store in a grid, lets the
' user tick rows and pick an ordering method (伝票, JCA or FAX), and on F12 writes the ticked rows
' back through gobjHACYU.fncCreateTransa. On Shown the header and function-key panels are set up,
' then subSTART queries HACYU into the shared gDBTable and sub内容表示 fills both the grid and
' gobjHACYU.mudtHACYU, so grid row n and array element n are the same record. F6 to F8 (subCHK)
' and clicks on the CHOICE column change the grid, and sub内容格納 copies the ticks and methods back
' into the array. The Fkey array holds which function keys are enabled, and every screen-state
' routine edits it and then pushes it to the panel through subFkey_Function.
Option Explicit On

Imports GrapeCity.Win.ElTabelle
Imports System.Windows.Forms.Control
Imports MT0211.ModMT0211_Main

Public Class FrmMT0211b

#Region "変数宣言"

    Private mintMax_項目 As Integer = 5
    ''' <summary>
    ''' Enable flag for each function key, indexed by key number (F1 is 1), as sent to CntFP by
    ''' subFkey_Function.
    ''' </summary>
    Private Fkey(24) As Boolean
    Private mblnChk_Cancel As Boolean
    Private mblnERR_On As Boolean
    Private mblnFButton_On As Boolean
    ''' <summary>
    ''' Target of the Focus call at the end of sub処理区分画面設定.
    ''' </summary>
    Private mconCONTROL As Control = New Control  'フォーカス用
    Private mintTENPO As Integer
    ''' <summary>
    ''' Number of rows returned by the last query, which bounds the row loops in sub内容格納 and subCHK.
    ''' </summary>
    Private mintMaxRow As Integer

    ''' <summary>
    ''' Method code last chosen with F6, F7 or F8 (0, 1 or 2, as named by fncGetHahounm); a click on
    ''' CHOICE writes its name into that row, so before any of those keys a click writes 伝票.
    ''' </summary>
    Private mintHAHOU As Integer = 0

#End Region

#Region "メインルーチン"

    Private Sub Frm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        'Headerパネル,Fkeyパネルの初期設定
        Me.CntHP.mcntHP_Init()
        Me.CntFP.mcntFP_Init()
        ''''2009/08/25追加
        With Me.CntHP
            .mcntHP_NAME(0) = "発注データ再作成 "
            .mcntHP_NAME(1) = gstrName
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者
            .mcntHP_Disp()
        End With

        'Fキー表示名称設定
        With Me.CntFP
            ' These flags are only the panel's starting layout; Fkey takes this array below, and
            ' sub処理区分画面設定 and sub画面初期化 then rewrite individual keys.
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True : .mcntFPstrL_NAME(1) = "F1" : .mcntFPstrB_NAME(1) = "終了" : .mcntFPcolBColor(1) = Color.LightCoral : .mcntFPcolFColor(1) = Color.Black
            .mcntFPintF_FUNC(3) = False : .mcntFPstrL_NAME(3) = "F3" : .mcntFPstrB_NAME(3) = "中止" : .mcntFPcolBColor(3) = Color.LightPink : .mcntFPcolFColor(3) = Color.Red
            .mcntFPintF_FUNC(5) = True : .mcntFPstrL_NAME(5) = "F5" : .mcntFPstrB_NAME(5) = "フリー" : .mcntFPcolBColor(5) = gcolBフリー : .mcntFPcolFColor(5) = gcolFフリー
            .mcntFPintF_FUNC(6) = True : .mcntFPstrL_NAME(6) = "F6" : .mcntFPstrB_NAME(6) = "伝票" : .mcntFPcolBColor(6) = gcolB新規 : .mcntFPcolFColor(6) = gcolF新規
            .mcntFPintF_FUNC(7) = True : .mcntFPstrL_NAME(7) = "F7" : .mcntFPstrB_NAME(7) = "JCA" : .mcntFPcolBColor(7) = gcolB変更 : .mcntFPcolFColor(7) = gcolF変更
            .mcntFPintF_FUNC(8) = True : .mcntFPstrL_NAME(8) = "F8" : .mcntFPstrB_NAME(8) = "FAX" : .mcntFPcolBColor(8) = gcolB削除 : .mcntFPcolFColor(8) = gcolF削除
            .mcntFPintF_FUNC(9) = True : .mcntFPstrL_NAME(9) = "F9" : .mcntFPstrB_NAME(9) = "出力" : .mcntFPcolBColor(9) = gcolB印字 : .mcntFPcolFColor(9) = gcolF印字
            .mcntFPintF_FUNC(11) = False : .mcntFPstrL_NAME(11) = "F11" : .mcntFPstrB_NAME(11) = "検索" : .mcntFPcolBColor(11) = Color.LightGray : .mcntFPcolFColor(11) = Color.Black
            .mcntFPintF_FUNC(12) = False : .mcntFPstrL_NAME(12) = "F12" : .mcntFPstrB_NAME(12) = "実行" : .mcntFPcolBColor(12) = Color.WhiteSmoke : .mcntFPcolFColor(12) = Color.DarkGreen
        End With

        Fkey = Me.CntFP.mcntFPintF_FUNC()
        Me.CntFP.cntsubFP_Disp(1)

        'スプレッドの初期設定
        With Me.mrsHACYU
            ' Return moves the editor to the next cell and the arrow keys leave edit mode, so the
            ' user can key through the rows.
            .ColumnHeaders.AllowResize = DirectionMode.None
            .ScrollBars = ScrollBars.Vertical
            Dim objKeyActions(0) As MKeyAction
            objKeyActions(0) = MKeyAction.EditorNext
            .Shortcuts.Add(Keys.Return, objKeyActions)
            .KeepHighlighted = False
            .EditType = GrapeCity.Win.ElTabelle.EditType.Text
            .ExitOnArrows = True
            .HighlightEditText = True
            .AutoSize = False
        End With


        '処理区分部の表示
        '既定
        mint処理区分 = フリー
        ' Both routines set flags, and sub画面初期化 runs second, so the keys left enabled are F1, F3,
        ' F6, F7, F8 and F12.
        sub処理区分画面設定()

        '画面部初期化
        sub画面初期化()

        '初期キー取込
        mblnChk_Cancel = False
        Me.CntHP.mcntHP_Disp()


        'スプレッドクリア
        Me.mrsHACYU.MaxMRows() = 0
        ' The grid stays hidden while subSTART reloads it, and is shown again once all rows are
        ' in.
        Me.mrsHACYU.Visible = False

        Call subSTART()

        Me.mrsHACYU.Visible = True

    End Sub

    ''' <summary>
    ''' Pushes the current Fkey flags to the function panel and redraws it, which is how every flag
    ''' change takes effect.
    ''' </summary>
    Private Sub subFkey_Function()
        Me.CntFP.mcntFPintF_FUNC = Fkey
        Me.CntFP.cntsubFP_Disp(1)
    End Sub

    ''' <summary>
    ''' Start-of-entry key state; it also empties the grid, so sub実行処理 leaves no rows on screen
    ''' after it runs.
    ''' </summary>
    Private Sub sub画面初期化()

        Fkey(cintF1) = True
        Fkey(cintF3) = True
        Fkey(cintF12) = True
        Fkey(cintF5) = False
        Fkey(cintF6) = True
        Fkey(cintF7) = True
        Fkey(cintF8) = True
        Fkey(cintF9) = False
        Fkey(cintF11) = False
        Fkey(cintF13) = False
        Fkey(cintF17) = False
        Call subFkey_Function()

        mblnChk_Cancel = False
        If mrsHACYU.MaxMRows > 0 Then
            mrsHACYU.MaxMRows() = 0
        End If

    End Sub

    ''' <summary>
    ''' Leaves only F1 enabled, just before the form closes after F12.
    ''' </summary>
    Private Sub sub画面エンド()

        Fkey(cintF1) = True
        Fkey(cintF3) = False
        Fkey(cintF12) = False
        Fkey(cintF5) = False
        Fkey(cintF6) = False
        Fkey(cintF7) = False
        Fkey(cintF8) = False
        Fkey(cintF9) = False
        Fkey(cintF11) = False
        Fkey(cintF13) = False
        Fkey(cintF17) = False

        Call subFkey_Function()

    End Sub

    ''' <summary>
    ''' Loads only rows with a nonzero SENDDATE, that is, rows already sent; the ORDER BY fixes the
    ''' grid order as date, supplier, slip, line.
    ''' </summary>
    Private Sub subSTART()
        '送信済みの発注データ読込
        mintTENPO = gintIni店舗
        ' Fill appends to the table, so it is cleared first to stop rows from a previous F3 reload
        ' piling up.
        gDBTable.Clear()
        Using cmd As New Npgsql.NpgsqlCommand("SELECT * FROM HACYU WHERE KAISYA = @KAISYA AND TENPO = @TENPO AND SENDDATE <> 0 ORDER BY S_DATE, SIIRE, DENP, GYO", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", gintIni会社)
            cmd.Parameters.AddWithValue("TENPO", mintTENPO)
            Using adp As New Npgsql.NpgsqlDataAdapter(cmd)
                adp.Fill(gDBTable)
            End Using
        End Using

        Call sub内容表示(False)

    End Sub

#End Region

#Region " キーイベント "

    ''' <summary>
    ''' Shift switches the panel to display mode 2; F1 to F24 map to 1 to 24 (F6 becomes 6) for the
    ''' panel's key check, which raises cntFkey_Down.
    ''' </summary>
    Private Sub Frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.ShiftKey Then
            Me.CntFP.cntsubFP_Disp(2)
        ElseIf (e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24) Then
            Me.CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If
    End Sub

    ''' <summary>
    ''' Runs the handler for a function key number passed up from the panel.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        If e = cintF1 Then
            '終了
            Me.Close()

        ElseIf e = cintF3 Then
            '中止
            Call sub画面初期化()

            'スプレッドクリア
            Me.mrsHACYU.Visible = False

            Call subSTART()

            Me.mrsHACYU.Visible = True

        ElseIf e = cintF6 Then
            '伝票再作成
            subCHK(0)

        ElseIf e = cintF7 Then
            'JCA再作成
            subCHK(1)

        ElseIf e = cintF8 Then
            'FAX再作成
            subCHK(2)

        ElseIf e = cintF12 Then
            '実行

            If NnsTextBox.NnsTextBox.NnsErrValueSh = True Then
                ' While the text box error flag is set, F12 only moves focus to the next control
                ' and nothing runs.
                SelectNextControl(Me.ActiveControl, True, True, True, True)
            Else
                ' The form closes once sub実行処理 returns, whether the user answered Yes or No to its
                ' prompt.
                Call sub実行処理()
                Call sub画面エンド()
                Me.Close()
            End If
        End If

    End Sub

#End Region

#Region " スプレッドイベント "

    ''' <summary>
    ''' スプレッドクリックイベント
    ''' </summary>
    Private Sub mrsHACYU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsHACYU.Click

        Dim intCHOICERow As Integer
        Dim strACTIVECellKey As String
        Dim strHAHOUNM As String = Nothing

        ' Works only on the CHOICE column: it stamps the method from mintHAHOU into that row's
        ' HAHOU cell.
        intCHOICERow = mrsHACYU.ActiveMRowIndex
        strACTIVECellKey = mrsHACYU.ActiveCellKey

        If strACTIVECellKey = "CHOICE" Then
            fncGetHahounm(mintHAHOU, strHAHOUNM)
            mrsHACYU(intCHOICERow, "HAHOU").Value = strHAHOUNM
        End If

    End Sub

    ''' <summary>
    ''' Reads gDBTable by column position: 0 company, 1 date, 2 store, 3 type, 4 supplier, 5 slip, 6
    ''' line, 12 JAN, 15 method, 17 quantity, 20 and 22 unit prices.
    ''' </summary>
    Private Sub sub内容表示(ByVal blnRet As Boolean)

        Dim curKSU As Decimal   '個数（小数点あり）
        Dim intiROW As Integer  '出力行
        Dim int仕入先CD As Integer  '仕入先CD
        Dim lng商品CD As Long       '商品CD
        Dim int店CD As Integer  '店CD
        Dim str仕入先 As String '仕入先
        Dim str商品名 As String '商品名
        Dim dr As DataRow   'データロウ

        ReDim gobjHACYU.mudtHACYU(mintMaxRow)

        Me.mrsHACYU.AllowUserToAddMRows = True
        Me.Refresh()
        Me.mrsHACYU.Visible = False

        '全データカウント
        mintMaxRow = gDBTable.Rows.Count

        For Each dr In gDBTable.Rows

            ' The integer date is formatted as digit groups, for example 12345678 shows as
            ' 1234/56/78.
            Me.mrsHACYU(intiROW, "S_DATE").Value = Format(CType(dr(1), Integer), "0000/00/00")
            Me.mrsHACYU(intiROW, "SIIRE").Value = CType(dr(4), String)
            Me.mrsHACYU(intiROW, "DENP").Value = CType(dr(5), String)
            Me.mrsHACYU(intiROW, "GYO").Value = CType(dr(6), String)
            Me.mrsHACYU(intiROW, "JAN").Value = CType(dr(12), String)
            Me.mrsHACYU(intiROW, "KOSU").Value = CType(dr(17), String)    '個数は小数点あり
            Me.mrsHACYU(intiROW, "DKINS").Value = CType(dr(22), String)   '単価は小数点あり
            Me.mrsHACYU(intiROW, "UKINS").Value = CType(dr(20), String)   '単価は小数点あり

            int店CD = CType(dr(2), Integer)
            ' The JAN text is also parsed as a Long for the product lookup; a product that is not
            ' found shows 未登録.
            lng商品CD = CType(dr(12), Long)
            str商品名 = ""
            fncGetJannm(int店CD, lng商品CD, str商品名)
            Me.mrsHACYU(intiROW, "JANNM").Value = str商品名

            int仕入先CD = CType(dr(4), Integer)
            str仕入先 = ""
            fncGetSiirenm(int仕入先CD, str仕入先)
            Me.mrsHACYU(intiROW, "SIIRENM").Value = str仕入先

            ' Column 15 is the method code, and the supplier variables are reused here to turn it
            ' into its display name.
            int仕入先CD = CType(dr(15), Integer)
            str仕入先 = ""
            fncGetHahounm(int仕入先CD, str仕入先)
            Me.mrsHACYU(intiROW, "HAHOU").Value = str仕入先

            curKSU = CType(dr(17), Decimal)
            ' Line totals are quantity times unit price, for example 2.5 × 120 = 300 for DKEI.
            Me.mrsHACYU(intiROW, "DKEI").Value = CType(curKSU * (CType(dr(22), Decimal)), String)
            Me.mrsHACYU(intiROW, "UKEI").Value = CType(curKSU * (CType(dr(20), Decimal)), String)

            ' Grows the array to intiROW + 1 elements while keeping earlier rows, so it always
            ' matches the grid row count.
            ReDim Preserve gobjHACYU.mudtHACYU(intiROW)

            With gobjHACYU
                '会社CD
                gobjHACYU.mintKaisya = CType(dr(0), Integer)
                '処理日
                .mudtHACYU(intiROW).intS_DATE = CType(dr(1), Integer)
                '店CD
                .mudtHACYU(intiROW).intTENPO = CType(dr(2), Integer)
                '区分
                .mudtHACYU(intiROW).intKUBN = CType(dr(3), Integer)
                '仕入先CD
                .mudtHACYU(intiROW).intSIIRE = CType(dr(4), Integer)
                '伝票番号
                .mudtHACYU(intiROW).intDENP = CType(dr(5), Integer)
                '行番号
                .mudtHACYU(intiROW).intGYO = CType(dr(6), Integer)
                '発注方法
                .mudtHACYU(intiROW).intHAHOU = CType(dr(15), Integer)
                'システム日付
                gobjHACYU.mintSysDate = gintSTART_Date
                'システム時刻
                gobjHACYU.mintSysTime = gintSTART_Time
                '読込最大行数
                gobjHACYU.mintM_Read_Max = mintMaxRow
                'プログラムID
                gobjHACYU.mstrPGMID = gstrPGMID

            End With

            intiROW = intiROW + 1

        Next dr

        Me.mrsHACYU.Visible = True

        ' Resets the panel progress bar to 0 and redraws it in mode 6 after loading.
        Me.CntFP.mcntFPintPbar(0) = 0
        Me.CntFP.cntsubFP_Disp(6)


    End Sub


#End Region

#Region " 処理区分　設定 "

    ''' <summary>
    ''' Sets the free-entry mode: it picks the form colours, clears the panel message and sets the
    ''' function keys.
    ''' </summary>
    Private Sub sub処理区分画面設定()

        '初期設定
        mint処理区分 = フリー

        Fkey(cintF3) = True
        Fkey(cintF6) = True
        Fkey(cintF7) = True
        Fkey(cintF8) = True
        Fkey(cintF12) = True
        Fkey(cintF1) = False
        Fkey(cintF5) = False
        Fkey(cintF9) = False
        Fkey(cintF11) = False
        Fkey(cintF13) = False
        Fkey(cintF17) = False

        mblnERR_On = False

        'フリーカラー
        Me.BackColor = gcolBフリー
        Me.lbl処理区分.ForeColor = gcolFフリー

        Call subFkey_Function()

        '処理区分メッセージ
        Me.CntFP.mcntFPstrMsg = ""
        Me.CntFP.cntsubFP_Disp(5)

        mconCONTROL.Focus()

    End Sub

#End Region

#Region " 内容格納 "

    ''' <summary>
    ''' Copies grid choices into gobjHACYU for registration: ticked rows get SENDDATE 0 and a method
    ''' code taken from the HAHOU text; unticked rows get intSkipFlag.
    ''' </summary>
    Private Sub sub内容格納()

        Dim intiROW As Integer  '行カウンタ
        Dim strHAHOU As String = Nothing    '発注方法

        For intiROW = 0 To mintMaxRow - 1

            With gobjHACYU

                If Me.mrsHACYU(intiROW, "CHOICE").Text = "Checked" Then
                    .mudtHACYU(intiROW).intSENDDATE = 0

                    strHAHOU = CType(Me.mrsHACYU(intiROW, "HAHOU").Value, String)

                    ' A HAHOU text other than these three names keeps the code loaded from column
                    ' 15.
                    Select Case strHAHOU
                        Case "伝票"
                            .mudtHACYU(intiROW).intHAHOU = 0
                        Case "JCA"
                            .mudtHACYU(intiROW).intHAHOU = 1
                        Case "FAX"
                            .mudtHACYU(intiROW).intHAHOU = 2
                    End Select
                Else
                    .mudtHACYU(intiROW).intSkipFlag = True
                End If

            End With

        Next

    End Sub

    ''' <summary>
    ''' Applies one method: rows whose HAHOU passes the Is test against the name are ticked, then
    ''' every ticked row, including rows the user ticked by hand, takes that method name.
    ''' </summary>
    Private Sub subCHK(ByVal intHAHOU As Integer)

        Dim intiROW As Integer  '行カウンタ
        Dim strHAHOUNM As String = Nothing  '発注方法名

        mintHAHOU = intHAHOU

        fncGetHahounm(intHAHOU, strHAHOUNM)

        Me.mrsHACYU.Visible = False

        For intiROW = 0 To mintMaxRow - 1

            If Me.mrsHACYU(intiROW, "HAHOU").Value Is strHAHOUNM Then
                Me.mrsHACYU(intiROW, "CHOICE").Text = "Checked"
            End If

            If Me.mrsHACYU(intiROW, "CHOICE").Text = "Checked" Then
                Me.mrsHACYU(intiROW, "HAHOU").Value = strHAHOUNM
            End If

        Next

        Me.mrsHACYU.Visible = True

        ' Only the key for the method just chosen stays enabled among F6 to F8; for example after
        ' F7, F6 and F8 stay off until sub画面初期化.
        Fkey(cintF6) = False
        Fkey(cintF7) = False
        Fkey(cintF8) = False

        Select Case intHAHOU
            Case 0
                Fkey(cintF6) = True
            Case 1
                Fkey(cintF7) = True
            Case 2
                Fkey(cintF8) = True
        End Select
        Call subFkey_Function()

    End Sub

#End Region

#Region "実行処理"

    Private Sub sub実行処理()

        Dim blnRet As Boolean
        Dim msg As DialogResult
        Dim strmsg As String = ""

        strmsg = ""
        strmsg = strmsg & "　" & "処理" & "　" & "を実行してもいいですか？" & "　"
        msg = MessageBox.Show(strmsg, "確認", MessageBoxButtons.YesNo)

        ' Answering No returns before anything is stored or registered.
        If msg = DialogResult.No Then
            Exit Sub
        End If

        Call sub内容格納()
        blnRet = fnc登録処理()
        If blnRet = True Then
            ' The success message shows only when fnc登録処理 returns True; the grid is cleared in
            ' both cases.
            Me.CntFP.mcntFPstrMsg = "店舗 : " & CStr(mintTENPO) & " 発注データを再作成しました。"
            Me.CntFP.cntsubFP_Disp(5)
        End If

        Call sub画面初期化()

    End Sub

    Private Function fnc登録処理() As Boolean

        ' Registration goes through the shared gobjHACYU, using the records that sub内容格納 has just
        ' prepared.
        fnc登録処理 = gobjHACYU.fncCreateTransa(0, "")

    End Function

    ''' <summary>
    ''' Looks up the name through a one-element request in the shared gobjSyohn and returns the
    ''' fnc商品_get result; when that fails the name becomes 未登録.
    ''' </summary>
    Private Function fncGetJannm(ByVal intTENPO As Integer, ByVal lngCD As Long, ByRef strNM As String) As Boolean

        ReDim gobjSyohn.mudtSYOHN(0)

        With gobjSyohn
            .mudtSYOHN(0).mintKAISYA = gintIni会社
            .mudtSYOHN(0).mintTENPO = intTENPO
            .mudtSYOHN(0).mlngCD = lngCD
        End With

        fncGetJannm = gobjSyohn.fnc商品_get()

        If fncGetJannm = True Then
            strNM = gobjSyohn.mudtSYOHN(0).mstrNM
            GoTo FNC_END
        End If

        strNM = "未登録"

FNC_END:

    End Function

    ''' <summary>
    ''' Same pattern as fncGetJannm, but for suppliers through gobjSiire and fnc仕入先_get.
    ''' </summary>
    Private Function fncGetSiirenm(ByVal intCD As Integer, ByRef strNM As String) As Boolean

        ReDim gobjSiire.mudtSIIRE(0)

        With gobjSiire
            .mudtSIIRE(0).mintKAISYA = gintIni会社
            .mudtSIIRE(0).mintCD = intCD
        End With

        fncGetSiirenm = gobjSiire.fnc仕入先_get

        If fncGetSiirenm = True Then
            strNM = gobjSiire.mudtSIIRE(0).mstrNM
            GoTo FNC_END
        End If

        strNM = "未登録"

FNC_END:

    End Function

    ''' <summary>
    ''' Maps codes 0, 1 and 2 to 伝票, JCA and FAX; any other code returns True and leaves strNM as
    ''' passed in, which in sub内容表示 is an empty string.
    ''' </summary>
    Private Function fncGetHahounm(ByVal intCD As Integer, ByRef strNM As String) As Boolean

        Select Case intCD
            Case 0
                strNM = "伝票"
                fncGetHahounm = True
            Case 1
                strNM = "JCA"
                fncGetHahounm = True
            Case 2
                strNM = "FAX"
                fncGetHahounm = True
            Case Else
                fncGetHahounm = True
        End Select

    End Function

#End Region

End Class
