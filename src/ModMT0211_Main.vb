' Holds the program's shared state and its entry point: settings copied from the common DB
' object's XML initial settings, shared data tables, lookup helper objects, display colours, mode
' labels and numeric constants. main sets the application path, starts the common class, opens the
' database, gives the one connection and the common object to every helper, copies the settings
' into the gIni fields, then shows FrmMT0211b modally. When that form closes, main writes three
' settings back, ends the common class, closes the connection and releases the helpers. subIDNM
' fills two parallel arrays with item captions and their IDs.
Option Explicit On 
Module ModMT0211_Main

	''' <summary>
	''' One item of a layout, with position, key-move, tab, range-order, note, text-output,
	''' initial-range, byte-size and copy settings. gudt項目Data(60) holds 61 of these, indices 0 to
	''' 60.
	''' </summary>
	Public Structure 項目
		Dim mstrName As String '-- 項目名
		Dim mintFlag As Integer '-- 印字フラグ
		Dim mintKey As Integer '-- KEY
		Dim mintPosX As Integer '-- 開始位置X
		Dim mintPosY As Integer '-- 開始位置Y
		Dim mintIndex As Integer '-- 移動Index
		Dim mintTabStop As Integer '-- Tabフラグ
		Dim mintHome As Integer '-- ホーム移動対象
		Dim mintOrder As Integer '-- ID順（範囲選択用）
		Dim mintNoteFlag As Integer '-- "備考"の直接入力項目か否か
		Dim mstrNoteContents As String '-- "備考"の直接入力内容
		Dim mintToTxtFlag As Integer '--TXT出力フラグ
		Dim mlngInitFrom As Long '-- 初期値FROM
		Dim mlngInitTo As Long '-- 初期値TO
		Dim mintNnsMaxByte As Integer '-- バイト数
		Dim mintCopyFlag As Integer '-- 項目コピー対象
		Dim mstrMemo1 As String '-- 備考1
		Dim mstrMemo2 As String '-- 備考2
	End Structure

	''' <summary>
	''' Thirty header name strings kept as separate fields, so code reads them by name, not by
	''' index. gudt帳票ヘッダー項目Data(1) gives two instances.
	''' </summary>
	Public Structure 帳票ヘッダー項目
		Dim mstrHeaderNm1 As String
		Dim mstrHeaderNm2 As String
		Dim mstrHeaderNm3 As String
		Dim mstrHeaderNm4 As String
		Dim mstrHeaderNm5 As String
		Dim mstrHeaderNm6 As String
		Dim mstrHeaderNm7 As String
		Dim mstrHeaderNm8 As String
		Dim mstrHeaderNm9 As String
		Dim mstrHeaderNm10 As String
		Dim mstrHeaderNm11 As String
		Dim mstrHeaderNm12 As String
		Dim mstrHeaderNm13 As String
		Dim mstrHeaderNm14 As String
		Dim mstrHeaderNm15 As String
		Dim mstrHeaderNm16 As String
		Dim mstrHeaderNm17 As String
		Dim mstrHeaderNm18 As String
		Dim mstrHeaderNm19 As String
		Dim mstrHeaderNm20 As String
		Dim mstrHeaderNm21 As String
		Dim mstrHeaderNm22 As String
		Dim mstrHeaderNm23 As String
		Dim mstrHeaderNm24 As String
		Dim mstrHeaderNm25 As String
		Dim mstrHeaderNm26 As String
		Dim mstrHeaderNm27 As String
		Dim mstrHeaderNm28 As String
		Dim mstrHeaderNm29 As String
		Dim mstrHeaderNm30 As String
	End Structure

	''' <summary>
	''' A radio group: one flag, a group box name, up to four buttons each with a flag and two
	''' names, and the group's location and size. gudtラジオボタン項目Data(2) gives three groups.
	''' </summary>
	Public Structure ラジオボタン項目
		Dim mintFlag As Integer
		Dim mstrGbxNm As String
		Dim mintRbnFlag1 As Integer
		Dim mstrSumNm1 As String
		Dim mstrRbnNm1 As String
		Dim mintRbnFlag2 As Integer
		Dim mstrSumNm2 As String
		Dim mstrRbnNm2 As String
		Dim mintRbnFlag3 As Integer
		Dim mstrSumNm3 As String
		Dim mstrRbnNm3 As String
		Dim mintRbnFlag4 As Integer
		Dim mstrSumNm4 As String
		Dim mstrRbnNm4 As String
		Dim mintLocationX As Integer
		Dim mintLocationY As Integer
		Dim mintSizeWidth As Integer
		Dim mintSizeHeight As Integer
	End Structure

	''' <summary>
	''' The gIni fields are filled once in main, after the database opens. After the form closes,
	''' main writes back only 担当者, 担当Level and CSV_WRITE_PATHLast, so main keeps no changes made to
	''' the other fields during the session.
	''' </summary>
	Public gintIni会社 As Integer '//Xml初期設定.Xml会社
	Public gintIni店舗 As Integer '//Xml初期設定.Xml店舗
	Public gstrIni名称 As String '//Xml初期設定.Xml名称
	Public gintIni端末 As Integer  '//Xml初期設定.Xml端末
	Public gstrIni端末名称 As String '//Xml初期設定.Xml端末名称
	Public glngIni担当者 As Long '//Xml初期設定.Xml担当者
	Public gintIni複数起動 As Integer '// Xml初期設定.Xml複数起動
	Public gstrIniオラクル As String  '//Xml初期設定.Xmlオラクル
	Public gstrIniCSV_READ_PATH As String  '//Xml初期設定.XmlCSV_PATH
    Public gstrIniCSV_READ_PATHLast As String  '//Xml初期設定.XmlCSV_PATHLast取込用
	Public gintIniCSV_READ_Last As Integer  '//Xml初期設定.XmlCSV_Last取込用
	Public gstrIniCSV_WRITE_PATH As String  '//Xml初期設定.XmlCSV_PATH
	Public gstrIniCSV_WRITE_PATHLast As String  '//Xml初期設定.XmlCSV_PATHLast出力用
	Public gintIniCSV_WRITE_Last As Integer  '//Xml初期設定.XmlCSV_Last出力用
	Public gstrIniEXCEL_PATH As String  '//Xml初期設定.XmlEXCEL_PATH
	Public gstrIniPDF_PATH As String  '//Xml初期設定.XmlPDF_PATH
	Public gstrIniLOG_PATH As String  '//Xml初期設定.XmlLOG_PATH
	Public gstrIniLOG As String '//Xml初期設定.XmlLOG
	Public gintIni端末Level As Integer  '//Xml初期設定.Xml端末Level
	Public gintIni担当Level As Integer  '//Xml初期設定.Xml担当Level
	Public gintIniメンテMode As Integer  '//Xml初期設定.XmlメンテMode
	Public gblnIni実行chk As Boolean '// Xml初期設定.Xml実行チェック
	Public gintIniSuperPassWord As Integer  '//Xml初期設定.XmlSuperPassWord
	Public gintIniPrintNo As Integer '//Xml初期設定.XmlPrintNo
	Public gintIni検索 As Integer  '//Xml初期設定.Xml検索
	Public gintIni処理店舗 As Integer  '//Xml初期設定.Xml処理店舗

	Public gDBTable As New DataTable
	Public gDBTable1 As New DataTable
	Public gDBTable2 As New DataTable
	Public gDBTable3 As New DataTable
	Public gstrAPL_PATH As String
	Public gintSTART_Date As Integer
	Public gintSTART_Time As Integer
	Public gintPrintType As Integer
	Public gstrTitle As String '//帳票Title
	Public gintTNMTNO As Integer
	Public gintKAISYA As Integer
	Public gintTENPO As Integer
	Public gstrNM As String
	Public gintKUBN As Integer
	Public glngCD As Long
	Public gstrCDNM As String
	Public gintYMD As Integer
	Public gdecURIAGE As Decimal
	Public gdecSIIRE As Decimal
	Public gdecARARI As Decimal
	Public gdecZAIKO As Decimal
	Public gdecARITU As Decimal
	Public gintYYYYMM As Integer
	Public gintBoxNo As Integer
	Public gintRbnFlag As Integer

	Public gstrName As String = "NNS_MATE"
	Public gstrVER As String = "Ver 1.00 "
	Public gstrPGMID As String = "MT0211"

	''' <summary>
	''' These helpers are built when the module initialises, but they get their connection and
	''' common object only in main. Any use before those assignments finds them unset.
	''' </summary>
	Public gobjCommDB As New clsCommDB.mclsCommDB
	Public gobjTenpo As New clsTENPO.mclsTENPO
	Public gobjDbnri As New clsDBNRI.mclsDBNRI
	Public gobjBunri As New clsBUNRI.mclsBUNRI
	Public gobjBumon As New clsBUMON.mclsBUMON
	Public gobjSiire As New clsSIIRE.mclsSIIRE
	Public gobjMaker As New clsMAKER.mclsMAKER
	Public gobjClass As New clsCLASS.mclsCLASS
	Public gobjSyohn As New clsSYOHN.mclsSYOHN
	Public gobjTanto As New clsTANTO.mclsTANTO
	Public gobjRegmf As New clsREGMF.mclsREGMF
	Public gobjKmf As New clsKMF.mclsKMF
	Public gobjSname As New clsSNAME.mclsSNAME
	Public gobjSystm As New clsSYSTM.mclsSYSTM
	Public gobjHACYU As New clsHACY.ClsHACY
	Public gobjPassWord As New cls共通.mFrmPassWord
	Public g日付管理 As New cls共通.mCls日付管理
	Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET
	Public gFrmモニター明細 As New Frmモニター明細.mFrmモニター明細

	'-- 色
	Public gcolF表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(40, 255, 40)
	''' <summary>
	''' First palette: strong foreground (F) and pale background (B) colours for the display,
	''' immediate-print, PDF and CSV cases.
	''' </summary>
	Public gcolF即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)
	Public gcolFＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)
	Public gcolFＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)
	Public gcolB表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 190)
	Public gcolB即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)
	Public gcolBＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)
	Public gcolBＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)

	'-- 色
	Public gcolFフリー As System.Drawing.Color = System.Drawing.Color.Black
	''' <summary>
	''' Second palette, per processing mode. 新規, 変更, 削除 and 印字 reuse the same RGB values as 表示, 即印字,
	''' ＰＤＦ and ＣＳＶ above, in that order, so changing one palette does not change the other.
	''' </summary>
	Public gcolF新規 As System.Drawing.Color = System.Drawing.Color.FromArgb(40, 255, 40)
	Public gcolF変更 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)
	Public gcolF削除 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)
	Public gcolF印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)
	Public gcolBフリー As System.Drawing.Color = System.Drawing.Color.FromArgb(235, 235, 235)
	Public gcolB新規 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 190)
	Public gcolB変更 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)
	Public gcolB削除 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)
	Public gcolB印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)
	'-- 処理片
	Public gstrフリー処理 As String = ""
	''' <summary>
	''' Bracketed labels that go with the 新規, 変更, 削除 and 印字 colours above.
	''' </summary>
	Public gstr新規処理 As String = "[ 新規処理 ]"
	Public gstr変更処理 As String = "[ 変更処理 ]"
	Public gstr削除処理 As String = "[ 削除処理 ]"
	Public gstr印字処理 As String = "[ 出力処理 ]"

	Public gDBTableM As New DataTable
	Public gDBTableT As New DataTable
	Public gcntFP As New cntFkeyPanel.cntFkeyPanel
	Public gcntFP86 As New cntFkeyPanel86.cntFkeyPanel86
	Public gdtbTenpo As New DataTable
	Public gdtbDbnri As New DataTable
	Public gdtbBunri As New DataTable
	Public gdtbBumon As New DataTable
	Public gdtbSiire As New DataTable
	Public gdtbMaker As New DataTable
	Public gdtbClass As New DataTable
	Public gdtbTanto As New DataTable
	Public gdtbRegmf As New DataTable
	Public gdtbSname As New DataTable
	''' <summary>
	''' VB bounds are upper indices: 31 basic items and 61 items in each of the M and T arrays.
	''' </summary>
	Public gPara基本(30) As Frmモニター明細.mFrmモニター明細.基本項目
	Public gpara取得M(60) As Frmモニター明細.mFrmモニター明細.取得項目
	Public gpara取得T(60) As Frmモニター明細.mFrmモニター明細.取得項目

	''' <summary>
	''' Fields initialise in declaration order, so gintIMAX is 20 before gudtItemNM and gudtItemID
	''' are sized to 21 elements (0 to 20). Changing gintIMAX later does not resize them.
	''' </summary>
	Public gintIMAX As Integer = 20
	Public gudt項目Data(60) As 項目
	Public gudt帳票ヘッダー項目Data(1) As 帳票ヘッダー項目
	Public gudtラジオボタン項目Data(2) As ラジオボタン項目

	Public gudtItemNM(gintIMAX) As String
	Public gudtItemID(gintIMAX) As String

	'変数定義

	Public mint処理区分 As Integer

	''' <summary>
	''' Processing-mode values 0 to 6.
	''' </summary>
	Public Const フリー As Integer = 0
	Public Const 新規 As Integer = 1
	Public Const 変更 As Integer = 2
	Public Const 削除 As Integer = 3
	Public Const 出力 As Integer = 4
	Public Const 印字 As Integer = 5
	Public Const 設定 As Integer = 6
	''' <summary>
	''' A separate numbering, 1 to 17 with gaps. Its values overlap the mode values above (for
	''' example F終了 and 新規 are both 1), so the two sets are not interchangeable.
	''' </summary>
	Public Const F終了 As Integer = 1
	Public Const F中止 As Integer = 3
	Public Const Fフリー As Integer = 5
	Public Const F伝票 As Integer = 6
	Public Const FJCA As Integer = 7
	Public Const FFAX As Integer = 8
	Public Const F出力 As Integer = 9
	Public Const F検索 As Integer = 11
	Public Const F実行 As Integer = 12
	Public Const F担当 As Integer = 13
	Public Const F設定 As Integer = 17

	''' <summary>
	''' Runs the whole session. Each start-up step must succeed before the next, and the form runs
	''' only after every helper has its connection and the settings are loaded.
	''' </summary>
	Public Sub main()
		Dim wfrmMT0211 As FrmMT0211b

		'アプリケーションのパス
		gstrAPL_PATH = Application.StartupPath
		' The path is given to the common object before pfc共通開始 runs.
		gobjCommDB.mstrPATH = gstrAPL_PATH

		'-- 共通クラス初期処理
		If gobjCommDB.pfc共通開始() = False Then
			' If the common start fails, main exits before any connection exists, and the form is
			' never shown.
			MsgBox("プログラム開始できませんでした。強制終了いたします。")
			Exit Sub
		End If
		'-- DB接続処理
		If gobjCommDB.pfcDBOpen() = False Then
			' If the connection fails, main exits here too, and the form and the later shutdown
			' steps do not run.
			MsgBox("データベースに接続できませんでした。強制終了いたします。")
			Exit Sub
		End If

		'-- DB接続クラスへ確定した接続情報を設定
		gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
		gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
		gobjBunri.mcnnMate = gobjCommDB.mcnnMate
		gobjBumon.mcnnMate = gobjCommDB.mcnnMate
		gobjSiire.mcnnMate = gobjCommDB.mcnnMate
		gobjMaker.mcnnMate = gobjCommDB.mcnnMate
		gobjClass.mcnnMate = gobjCommDB.mcnnMate
		gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
		gobjTanto.mcnnMate = gobjCommDB.mcnnMate
		gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
		gobjKmf.mcnnMate = gobjCommDB.mcnnMate
		gobjSname.mcnnMate = gobjCommDB.mcnnMate
		gobjSystm.mcnnMate = gobjCommDB.mcnnMate
		gobjHACYU.mcnnMate = gobjCommDB.mcnnMate
		gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
		gFrmモニター明細.gcnnMate = gobjCommDB.mcnnMate

		'-- 共通部品クラスへ確定したDBを設定
		gobjTenpo.mobjcommDB = gobjCommDB
		gobjDbnri.mobjcommDB = gobjCommDB
		gobjBunri.mobjcommDB = gobjCommDB
		gobjBumon.mobjcommDB = gobjCommDB
		gobjSiire.mobjcommDB = gobjCommDB
		gobjMaker.mobjcommDB = gobjCommDB
		gobjClass.mobjcommDB = gobjCommDB
		gobjSyohn.mobjcommDB = gobjCommDB
		gobjTanto.mobjcommDB = gobjCommDB
		gobjRegmf.mobjcommDB = gobjCommDB
		gobjKmf.mobjcommDB = gobjCommDB
		gobjSname.mobjcommDB = gobjCommDB
		gobjSystm.mobjcommDB = gobjCommDB
		gobjHACYU.mobjcommDB = gobjCommDB
		gFrmMs_Get.mobjCmn = gobjCommDB

		' pfcGetSysdate fills mintSYSDATE and mintSYSDATE_Time, which are read right after as the
		' session's start date and time.
		gobjCommDB.pfcGetSysdate()
		gintSTART_Date = gobjCommDB.mintSYSDATE
		gintSTART_Time = gobjCommDB.mintSYSDATE_Time

		'CommDB初期設定
		With gobjCommDB

			' Copies every XML setting into the module fields, so forms read the globals instead
			' of going back to gobjCommDB.
			gintIni会社 = .Xml初期設定.Xml会社
			gintIni店舗 = .Xml初期設定.Xml店舗
			gstrIni名称 = .Xml初期設定.Xml名称
			gintIni端末 = .Xml初期設定.Xml端末
			gstrIni端末名称 = .Xml初期設定.Xml端末名称
			glngIni担当者 = .Xml初期設定.Xml担当者

			gintIni複数起動 = .Xml初期設定.Xml複数起動
			gstrIniオラクル = .Xml初期設定.Xmlオラクル
			gstrIniCSV_READ_PATH = .Xml初期設定.XmlCSV_READ_PATH
            gstrIniCSV_READ_PATHLast = .Xml初期設定.XmlCSV_READ_PATHLast
			gintIniCSV_READ_Last = .Xml初期設定.XmlCSV_READ_Last
			gstrIniCSV_WRITE_PATH = .Xml初期設定.XmlCSV_WRITE_PATH
			gstrIniCSV_WRITE_PATHLast = .Xml初期設定.XmlCSV_WRITE_PATHLast
			gintIniCSV_WRITE_Last = .Xml初期設定.XmlCSV_WRITE_Last
			gstrIniEXCEL_PATH = .Xml初期設定.XmlEXCEL_PATH
			gstrIniPDF_PATH = .Xml初期設定.XmlPDF_PATH
			gstrIniLOG_PATH = .Xml初期設定.XmlLOG_PATH
			gstrIniLOG = .Xml初期設定.XmlLOG
			gintIni端末Level = .Xml初期設定.Xml端末Level
			gintIni担当Level = .Xml初期設定.Xml担当Level
			gintIniメンテMode = .Xml初期設定.XmlメンテMode
			gblnIni実行chk = .Xml初期設定.Xml実行チェック
			gintIniSuperPassWord = .Xml初期設定.XmlSuperPassWord
			gintIniPrintNo = .Xml初期設定.XmlPrintNo
			gintIni検索 = .Xml初期設定.Xml検索
			gintIni処理店舗 = .Xml初期設定.Xml処理店舗
		End With

		'モニター表示
		wfrmMT0211 = New FrmMT0211b
		' ShowDialog blocks until the form closes, so all interactive work happens inside it. The
		' lines below run only afterwards.
		wfrmMT0211.ShowDialog()
		wfrmMT0211 = Nothing

		' Formatted as text before storing. For example, staff 123 becomes "00123", and level 3
		' with "0" becomes "3". All three write-backs happen before psb共通終了.
		gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
		gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
		gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

		gobjCommDB.psb共通終了()
		'-- オラクルクローズ
		gobjCommDB.mcnnMate.Close()
		gobjCommDB = Nothing
		gobjTenpo = Nothing
		gobjDbnri = Nothing
		gobjBunri = Nothing
		gobjBumon = Nothing
		gobjSiire = Nothing
		gobjMaker = Nothing
		gobjClass = Nothing
		gobjSyohn = Nothing
		gobjTanto = Nothing
		gobjRegmf = Nothing
		gobjKmf = Nothing
		gobjSname = Nothing
		gobjSystm = Nothing
		gobjHACYU = Nothing
		gFrmMs_Get = Nothing
		gFrmモニター明細 = Nothing

	End Sub

	'基幹HD  2014/01/13 基幹・端末IDの名称設定 START
	'*********************************************************************************
	'機能      : DB項目名
	'返り値    :
	'機能説明  : DB項目名を設定する
	'変数      :
	'備考      :
	'*********************************************************************************
	Public Sub subIDNM()

		'項目数21までMAX

		'//Name
		gudtItemNM(0) = "" '0番目は設定しない

		' Fills parallel arrays: gudtItemNM(i) is the caption and gudtItemID(i) the ID for item i,
		' for i from 1 to 20. Index 0 is not a real item, and its ID is a single space. Index 20
		' is the arrays' upper bound, set by gintIMAX, so a 21st item would raise
		' IndexOutOfRangeException unless gintIMAX is raised first.
		gudtItemNM(1) = "店舗"
		gudtItemNM(2) = "店舗名"
		gudtItemNM(3) = "発注日"
		gudtItemNM(4) = "仕入先"
		gudtItemNM(5) = "仕入先名"
		gudtItemNM(6) = "納品日付"
		gudtItemNM(7) = "委託"
		gudtItemNM(8) = "特売"
		gudtItemNM(9) = "伝票番号"
		gudtItemNM(10) = "行"
		gudtItemNM(11) = "担当"
		gudtItemNM(12) = "部門"
		gudtItemNM(13) = "商品コード"
		gudtItemNM(14) = "商品名"
		gudtItemNM(15) = "数量"
		gudtItemNM(16) = "原価"
		gudtItemNM(17) = "原価合計"
		gudtItemNM(18) = "売価"
		gudtItemNM(19) = "売価合計"
		gudtItemNM(20) = "備考1"

		'//IDname
		gudtItemID(0) = " "
		' The IDs must stay aligned with the captions by index. For example, index 13 pairs
		' "商品コード" with "JAN", and index 17 pairs "原価合計" with "DKEI". Inserting an entry in only
		' one array shifts every later pair.
		gudtItemID(1) = "TENPO"
		gudtItemID(2) = "TENPONM"
		gudtItemID(3) = "S_DATE"
		gudtItemID(4) = "SIIRE"
		gudtItemID(5) = "SIIRENM"
		gudtItemID(6) = "NDATE"
		gudtItemID(7) = "ITAK"
		gudtItemID(8) = "TOKUBAI"
		gudtItemID(9) = "DENP"
		gudtItemID(10) = "GYO"
		gudtItemID(11) = "TANTO"
		gudtItemID(12) = "BUMON"
		gudtItemID(13) = "JAN"
		gudtItemID(14) = "JANNM"
		gudtItemID(15) = "KOSU"
		gudtItemID(16) = "DKINS"
		gudtItemID(17) = "DKEI"
		gudtItemID(18) = "UKINS"
		gudtItemID(19) = "UKEI"
		gudtItemID(20) = "MEMO1"

	End Sub
	'基幹HD  2014/01/13 基幹・端末IDの名称設定 END

End Module
