''' <summary>
''' Lists registered size codes joined to their item rows, filtered by an item-code range, a
''' size-code range and an optional code or name pattern, and lets the user print, export to PDF or
''' CSV, or pick a row to hand back to the caller. Load starts the shared gobjCommDB object, opens
''' or adopts the Oracle connection and hands it to the gobjBumon and gobjSNAME table helpers, then
''' mfrm_load_sub fills the combos and range panels. Shown sets up the function-key panel, builds
''' the base query and runs the first search. Every search rebuilds mstrSQL from its Main, Where and
''' Order pieces, and fcGet_Exec runs it into the shared gDBTable, which the grid and the CSV writer
''' both read. The caller sets the mIn fields before showing the form and reads mblnOutFlag,
''' mlngOutCD and mstrOutNM after it closes.
''' </summary>
Public Class mFrmSIZE_OUT
    'データベース関連
    Public mcnnMate As New OracleClient.OracleConnection
    Dim mcmdMate As New OracleClient.OracleCommand

    'このフォームで使うデータ
    '親より受け取り
    Public mintInMode As Integer = 0    '0:通常実行,1:検索実行（親はr_01のSHOW,EDIT）
    Public mintInMaster As Integer = 0  '0:登録済,1:マスタから検索（登録済未登録データは作らず、そのままEDIT）
    Public mintInKaisya As Integer      '会社コード
    ''' <summary>
    ''' Copied into mbln有効 at each search; element 0 False enables the print, PDF and CSV keys, True
    ''' disables them.
    ''' </summary>
    Public mblnIn有効(50) As Boolean

    '前回の検索項目保持用
    Public mblnInCond1_Flag As Boolean  'TRUE:F>=TO,FALSE:F<T
    Public mstrInCond1_Name As String
    ''' <summary>
    ''' Zero means no item was passed: load then sets the default range 0 to 9999 and the company
    ''' from settings; a non-zero code locks panel 1 to that single item.
    ''' </summary>
    Public mlngInCond1_From As Long     '1行目のF値
    Public mlngInCond1_To As Long       '1行目のT値 mlngCond1_FromLenghZero:0なら単一検索

    Public mblnInCond2_Flag As Boolean  '2行目
    Public mstrInCond2_Name As String
    Public mlngInCond2_From As Long
    Public mlngInCond2_To As Long


    '親へ渡す
    Public mlngInCd As Long     'パラメータ=新規+mlngInCd
    ''' <summary>
    ''' mblnOutFlag is True after a row is chosen and is also set by subNewSQL_Set in mode 1; F1 and
    ''' cmdExit reset it to False.
    ''' </summary>
    Public mbln選択 As Boolean = False  'パラメータ=mlngInCd<>0
    Public mblnOutFlag As Boolean
    Public mlngOutCond1 As Long
    Public mlngOutCond2 As Long
    ''' <summary>
    ''' Filled only in mode 1, from the BUMON and BUMONNM cells of the grid's current row.
    ''' </summary>
    Public mlngOutCD As Long
    Public mstrOutNM As String


    ''' <summary>
    ''' Working copy of the caller's flags; only element 0 is read, in subChangeState.
    ''' </summary>
    Private mbln有効(50) As Boolean      '動作制御

    'public
    Public mudtItemNM(27) As String
    Public mintTYPE As Integer

    'このフォームだけのデータ
    Private mintMate_type As Integer        '(1)データ管理マテ
    ''' <summary>
    ''' 0 lists results only; 1 lets the user pick a row, which sets the out fields and closes the
    ''' form.
    ''' </summary>
    Public mintMode As Integer = 0          '0:選択,1:一覧
    Private mstrCD As String

    '検索条件退避用
    Dim mintSearchMode As Integer   '0)コード
    ' 1)コード
    Dim mstrSearch1 As String
    Dim mstrSearch2 As String
    ''' <summary>
    ''' mstrSQL is the full text fcGet_Exec runs; Main holds SELECT through WHERE, Where holds an
    ''' optional clause that starts with AND, and Order holds the ORDER BY.
    ''' </summary>
    Dim mstrSQL As String
    Dim mstrSQL_Main As String
    Dim mstrSQL_Where As String
    Dim mstrSQL_Order As String
    ''' <summary>
    ''' The grid columns are built only while this is False; the grid builders set it True and Shown
    ''' resets it.
    ''' </summary>
    Dim blnDataGrid_set As Boolean

    ''' <summary>
    ''' Item-code bounds read from panel 1 by subSQL登録済み; To is read only while panel 1 is open to a
    ''' range.
    ''' </summary>
    Dim mlngCond1_From As Long
    Dim mlngCond1_To As Long

    Dim mlngCond2_From As Long
    Dim mlngCond2_To As Long

    ' 3行目の追加 1999.08.06
    Dim mlngCond3_From As Long
    Dim mlngCond3_To As Long

    ''' <summary>
    ''' Enabled flags for the function keys, indexed by key number; changes take effect only when
    ''' subFkey_Function pushes them to the panel.
    ''' </summary>
    Dim Fkey(24) As Boolean
    Dim mstrPGMID As String = "mFrmSize_Out"

    ''' <summary>ファンクションキー番号 F1〜F12</summary>
    Const F終了 As Integer = 1
    Const F中止 As Integer = 3
    Const F印刷 As Integer = 5
    Const F即印刷 As Integer = 6
    Const FＰＤＦ As Integer = 7
    Const FＣＳＶ As Integer = 8
    Const F検索 As Integer = 11
    Const F選択 As Integer = 12
    Const MATE As Integer = 25
    Const MATE2 As Integer = 27

    'コンボ ドロップダウン時の位置・幅退避用
    Private intSaveLeft As Integer
    Private intSaveSize As Integer

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.mFrmSIZE_OUT)
    End Sub

    ''' <summary>
    ''' Attached in Shown to the four range boxes, so a click selects the whole value ready to be
    ''' typed over.
    ''' </summary>
    Private Sub subTextBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'クリックで全選択
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Writes the operator, level and last CSV path back to the settings object before psb共通終了, and
    ''' closes the connection only when this form opened it.
    ''' </summary>
    Private Sub mFrmSIZE_OUT_FormClosed(ByVal sender As System.Object, _
                                         ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                         Handles Me.FormClosed

        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        gobjCommDB.psb共通終了()

        If blnDBOpen Then
            gobjCommDB.mcnnMate.Close()
        End If
    End Sub

    ''' <summary>
    ''' Startup order matters: common start, then the database, then sharing the connection and
    ''' common object with the table helpers, then the settings, then mfrm_load_sub, which already
    ''' queries through those helpers.
    ''' </summary>
    Private Sub mfrm_Load(ByVal sender As Object, _
                          ByVal e As System.EventArgs) _
                          Handles MyBase.Load
        '初期処理
        gstrAPL_PATH = Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH
        ' If the common start or the database open fails, End stops the process at once after the
        ' message.
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If
        'データベースに接続する
        If mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            Else
                'テーブルアクセス用クラスでデータベースを使う
                blnDBOpen = True
            End If
        Else
            '既にオープンしている場合は,Commdbにコネクションをセットする。
            gobjCommDB.mcnnMate = mcnnMate
            blnDBOpen = False
        End If
        'テーブルアクセス用クラスでデータベースを使うために、コネクションをセットする。
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjSNAME.mcnnMate = gobjCommDB.mcnnMate

        '商品マテで使用するモジュールクラスにここで共通クラスをセットする
        'これ以降,商品マスタ共通クラスFunctionが使用できる
        gobjBumon.mobjcommDB = gobjCommDB
        gobjSNAME.mobjcommDB = gobjCommDB


        ' SystemDateコントロールにシステム日付をセット
        gobjCommDB.pfcGetSysdate()

        ' 処理開始時間
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time
        With gobjCommDB
            ' 初期設定ファイルの読込・設定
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
            gstrIniプリンター = .Xml初期設定.Xmlプリンター
            gintIni合計検証 = .Xml初期設定.Xml合計検証
        End With

        mfrm_load_sub()

    End Sub

    Private Sub mfrm_load_sub()
        ' With no item passed, defaults are set here, including the company; with an item passed,
        ' the caller's company and range are kept as given.
        If mlngInCond1_From = 0 Then
            '会社コード
            mintInKaisya = gintIni会社
            '初期値
            '大分類
            mblnInCond1_Flag = True
            mstrInCond1_Name = "アイテム:"
            mlngInCond1_From = 0
            mlngInCond1_To = 9999

            mlngCond1_From = 0
            mlngCond1_To = 9999

            '中分類
            mblnInCond2_Flag = False
        End If

        ' mintMode comes from the caller here, so mintInMode must be set before the form loads.
        mintMode = mintInMode

        '画面基本設定
        With Me
            .KeyPreview = True
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        End With
        With dgvBody
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        End With

        ' The global and the form field refer to the same array; labels read entries 5 and 2, and
        ' a Nothing or empty entry falls back to the built-in caption.
        gudtItemNM = mudtItemNM


        'コンボセット
        If mintMode = 0 Then
            'データ管理マテのDB(SNAME)からデータセットすると勝手に整列(MAIN順だったかな)してしまうため、一旦、DTにセットして
            'ソート後、コンボにセットする
            subItemNM()
            subSETcob1()
        Else
            ' Mode 1 also loads the size list and binds the size combos.
            subItemNM()
            subSETcob1()
            subSizeNM()
            subSETcob2()
        End If

        'パネル１　－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

        If gudtItemNM(5) = Nothing Then
            lblinPnl1_1.Text = "アイテムコード"
        Else
            lblinPnl1_1.Text = gudtItemNM(5)
        End If
        lblinPnl1_F.Text = ""
        lblinPnl1_T.Text = ""
        ' Either opens panel 1 as a 0 to 9999 range or locks it to the caller's item with subP_継承.
        If mlngInCond1_From = 0 Then
            subP_Reset()
            txtinPnl1_F.Text = "0"
            txtinPnl1_T.Text = "9999"
        Else
            subP_継承()
        End If
        ' Four characters cap the codes at 9999, matching the default upper bound.
        txtinPnl1_F.MaxLength = 4
        txtinPnl1_F.NnsMaxByte = 4

        txtinPnl1_T.MaxLength = 4
        txtinPnl1_T.NnsMaxByte = 4
        'パネル２　－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

        If gudtItemNM(2) = Nothing Then
            lblinPnl2_1.Text = "サイズコード"
        Else
            lblinPnl2_1.Text = gudtItemNM(2)
        End If
        lblinPnl2_F.Text = ""
        lblinPnl2_T.Text = ""

        ' Panel 2 always starts at the full 0 to 9999 range; it is never inherited from the
        ' caller.
        txtinPnl2_F.Text = "0"
        txtinPnl2_F.MaxLength = 4
        txtinPnl2_F.NnsMaxByte = 4

        txtinPnl2_T.Text = "9999"
        txtinPnl2_T.MaxLength = 4
        txtinPnl2_T.NnsMaxByte = 4


        If mintMode = 0 Then
            lblTITLE.Text = "サイズ検索（　一覧表示　）"
        Else
            lblTITLE.Text = "登録　サイズ　出力処理"
        End If


        ' The global gets the current title text.
        gstrTXT_head = lblTITLE.Text

        ' Starts with the grid hidden, F3 and F12 off, and the search set to code mode.
        subChangeState(0)
    End Sub

    ''' <summary>
    ''' Reopens every panel 1 range control; callers set the box values themselves.
    ''' </summary>
    Private Sub subP_Reset()

        lblinPnl1_F.Text = ""
        cboinPnl1_F.Visible = True
        txtinPnl1_F.Enabled = True
        lblinPnl1_mark.Visible = True
        lblinPnl1_T.Visible = True
        cboinPnl1_T.Visible = True
        txtinPnl1_T.Visible = True

    End Sub

    ''' <summary>
    ''' Locks the From box to the caller's item, shows its name and hides the To controls; the
    ''' disabled From box is what makes subSQL登録済み query one code with B.CD =.
    ''' </summary>
    Private Sub subP_継承()
        Dim strCondNM As String = Nothing

        txtinPnl1_F.Text = mlngInCond1_From
        txtinPnl1_F.Enabled = False

        cboinPnl1_F.Visible = False
        fncItem_GetNM(mlngInCond1_From, strCondNM)
        lblinPnl1_F.Text = strCondNM
        lblinPnl1_mark.Visible = False
        txtinPnl1_T.Visible = False
        cboinPnl1_T.Visible = False
        lblinPnl1_T.Visible = False

    End Sub


    ''' <summary>
    ''' Sets each key's enabled state, label and colours, builds the base query and runs the first
    ''' search immediately, so the grid opens already filled when rows exist.
    ''' </summary>
    Private Sub mfrm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' ファンクションキーパネル使用可能キー設定
        CntFP.mcntFP_Init()
        '初期表示

        CntFP.mcntFPintF_FUNC(0) = True   '   A 全て有効
        CntFP.mcntFPintF_FUNC(F終了) = True
        CntFP.mcntFPstrL_NAME(F終了) = "F1"
        CntFP.mcntFPstrB_NAME(F終了) = "終了"
        CntFP.mcntFPcolBColor(F終了) = Color.LightCoral
        CntFP.mcntFPcolFColor(F終了) = Color.Black

        CntFP.mcntFPintF_FUNC(F中止) = False
        CntFP.mcntFPstrL_NAME(F中止) = "F3"
        CntFP.mcntFPstrB_NAME(F中止) = "中止"
        CntFP.mcntFPcolBColor(F中止) = Color.LightPink
        CntFP.mcntFPcolFColor(F中止) = Color.Red

        ' 印刷 -- FOR R_01
        CntFP.mcntFPintF_FUNC(F印刷) = True
        CntFP.mcntFPstrL_NAME(F印刷) = "F5"
        CntFP.mcntFPstrB_NAME(F印刷) = "表示"
        CntFP.mcntFPcolBColor(F印刷) = Color.LightGray
        CntFP.mcntFPcolFColor(F印刷) = Color.Black

        ' 即印刷  -- FOR R_01
        CntFP.mcntFPintF_FUNC(F即印刷) = True
        CntFP.mcntFPstrL_NAME(F即印刷) = "F6"
        CntFP.mcntFPstrB_NAME(F即印刷) = "即印字"
        CntFP.mcntFPcolBColor(F即印刷) = Color.LightGray
        CntFP.mcntFPcolFColor(F即印刷) = Color.Black

        ' PDF書出し
        CntFP.mcntFPintF_FUNC(FＰＤＦ) = True
        CntFP.mcntFPstrL_NAME(FＰＤＦ) = "F7"
        CntFP.mcntFPstrB_NAME(FＰＤＦ) = "ＰＤＦ"
        CntFP.mcntFPcolBColor(FＰＤＦ) = Color.LightGray
        CntFP.mcntFPcolFColor(FＰＤＦ) = Color.Black

        ' ＣＳＶ書出し
        CntFP.mcntFPintF_FUNC(FＣＳＶ) = True
        CntFP.mcntFPstrL_NAME(FＣＳＶ) = "F8"
        CntFP.mcntFPstrB_NAME(FＣＳＶ) = "ＣＳＶ"
        CntFP.mcntFPcolBColor(FＣＳＶ) = Color.LightGray
        CntFP.mcntFPcolFColor(FＣＳＶ) = Color.Black

        CntFP.mcntFPintF_FUNC(F検索) = True
        CntFP.mcntFPstrL_NAME(F検索) = "F11"
        CntFP.mcntFPstrB_NAME(F検索) = "検索"
        CntFP.mcntFPcolBColor(F検索) = Color.LightGray
        CntFP.mcntFPcolFColor(F検索) = Color.Black

        CntFP.mcntFPintF_FUNC(F選択) = False
        CntFP.mcntFPstrL_NAME(F選択) = "F12"
        CntFP.mcntFPstrB_NAME(F選択) = "選択"
        CntFP.mcntFPcolBColor(F選択) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(F選択) = Color.DarkGreen

        ' From here Fkey holds the panel's enabled flags, which subChangeState and the search code
        ' then adjust.
        Fkey = CntFP.mcntFPintF_FUNC()

        CntFP.cntsubFP_Disp(1)

        'SQL文基礎作成
        subNewSQL_Set(mintInMode)
        ' Forces the first successful query to build the grid columns.
        blnDataGrid_set = False

        AddHandler txtinPnl1_T.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler txtinPnl1_F.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler txtinPnl2_T.MouseClick, AddressOf subTextBox_MouseClick
        AddHandler txtinPnl2_F.MouseClick, AddressOf subTextBox_MouseClick

        ' fcGet_Exec returns True only when the result has at least one row, so Rows(0) exists
        ' here.
        If fcGet_Exec() = True Then
            Call subChangeState(1)

            dgvBody.Select()
            dgvBody.Rows(0).Cells(0).Selected = True

        Else
            NnsTxtSearch.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Pushes Fkey to the panel and redraws it with mode 1.
    ''' </summary>
    Private Sub subFkey_Function()
        ' ファンクションキーパネル使用可能キー設定

        CntFP.mcntFPintF_FUNC() = Fkey
        CntFP.cntsubFP_Disp(1)

    End Sub

    Private Sub mfrm_KeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' ファンクションキー処理
        '「F1」〜「F24」をチェック
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            ' Maps F1 through F24 to 1 through 24; the panel raises cntFkey_Down only for keys it
            ' accepts.
            CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
        End If

    End Sub


    ''' <summary>
    ''' gcntFP is set to this panel first because subProc_Cancel and the CSV writer report progress
    ''' through it.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        gcntFP = CntFP

        ' Clears progress element 1 and redraws with mode 6 before any action runs.
        gcntFP.mcntFPintPbar(1) = 0
        gcntFP.cntsubFP_Disp(6)

        If e = F終了 Then
            mblnOutFlag = False
            Me.Close()

        ElseIf e = F中止 Then
            ' 中止
            Call subProc_Cancel()

            ' 印刷 -- FOR SHOW
        ElseIf e = F印刷 Then
            ' gintPrintType tells the report form what to do: 1 display, 2 print at once, 3 PDF.
            gintPrintType = 1
            mFrmRptPrint.ShowDialog()
            mFrmRptPrint = Nothing

            ' 即印刷  -- FOR SHOW
        ElseIf e = F即印刷 Then
            gintPrintType = 2
            mFrmRptPrint.ShowDialog()
            mFrmRptPrint = Nothing

            ' ＰＤＦファイル出力  -- FOR SHOW
        ElseIf e = FＰＤＦ Then
            ' The report form opens for PDF only when the file dialog returned status 0.
            If fncPDFFile_Out() = 0 Then
                gintPrintType = 3
                mFrmRptPrint.ShowDialog()
                mFrmRptPrint = Nothing
            End If

            ' ＣＳＶ書出し -- FOR SHOW
        ElseIf e = FＣＳＶ Then
            subＣＳＶ書出処理()


        ElseIf e = F検索 Then
            Call subSearch_Syori()
        ElseIf e = F選択 Then
            ' Outside mode 1 this only sets the flag; in mode 1 subOutData_Set closes the form.
            subOutData_Set()
            mblnOutFlag = True

        End If
    End Sub

    ''' <summary>
    ''' Both modes build the registered-size query; mode 1 also sets mblnOutFlag so the caller sees
    ''' a result even without a pick.
    ''' </summary>
    Private Sub subNewSQL_Set(ByVal intMode As Integer)
        'SQL文基礎作成
        If mintMode = 0 Then
            subSQL登録済み()
        Else
            subSQL登録済み()
            '強制的にEDIT登録
            mblnOutFlag = True
        End If


    End Sub
    ''' <summary>
    ''' Builds a size-only query over SNAME rows with the same MAIN value fncSize_GetNM uses, within
    ''' the panel 2 range, leaving out SUB 0 and ordering by SUB.
    ''' </summary>
    Private Sub subSQL基礎()
        mstrSQL = ""
        mstrSQL_Main = ""
        mstrSQL_Where = ""
        'メインSQL 


        mlngCond3_From = Val(txtinPnl2_F.Text)
        mlngCond3_To = Val(txtinPnl2_T.Text)

        mstrSQL_Main = mstrSQL_Main & " SELECT "
        mstrSQL_Main = mstrSQL_Main & "  NVL(SUB, 0 )      AS SUB "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(NM ,' ')      AS NM "

        mstrSQL_Main = mstrSQL_Main & " FROM SNAME  "
        mstrSQL_Main = mstrSQL_Main & " WHERE KAISYA = " & mintInKaisya
        mstrSQL_Main = mstrSQL_Main & "   AND MAIN = 6 "

        ' Both bounds are concatenated as Long, so only a number reaches the SQL text. Val reads
        ' an empty box as 0.
        mstrSQL_Main = mstrSQL_Main & "   AND SUB   BETWEEN  " & mlngCond3_From & " AND " & mlngCond3_To
        mstrSQL_Main = mstrSQL_Main & "   AND SUB <> 0  "

        mstrSQL_Order = " ORDER BY 1 "

        mstrSQL = mstrSQL_Main & mstrSQL_Order

    End Sub

    ''' <summary>
    ''' Joins size rows A to item rows B on company and A.MAIN = B.SIZEKUBN; because the WHERE also
    ''' tests B.CD and B.SIZEKUBN without (+), a size row appears only with a matching item row.
    ''' </summary>
    Private Sub subSQL登録済み()
        Dim sng_flg As Boolean = False
        mstrSQL = ""
        mstrSQL_Main = ""
        mstrSQL_Where = ""
        
        ' While subP_継承 has locked panel 1 to the parent's code (until F3's subP_Reset opens
        ' it again), only the From box is read, so the query matches that one item. Otherwise
        ' the From and To boxes give a range.
        If Not txtinPnl1_F.Enabled Then
            sng_flg = True
            mlngCond1_From = Val(txtinPnl1_F.Text)
        Else
            sng_flg = False
            mlngCond1_From = Val(txtinPnl1_F.Text)
            mlngCond1_To = Val(txtinPnl1_T.Text)
        End If

        mlngCond3_From = Val(txtinPnl2_F.Text)     '1998.12.26 質問＆要望
        mlngCond3_To = Val(txtinPnl2_T.Text)       '1998.12.26 質問＆要望

        mstrSQL_Main = mstrSQL_Main & " SELECT "
        mstrSQL_Main = mstrSQL_Main & "  NVL(B.CD  , 0 )      AS BUMON "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(B.NM  ,' ')      AS BUMONNM "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.MAIN , 0 )     AS MAIN "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SUB , 0 )      AS SUB "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.NM  ,' ')      AS NM "


        mstrSQL_Main = mstrSQL_Main & " FROM SNAME A , BUMON B"
        mstrSQL_Main = mstrSQL_Main & " WHERE A.KAISYA = " & mintInKaisya

        ' Example: locked item 15 gives "AND B.CD = 15"; an open range 10 to 20 gives "AND B.CD
        ' BETWEEN 10 AND 20".
        If sng_flg = True Then
            mstrSQL_Main = mstrSQL_Main & " AND B.CD =  " & mlngCond1_From
        Else
            mstrSQL_Main = mstrSQL_Main & "   AND B.CD    BETWEEN  " & mlngCond1_From & " AND " & mlngCond1_To
        End If

        ' A reversed range such as 50 to 20 matches nothing, since BETWEEN needs the lower bound
        ' first.
        mstrSQL_Main = mstrSQL_Main & "   AND A.SUB   BETWEEN  " & mlngCond3_From & " AND " & mlngCond3_To

        mstrSQL_Main = mstrSQL_Main & "   AND A.KAISYA   =  B.KAISYA(+) "
        mstrSQL_Main = mstrSQL_Main & "   AND A.MAIN     =  B.SIZEKUBN(+) "
        mstrSQL_Main = mstrSQL_Main & "   AND B.SIZEKUBN <> 0 "
        mstrSQL_Main = mstrSQL_Main & "   AND A.SUB <> 0 "

        ' Sorts by item code, item name, then size class.
        mstrSQL_Order = " ORDER BY 1 , 2 ,3"


        mstrSQL = mstrSQL_Main & mstrSQL_Order

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '検索条件を引き継ぐ
        Call subSearch_Syori()
    End Sub
    ''' <summary>
    ''' Rebuilds the base query on every search, so edits to the range boxes since the last search
    ''' take effect.
    ''' </summary>
    Private Sub subSearch_Syori()
        mbln有効 = mblnIn有効
        '検索処理
        mstrSQL = ""
        mstrSQL_Where = ""

        subNewSQL_Set(mintInMaster)
        ' An empty search box adds no pattern filter.
        If NnsTxtSearch.Text.Length = 0 Then
            mstrSQL = mstrSQL_Main & mstrSQL_Order
        Else
            subEdit_Selection()
            ' The separating space matters because mstrSQL_Where is glued between the WHERE
            ' conditions and the ORDER BY.
            mstrSQL = mstrSQL_Main & " " & mstrSQL_Where & mstrSQL_Order
        End If

        If fcGet_Exec() = True Then
            Call subChangeState(1)

            dgvBody.Select()
            dgvBody.Rows(0).Cells(0).Selected = True

        End If

    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '終了処理
        mblnOutFlag = False
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '中止処理
        subProc_Cancel()
    End Sub

    ''' <summary>
    ''' In number mode a zero or negative code is cleared, so it adds no pattern to the next search.
    ''' </summary>
    Private Sub NnsTxtSearch_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles NnsTxtSearch.Validated
        'コードぜロ検索
        If NnsTxtSearch.Text.Trim.Length > 0 Then
            If NnsTxtSearch.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Number_Mode Then
                If CInt(NnsTxtSearch.Text.TrimEnd) <= 0 Then
                    NnsTxtSearch.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub rdbCd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCd.CheckedChanged
        pnlCd_Kana_Ctrl()
        NnsTxtSearch.Focus()
    End Sub

    Private Sub rdbNm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNm.CheckedChanged
        pnlCd_Kana_Ctrl()
        NnsTxtSearch.Focus()
    End Sub
    ''' <summary>
    ''' Code mode uses a partial match, IME off, numeric input and 4 characters; name mode uses a
    ''' prefix match, hiragana IME, full-width input and 20 characters. Both clear the search text.
    ''' </summary>
    Private Sub pnlCd_Kana_Ctrl()
        If rdbCd.Checked = True Then
            rdbFront.Checked = False
            rdbPart.Visible = True
            rdbPart.Checked = True
            NnsTxtSearch.Text = ""
            NnsTxtSearch.ImeMode = ImeMode.Disable
            NnsTxtSearch.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Number_Mode
            NnsTxtSearch.MaxLength = 4
            mintSearchMode = 0
        Else
            rdbFront.Checked = True
            rdbPart.Checked = False
            rdbPart.Visible = True
            NnsTxtSearch.Text = ""
            NnsTxtSearch.ImeMode = ImeMode.Hiragana
            NnsTxtSearch.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Full_Mode
            NnsTxtSearch.NnsFormat = ""
            NnsTxtSearch.MaxLength = 20
            NnsTxtSearch.NnsMaxByte = 20
            mintSearchMode = 0
        End If
    End Sub

    ''' <summary>
    ''' Mode 0 is the state before results, any other value the state with results shown; the print
    ''' and export keys follow mbln有効(0) in either state.
    ''' </summary>
    Private Sub subChangeState(ByVal mode As Integer)

        If mode = 0 Then
            dgvBody.Visible = False

            Fkey(F中止) = False
            Fkey(F選択) = False
            ' rdbFront is set after rdbCd because rdbCd's CheckedChanged handler may switch to
            ' partial match; setting it afterwards leaves a prefix match in place.
            rdbCd.Checked = True
            rdbFront.Checked = True
            NnsTxtSearch.Text = ""
            NnsTxtSearch.Focus()

        Else

            dgvBody.Visible = True

            Fkey(F中止) = True

            ' Picking a row is offered only in mode 1.
            If mintMode = 1 Then
                Fkey(F選択) = True
            End If
        End If
        If mbln有効(0) = False Then
            Fkey(F印刷) = True
            Fkey(F即印刷) = True
            Fkey(FＰＤＦ) = True
            Fkey(FＣＳＶ) = True
        Else
            Fkey(F印刷) = False
            Fkey(F即印刷) = False
            Fkey(FＰＤＦ) = False
            Fkey(FＣＳＶ) = False
        End If
        subFkey_Function()
    End Sub

    ''' <summary>
    ''' Returns the screen to its start: grid hidden, search cleared, panel 1 unlocked even if it
    ''' was inherited, both ranges back to 0 to 9999, progress and message cleared.
    ''' </summary>
    Private Sub subProc_Cancel()
        '中止処理
        dgvBody.Visible = False
        NnsTxtSearch.Text = ""
        Fkey(F選択) = False
        subP_Reset()
        txtinPnl1_F.Text = "0"
        txtinPnl1_T.Text = "9999"
        txtinPnl2_F.Text = "0"
        txtinPnl2_T.Text = "9999"

        NnsTxtSearch.Focus()
        subFkey_Function()
        CntFP.mcntFPintPbar(0) = 0
        gcntFP.cntsubFP_Disp(6)
        gcntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

    End Sub
    ''' <summary>
    ''' Builds the LIKE filter from the search box; example: code "12" with partial match gives
    ''' "%12%", and name "A" with prefix match gives "A%".
    ''' </summary>
    Private Sub subEdit_Selection()
        '検索条件 COMBO設定
        mintSearchMode = 0
        mstrSearch1 = ""
        mstrSearch2 = ""

        If rdbCd.Checked = True Then
            mintSearchMode = 1
            mstrSearch1 = NnsTxtSearch.Text.Trim
        Else
            mintSearchMode = 2
            mstrSearch2 = NnsTxtSearch.Text.Trim
        End If

        If rdbFront.Checked = True Then
            mstrSearch1 = mstrSearch1 & "%"
            mstrSearch2 = mstrSearch2 & "%"
        Else
            mstrSearch1 = "%" & mstrSearch1 & "%"
            mstrSearch2 = "%" & mstrSearch2 & "%"
        End If

        '文字列リテラル内の引用符はエスケープする
        If mintSearchMode = 1 Then
            ' FM0000 pads codes to four digits, so code 5 compares as "0005" and the prefix "00"
            ' matches it; doubled quotes keep input such as O'X inside the literal.
            mstrSQL_Where = " AND TO_CHAR(CD,'FM0000') LIKE '" & mstrSearch1.Replace("'", "''") & "'   "
        Else
            mstrSQL_Where = " AND B.NM  LIKE  '" & mstrSearch2.Replace("'", "''") & "' "
        End If
    End Sub

    ''' <summary>
    ''' Runs mstrSQL through gobjSNAME and binds the result; returns True only with at least one row
    ''' shown, and False on an empty result, a declined large result or a failed query.
    ''' </summary>
    Private Function fcGet_Exec() As Boolean
        '実行ボタン処理（データチェック含む）

        Me.Refresh()

        If gobjSNAME.fncSQL_DataTable_EXEC(mstrSQL) = True Then
            gDBTable = gobjSNAME.mDBTable
            dgvBody.Visible = False
            If mintMode = 1 Then
                Fkey(F選択) = True
            End If

            If gDBTable.Rows.Count = 0 Then
                Fkey(F選択) = False
                MsgBox("対象データは見つかりませんでした")
                NnsTxtSearch.Focus()
                Return False
            End If
            ' 1999.12.07 多量検索
            If gDBTable.Rows.Count >= 1000 Then
                If MsgBoxResult.Yes <> MsgBox("対象データが多すぎます。" & vbNewLine & _
                 vbNewLine & "抽出データ数は  : " & Format(gDBTable.Rows.Count, "0000000") & vbNewLine & _
                 "１０００行を超えました。 絞込みを適切に行ってください。" & vbNewLine & vbNewLine & _
                 "このまま表示しますか？？  ", MsgBoxStyle.YesNo, "！！警告！！") Then

                    Call subProc_Cancel()
                    Exit Function
                End If
            End If


            '1999.09.10 コード検索後次画面へ行き登録し戻ってくるとGridが初期化されない
            If blnDataGrid_set = False Then
                subDataGrid_Set()
            End If

            ' The grid is 20 wider when more than 10 rows come back.
            If gDBTable.Rows.Count <= 10 Then
                dgvBody.Width = 760
            Else
                dgvBody.Width = 780
            End If

            dgvBody.DataSource = gDBTable
            dgvBody.Focus()

            Return True
        Else

            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Both modes use the registered-size column layout.
    ''' </summary>
    Private Sub subDataGrid_Set()

        '一覧表設定
        If mintMode = 0 Then
            subDataGrid_Set登録済み()            'これを基本にしてしまう
        Else
            subDataGrid_Set登録済み()
        End If

    End Sub

    ''' <summary>
    ''' Builds a spacer, SUB, NM and a filler column, matching the aliases of the size-only query.
    ''' </summary>
    Private Sub subDataGrid_Set基礎()
        Dim iColumn As Integer
        Dim iRow As Integer
        Dim txtColumn_Text As New DataGridViewTextBoxColumn

        '既存のIndexにいれた列を削除
        For iRow = dgvBody.Columns.Count - 1 To 0 Step -1
            dgvBody.Columns.RemoveAt(iRow)
        Next iRow

        '列の挿入
        iColumn = 0
        '第1列   列なし    1.    11pt

        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = ""
        txtColumn_Text.DataPropertyName = ""
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.NotSortable
        txtColumn_Text.Width = 2
        txtColumn_Text.HeaderText = ""
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        'Rowの挿入
        '第02列   グループコード   2.    11pt     7Width

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性２(ユーザー定義名２)：サイズコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "SUB"
        txtColumn_Text.DataPropertyName = "SUB"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.Automatic
        txtColumn_Text.Width = 150
        txtColumn_Text.HeaderText = "サイズコード*"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性２(ユーザー定義名２)：サイズコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "NM"
        txtColumn_Text.DataPropertyName = "NM"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.Automatic
        txtColumn_Text.Width = 300
        txtColumn_Text.HeaderText = "サイズコード名*"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        '第29列   列なし    7.    11pt     7Width

        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = ""
        txtColumn_Text.DataPropertyName = ""
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.NotSortable
        txtColumn_Text.Width = 310
        txtColumn_Text.HeaderText = ""
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        blnDataGrid_set = True

    End Sub
    ''' <summary>
    ''' Column names and DataPropertyName equal the query aliases; subOutData_Set reads the BUMON
    ''' and BUMONNM cells by these names.
    ''' </summary>
    Private Sub subDataGrid_Set登録済み()
        Dim iColumn As Integer
        Dim iRow As Integer
        Dim txtColumn_Text As New DataGridViewTextBoxColumn

        '既存のIndexにいれた列を削除
        For iRow = dgvBody.Columns.Count - 1 To 0 Step -1
            dgvBody.Columns.RemoveAt(iRow)
        Next iRow

        '列の挿入
        iColumn = 0

        txtColumn_Text = Nothing

        'Rowの挿入
        '第02列   グループコード   2.    11pt     7Width

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性１(ユーザー定義名２)：アイテムコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "BUMON"
        txtColumn_Text.DataPropertyName = "BUMON"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.Automatic
        txtColumn_Text.Width = 120
        txtColumn_Text.HeaderText = "アイテムコード*"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性１(ユーザー定義名２)：アイテムコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "BUMONNM"
        txtColumn_Text.DataPropertyName = "BUMONNM"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.Automatic
        txtColumn_Text.Width = 250
        txtColumn_Text.HeaderText = "アイテム名 *"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性２(ユーザー定義名２)：サイズコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "MAIN"
        txtColumn_Text.DataPropertyName = "MAIN"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.NotSortable
        txtColumn_Text.Width = 80
        txtColumn_Text.HeaderText = "サイズ区分"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性２(ユーザー定義名２)：サイズコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "SUB"
        txtColumn_Text.DataPropertyName = "SUB"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.Automatic
        txtColumn_Text.Width = 120
        txtColumn_Text.HeaderText = "サイズコード*"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        '理系マテ：データ管理マテ：属性情報：アイテムサイズ属性：アイテム属性２(ユーザー定義名２)：サイズコード
        txtColumn_Text = Nothing
        txtColumn_Text = New DataGridViewTextBoxColumn
        txtColumn_Text.Name = "NM"
        txtColumn_Text.DataPropertyName = "NM"
        txtColumn_Text.SortMode = DataGridViewColumnSortMode.Automatic
        txtColumn_Text.Width = 260
        txtColumn_Text.HeaderText = "サイズ名*"
        txtColumn_Text.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvBody.Columns.Insert(iColumn, txtColumn_Text)
        txtColumn_Text = Nothing
        iColumn = iColumn + 1

        blnDataGrid_set = True

    End Sub

    ''' <summary>
    ''' Double-click, Enter, and a content click in column 0 all act like F12.
    ''' </summary>
    Private Sub dgvbody_CellDoubleClick(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBody.CellDoubleClick
        'F選択押し
        subOutData_Set()
    End Sub


    Private Sub dgvbody_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvBody.KeyDown
        If e.KeyCode = Keys.Enter Then
            subOutData_Set()
        End If
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'F選択押し
        subOutData_Set()
    End Sub

    Private Sub dgvBody_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBody.CellContentClick
        If e.ColumnIndex = 0 Then
            'F選択押し
            Call subOutData_Set()
        End If

    End Sub
    ''' <summary>
    ''' Needs a current row: CurrentRow and its BUMON cell are read without a check, and the code is
    ''' converted with CInt.
    ''' </summary>
    Private Sub subOutData_Set()
        '選択して終了
        mblnOutFlag = True

        If mintMode = 1 Then
            mlngOutCD = CInt(dgvBody.CurrentRow.Cells("BUMON").Value)
            mstrOutNM = dgvBody.CurrentRow.Cells("BUMONNM").Value.ToString

            Me.Close()
        End If
    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Adds the CD and CDNM columns with CD as key only while the global table has no columns, then
    ''' replaces it with the helper's table when the read succeeds; the combo handlers expect CD,
    ''' CDNM and NM columns.
    ''' </summary>
    Private Sub subItemNM()

        Dim key(0) As DataColumn

        If gdtbItem.Columns.Count = 0 Then
            ' データテーブルの定義
            key(0) = gdtbItem.Columns.Add("CD", GetType(Integer))
            ' PrimaryKeyの設定
            gdtbItem.PrimaryKey = key

            gdtbItem.Columns.Add("CDNM", GetType(String))


        End If
        gobjBumon.mintKaisya = gintIni会社

        'bumonダイレコ読み込み
        If gobjBumon.fncSQL_DataTable_DataGridIndex_Get(gobjBumon.mDBTable) = True Then
            gdtbItem = gobjBumon.mDBTable
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for sizes: adds keyed SUB and SUBNM columns if the table is empty, then lets
    ''' gobjSNAME fill it; the size handlers read SUB and NM.
    ''' </summary>
    Private Sub subSizeNM()
        Dim key(0) As DataColumn

        If gdtbSize.Columns.Count = 0 Then
            ' データテーブルの定義
            key(0) = gdtbSize.Columns.Add("SUB", GetType(Long))
            ' PrimaryKeyの設定
            gdtbSize.PrimaryKey = key

            gdtbSize.Columns.Add("SUBNM", GetType(String))

        End If
        gobjSNAME.mintKaisya = gintIni会社        '会社コード
        'sizeダイレコ読み込み
        gobjSNAME.fncSQLSizeout_cobDataSource(gdtbSize)

    End Sub

    ''' <summary>
    ''' Both combos bind to the same DataTable in the form's binding context, so they share one
    ''' current position.
    ''' </summary>
    Public Sub subSETcob1()
        '明細コンボセット
        cboinPnl1_F.DataSource = gdtbItem
        cboinPnl1_T.DataSource = gdtbItem

        cboinPnl1_F.DisplayMember = "CDNM"
        cboinPnl1_T.DisplayMember = "CDNM"

    End Sub
    Public Sub subSETcob2()
        '明細コンボセット
        cboinPnl2_F.DataSource = gdtbSize
        cboinPnl2_T.DataSource = gdtbSize

        cboinPnl2_F.DisplayMember = "SUBNM"
        cboinPnl2_T.DisplayMember = "SUBNM"
    End Sub

    ''' <summary>
    ''' Looks the row up by SelectedIndex, which relies on the combo list being in the same order as
    ''' gdtbItem.Rows.
    ''' </summary>
    Private Sub cboinPnl1_F_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl1_F.SelectionChangeCommitted

        Dim dr As DataRow = gdtbItem.Rows(cboinPnl1_F.SelectedIndex)

        txtinPnl1_F.Text = dr("CD")
        lblinPnl1_F.Text = dr("NM").ToString
        txtinPnl1_T.Focus()

    End Sub

    ''' <summary>
    ''' Widens the list leftward to the text box's left edge while keeping the right edge: with
    ''' combo left 200, width 150 and box left 120, the bounds become left 120, width 230.
    ''' </summary>
    Private Sub cboinPnl1_F_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl1_F.DropDown
        With cboinPnl1_F
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl1_F.Left, .Top, intSaveLeft - txtinPnl1_F.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub

    ''' <summary>
    ''' Restores the saved bounds, then moves focus past the text box in tab order.
    ''' </summary>
    Private Sub cboinPnl1_F_DropDownClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl1_F.DropDownClosed
        With cboinPnl1_F
            .SetBounds(intSaveLeft, .Top, intSaveSize, .Height)
            .Refresh()
        End With
        Me.SelectNextControl(txtinPnl1_F, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Shows the name for the typed code; Val turns non-numeric text into 0 before the lookup.
    ''' </summary>
    Private Sub txtinPnl1_F_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinPnl1_F.LostFocus
        Dim strItemNM As String = Nothing

        fncItem_GetNM(Val(txtinPnl1_F.Text), strItemNM)
        txtinPnl1_F.Text = txtinPnl1_F.Text
        lblinPnl1_F.Text = strItemNM

    End Sub

    Private Sub cboinPnl1_T_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl1_T.SelectionChangeCommitted
        Dim dr As DataRow = gdtbItem.Rows(cboinPnl1_T.SelectedIndex)

        txtinPnl1_T.Text = dr("CD")
        lblinPnl1_T.Text = dr("NM").ToString

    End Sub

    Private Sub cboinPnl1_T_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl1_T.DropDown
        With cboinPnl1_T
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl1_T.Left, .Top, intSaveLeft - txtinPnl1_T.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboinPnl1_T_DropDownClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl1_T.DropDownClosed
        With cboinPnl1_T
            .SetBounds(intSaveLeft, .Top, intSaveSize, .Height)
            .Refresh()
        End With
        Me.SelectNextControl(txtinPnl1_T, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Shows the name, then warns through message 16,16 when From is above To; the values are kept,
    ''' and such a range returns no rows.
    ''' </summary>
    Private Sub txtinPnl1_T_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinPnl1_T.LostFocus
        Dim strItemNM As String = Nothing
        Dim intFitem As Integer
        Dim intTitem As Integer

        fncItem_GetNM(Val(txtinPnl1_T.Text), strItemNM)
        txtinPnl1_T.Text = txtinPnl1_T.Text
        lblinPnl1_T.Text = strItemNM

        intFitem = Val(txtinPnl1_F.Text)
        intTitem = Val(txtinPnl1_T.Text)
        If intFitem > intTitem Then
            If gobjCommDB.FncGET_MSG(16, 16) Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the item From combo, reading SUB and NM from gdtbSize by SelectedIndex.
    ''' </summary>
    Private Sub cboinPnl2_F_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl2_F.SelectionChangeCommitted

        Dim dr As DataRow = gdtbSize.Rows(cboinPnl2_F.SelectedIndex)

        txtinPnl2_F.Text = dr("SUB")
        lblinPnl2_F.Text = dr("NM").ToString
        txtinPnl2_T.Focus()

    End Sub

    ''' <summary>
    ''' Same left-edge widening as cboinPnl1_F_DropDown, measured from txtinPnl2_F.
    ''' </summary>
    Private Sub cboinPnl2_F_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl2_F.DropDown
        With cboinPnl2_F
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl2_F.Left, .Top, intSaveLeft - txtinPnl2_F.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboinPnl2_F_DropDownClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl2_F.DropDownClosed
        With cboinPnl2_F
            .SetBounds(intSaveLeft, .Top, intSaveSize, .Height)
            .Refresh()
        End With
        Me.SelectNextControl(txtinPnl2_F, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Looks the size name up through fncSize_GetNM.
    ''' </summary>
    Private Sub txtinPnl2_F_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinPnl2_F.LostFocus

        Dim strItemNM As String = Nothing

        fncSize_GetNM(Val(txtinPnl2_F.Text), strItemNM)
        txtinPnl2_F.Text = txtinPnl2_F.Text
        lblinPnl2_F.Text = strItemNM

    End Sub

    Private Sub cboinPnl2_T_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl2_T.SelectionChangeCommitted

        Dim dr As DataRow = gdtbSize.Rows(cboinPnl2_T.SelectedIndex)

        txtinPnl2_T.Text = dr("SUB")
        lblinPnl2_T.Text = dr("NM").ToString

    End Sub

    Private Sub cboinPnl2_T_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl2_T.DropDown
        With cboinPnl2_T
            intSaveLeft = .Left
            intSaveSize = .Width
            .SetBounds(txtinPnl2_T.Left, .Top, intSaveLeft - txtinPnl2_T.Left + .Size.Width, .Height)
            .MaxDropDownItems = 10
        End With
    End Sub

    Private Sub cboinPnl2_T_DropDownClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboinPnl2_T.DropDownClosed
        With cboinPnl2_T
            .SetBounds(intSaveLeft, .Top, intSaveSize, .Height)
            .Refresh()
        End With
        Me.SelectNextControl(txtinPnl2_T, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Same name lookup and From above To warning as the item To box.
    ''' </summary>
    Private Sub txtinPnl2_T_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinPnl2_T.LostFocus
        Dim strItemNM As String = Nothing
        Dim intFitem As Integer
        Dim intTitem As Integer

        fncSize_GetNM(Val(txtinPnl2_T.Text), strItemNM)
        txtinPnl2_T.Text = txtinPnl2_T.Text
        lblinPnl2_T.Text = strItemNM

        intFitem = Val(txtinPnl2_F.Text)
        intTitem = Val(txtinPnl2_T.Text)
        If intFitem > intTitem Then
            If gobjCommDB.FncGET_MSG(16, 16) Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keys gobjSNAME by company, MAIN 6 and SUB, runs its check and passes the name back through
    ''' strNM; the helper's key fields stay set afterwards.
    ''' </summary>
    Private Function fncSize_GetNM(ByVal lngSUB As Long, ByRef strNM As String) As Boolean
        'Oracle
        With gobjSNAME
            'SnameKey
            .mintKaisya = gintIni会社
            .mintMain = 6
            .mlngSub = lngSUB

            .fncSname_Check()

            strNM = gobjSNAME.mstrSname_Name
        End With

    End Function
    ''' <summary>
    ''' Keys gobjBumon by company and code, runs its check and passes the name back through strNM;
    ''' subP_継承 and both panel 1 boxes use it.
    ''' </summary>
    Private Function fncItem_GetNM(ByVal intCD As Integer, _
                                   ByRef strNM As String) As Boolean
        'Oracle
        With gobjBumon
            'BumonKey
            .mintKaisya = gintIni会社
            .mintCd = intCD

            .fncBumon_Check()

            strNM = gobjBumon.mstrBumon_Name
        End With

    End Function
    ''' <summary>
    ''' Sets the dialog title, folder, name and filter on gobjCommDB, runs its writer dialog and
    ''' returns its status: 0 to go on, 1 cancelled, 2 wrong extension, any other value an error.
    ''' </summary>
    Private Function fncPDFFile_Out() As Integer
        Dim intWk As Integer

        ' ＰＤＦ書出し -- FOR SHOW
        gobjCommDB.mstrCSV_Write_Title = "サイズコードＰＤＦ書出し"             'DBのテーブル名を設定すると良いんだけど

        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH

        gobjCommDB.mstrCSV_Write_Name = "サイズコード" & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"          ' ***
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"                        ' ***
        gobjCommDB.pfcCSV_Write_Main()
        intWk = gobjCommDB.mintCSV_Write_Status

        If intWk = 1 Then
            MsgBox("ＰＤＦ書込み　キャンセル　されました。 ", , "キャンセル")
        ElseIf intWk = 2 Then
            MsgBox("ＰＤＦ書込み　ＰＤＦではありません。 ", , "キャンセル")
        ElseIf intWk <> 0 Then
            MsgBox("ＰＤＦ書込み　エラーが検出されました。 ", , "キャンセル")
        End If

        fncPDFFile_Out = intWk

    End Function

    ''' <summary>
    ''' The last used folder is offered when the setting is 1; on status 0 it writes the head, the
    ''' titles and then every row of the last search result.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        Dim intWk As Integer

        ' ＣＳＶ書出し -- FOR SHOW
        gobjCommDB.mstrCSV_Write_Title = "サイズコードＣＳＶ書出し"             'DBのテーブル名を設定すると良いんだけど
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        gobjCommDB.mstrCSV_Write_Name = "サイズコード" & ".csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"          ' ***
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"                        ' ***
        gobjCommDB.pfcCSV_Write_Main()
        intWk = gobjCommDB.mintCSV_Write_Status

        If intWk = 0 Then

            CntFP.mcntFPstrMsg = "ＣＳＶ書出し中です。"
            CntFP.cntsubFP_Disp(5)
            If fncCSV_Write_Head() Then
                If fncCSV_Write_Item() Then
                    gobjCommDB.psbログ出力(mstrPGMID & ",サイズコードcsv出力 ,担当者 : " & glngIni担当者)

                    CntFP.mcntFPstrMsg = "ＣＳＶ書出し終了しました。"
                    CntFP.cntsubFP_Disp(5)
                    ' The folder is remembered only after all rows were written; FormClosed saves
                    ' it to the settings.
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                End If
            End If

        ElseIf intWk = 1 Then
            MsgBox("ＣＳＶ書込み　キャンセル　されました。 ", , "キャンセル")
        ElseIf intWk = 2 Then
            MsgBox("ＣＳＶ書込み　ＣＳＶではありません。 ", , "キャンセル")
        Else
            MsgBox("ＣＳＶ書込み　エラーが検出されました。 ", , "キャンセル")
        End If


    End Sub

    ''' <summary>
    ''' The first line is written with False as the second argument, while every later line passes
    ''' True.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean
        Dim strCSV_Head As String

        strCSV_Head = "サイズコード" & vbCrLf

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strCSV_Head) Then
            If fncCSV_Write_Title() Then
                Return True
            Else
                Return False
            End If

        Else
            MsgBox("ＣＳＶ書込みでエラーが発生しました")
            Return False
        End If

    End Function
    ''' <summary>
    ''' The five titles follow the column order of the registered-size query.
    ''' </summary>
    Private Function fncCSV_Write_Title() As Boolean
        Dim strCSV_Text As String

        strCSV_Text = ""

        strCSV_Text += "アイテムコード"
        strCSV_Text += ",アイテム名"
        strCSV_Text += ",サイズ区分"
        strCSV_Text += ",サイズコード"
        strCSV_Text += ",サイズ名称"


        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strCSV_Text) Then
            Return True
        Else
            MsgBox("ＣＳＶ書込みでエラーが発生しました")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Writes each row's columns in table order, each followed by a comma, so a row reads like
    ''' "10,A,3,2,B,"; values are not quoted. It stops at the first failed write, and an empty table
    ''' returns True.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean
        Dim intColCnt As Integer
        Dim drItem As DataRow
        Dim strCSV_Text As String
        Dim intRec_Cnt As Integer
        Dim intColCount As Integer

        intColCount = gDBTable.Columns.Count

        intRec_Cnt = 0
        ' Progress element 0 holds the total and element 1 the running count, redrawn with mode 6
        ' for each row.
        CntFP.mcntFPintPbar(0) = gDBTable.Rows.Count
        CntFP.mcntFPintPbar(1) = intRec_Cnt

        fncCSV_Write_Item = True


        For Each drItem In gDBTable.Rows


            intRec_Cnt += 1
            gcntFP.mcntFPintPbar(1) = intRec_Cnt
            gcntFP.cntsubFP_Disp(6)

            strCSV_Text = ""

            For intColCnt = 0 To intColCount - 1
                strCSV_Text += drItem(intColCnt).ToString & ","
            Next


            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strCSV_Text) Then
            Else
                MsgBox("ＣＳＶ書込みでエラーが発生しました")
                fncCSV_Write_Item = False
                Exit Function
            End If
        Next

    End Function
End Class
