' 各ジョブ（../shared/JOBS.md）を、Sub Main が組むとおりの画面と DB クラスで一つずつ動かすテスト
Public Class JobTests

    ''' <summary>items × sizes の「アイテム,サイズ」</summary>
    Friend Shared Function Expected(ByVal items As Integer(), ByVal sizes As Integer()) As String()
        ' Builds the expected rows as every item paired with every size, item by item, so items
        ' {1, 2} and sizes {3, 4} give 1,3 1,4 2,3 2,4; callers sort both sides wherever the
        ' grid's own order is not being checked.
        Return items.SelectMany(Function(i) sizes.Select(Function(s) i & "," & s)).ToArray
    End Function

    ''' <summary>
    ''' The five size codes that each of the items 1, 2, 10, 11 and 100 carries in the test data, as
    ''' the start list in Job01 expects.
    ''' </summary>
    Friend Shared ReadOnly mintTops As Integer() = {1, 2, 3, 4, 5}

    <Fact>
    Public Sub Job01_StartListsEverySizeOfTheCompany()
        Prepare()
        RunMain(Sub(f)
                    Assert.Equal("サイズ検索（　一覧表示　）", f.lblTITLE.Text)
                    Assert.Equal(7, f.cboinPnl1_F.Items.Count)
                    Assert.True(f.dgvBody.Visible)
                    Dim rows As String() = GridRows(f)
                    ' The start list holds 28 rows, five items with sizes 1 to 5 (25) plus item
                    ' 200 with its three sizes 64, 67 and 70; both sides are sorted numerically by
                    ' item, then size, before comparing.
                    Assert.Equal(Expected({1, 2, 10, 11, 100}, mintTops).Concat(Expected({200}, {64, 67, 70})), rows.OrderBy(Function(r) CInt(r.Split(","c)(0))).ThenBy(Function(r) CInt(r.Split(","c)(1))))
                    Assert.Equal({1, 2, 10, 11, 100, 200}, Items(f))
                End Sub)
    End Sub

    <Fact>
    Public Sub Job02_RangeSearchNarrowsTheList()
        Prepare()
        RunMain(Sub(f)
                    ' Item range 2 to 11 keeps items 2, 10 and 11 (1, 100 and 200 fall outside)
                    ' and size range 2 to 3 keeps two sizes of each, so six rows remain.
                    f.txtinPnl1_F.Text = "2" : f.txtinPnl1_T.Text = "11"
                    f.txtinPnl2_F.Text = "2" : f.txtinPnl2_T.Text = "3"
                    Press(f, Keys.F11)
                    Assert.Equal(Expected({2, 10, 11}, {2, 3}).OrderBy(Function(r) r), GridRows(f).OrderBy(Function(r) r))
                End Sub)
    End Sub

    <Fact>
    Public Sub Job03_TextSearchByItemName()
        Prepare()
        RunMain(Sub(f)
                    ' A name search in the default front-match mode: ワイ matches only item 11,
                    ' which brings its five sizes.
                    f.rdbNm.Checked = True
                    f.NnsTxtSearch.Text = "ワイ"
                    Press(f, Keys.F11)
                    Assert.Equal(Expected({11}, mintTops).OrderBy(Function(r) r), GridRows(f).OrderBy(Function(r) r))
                End Sub)
    End Sub

    <Fact>
    Public Sub Job04_NamesShowBesideTypedCodesAndComboPicks()
        Prepare()
        RunMain(Sub(f)
                    f.txtinPnl1_F.Text = "10"
                    ' Leaving a code box puts the matching name into the label beside it;
                    ' committing a combo pick does the same and also copies the picked code into
                    ' the text box.
                    Fire(f.txtinPnl1_F, "OnLostFocus", EventArgs.Empty)
                    Assert.Equal("ブラウス", f.lblinPnl1_F.Text)
                    f.txtinPnl2_F.Text = "3"
                    Fire(f.txtinPnl2_F, "OnLostFocus", EventArgs.Empty)
                    Assert.Equal("Mサイズ", f.lblinPnl2_F.Text)
                    f.cboinPnl1_T.SelectedIndex = 4
                    Fire(f.cboinPnl1_T, "OnSelectionChangeCommitted", EventArgs.Empty)
                    Assert.Equal("100", f.txtinPnl1_T.Text)
                    Assert.Equal("ジャケット", f.lblinPnl1_T.Text)
                    ' 空にした From の箱は 0 と読む（離れても検索しても落ちない）
                    f.txtinPnl1_F.Text = "" : f.txtinPnl2_F.Text = ""
                    For Each c As Control In {f.txtinPnl1_F, f.txtinPnl1_T, f.txtinPnl2_F, f.txtinPnl2_T}
                        Fire(c, "OnLostFocus", EventArgs.Empty)
                    Next
                    ' With both From boxes read as 0, the item range runs from 0 to the 100 picked
                    ' above and the size range up to its untouched upper bound, so only item 200
                    ' drops out.
                    Press(f, Keys.F11)
                    Assert.Equal({1, 2, 10, 11, 100}, Items(f))
                End Sub)
    End Sub

    <Fact>
    Public Sub Job05_CancelHidesTheListAndResetsTheRanges()
        Prepare()
        RunMain(Sub(f)
                    f.txtinPnl1_F.Text = "2" : f.txtinPnl2_T.Text = "3"
                    ' F3 hides the grid and resets every range to 0 to 9999, including the boxes
                    ' that were never typed in.
                    Press(f, Keys.F3)
                    Assert.False(f.dgvBody.Visible)
                    Assert.Equal({"0", "9999", "0", "9999"}, {f.txtinPnl1_F.Text, f.txtinPnl1_T.Text, f.txtinPnl2_F.Text, f.txtinPnl2_T.Text})
                End Sub)
    End Sub

    ''' <summary>開いたレポート画面（ページができてから）</summary>
    Friend Shared Function ReportShown(ByVal f As Form) As Boolean
        ' The viewer's Document can be set before the report has produced a page, so the form type
        ' alone is not enough; the predicate also needs at least one page.
        Return TypeOf f Is mFrmRptPrint AndAlso CType(f, mFrmRptPrint).Viewer1.Document IsNot Nothing AndAlso CType(f, mFrmRptPrint).Viewer1.Document.Pages.Count > 0
    End Function

    Friend Shared Function Texts(ByVal objPage As DataDynamics.ActiveReports.Document.Page) As String()
        ' Lines and fills carry no text, so they come back as empty strings and every item keeps
        ' its index, which RuleTests relies on when it reads the page numbers by position.
        Return objPage.Items.Select(Function(i) If(i.Text, "")).ToArray
    End Function

    <Fact>
    Public Sub Job06_PreviewShowsTheReportAndF9PrintsIt()
        Prepare()
        Dim dtmFrom As DateTime = Now
        Dim doc As DataDynamics.ActiveReports.Document.Document = Nothing
        RunMain(Sub(f)
                    ' The callback is registered before F5 opens the preview: once the report form
                    ' has pages it keeps the document, sets the print answer to True and presses
                    ' F9 inside the viewer.
                    Answer(AddressOf ReportShown,
                           Sub(x)
                               doc = CType(x, mFrmRptPrint).Viewer1.Document
                               AnswerPrint(True)
                               Press(CType(x, mFrmRptPrint).Viewer1, Keys.F9)
                           End Sub)
                    Press(f, Keys.F5)
                End Sub)
        Assert.Single(doc.Pages)
        Dim strTexts As String() = Texts(doc.Pages(0))
        For Each strText As String In {"サイズ検索（　一覧表示　）", "Size_Out", "Ver 1.00 ", "アイテム", "アイテム名", "サイズ区分", "サイズ", "サイズ名"}
            Assert.Contains(strText, strTexts)
        Next
        Assert.Contains(strTexts, Function(t) t.StartsWith("印字日時 : " & Now.ToString("yyyy年MM月dd日")))
        ' All 28 rows fit on one page: Ｔシャツ appears five times, item 1 once per size, and three
        ' texts start with ウエスト, the three sizes of item 200.
        Assert.Equal(5, strTexts.Count(Function(t) t = "Ｔシャツ"))
        Assert.Equal(3, strTexts.Count(Function(t) t.StartsWith("ウエスト")))
        ' The 14 fills are half of the 28 rows; the long report in RuleTests checks the same half
        ' for 128 rows.
        Assert.Equal(14, doc.Pages(0).Items.Where(Function(i) i.Kind = DataDynamics.ActiveReports.Document.PageItemKind.Fill).Count)
        ' The preview writes one log line carrying serial 00000001 and staff number 000000000001.
        Assert.Contains(LogLines(), Function(l) l.EndsWith("サイズコードプレビュー ,文書管理連番 :00000001,担当者 : 000000000001"))
        Assert.Contains("ワイシャツ", PrintedText(dtmFrom))
    End Sub

    <Fact>
    Public Sub Job07_DirectPrintGoesToTheNamedPrinter()
        Prepare("PDF")
        Dim dtmFrom As DateTime = Now
        ' Unlike NON and NOPRINTER in RuleTests, which make F6 open the print dialog, this run
        ' answers no dialog at all and still finds its output among the printed text.
        RunMain(Sub(f) Press(f, Keys.F6))
        Assert.Contains("ジャケット", PrintedText(dtmFrom))
        Assert.Contains(LogLines(), Function(l) l.Contains("サイズコード即印字 ,文書管理連番 :00000001"))
    End Sub

    <Fact>
    Public Sub Job08_PdfIsWrittenToTheChosenFile()
        Prepare()
        Dim strFile As String = Nothing
        RunMain(Sub(f)
                    strFile = IO.Path.Combine(mstrWork, "サイズコード.PDF")
                    AnswerSave(strFile)
                    ' The file name comes from the save dialog answered by AnswerSave; the
                    ' extension in capitals, .PDF, is accepted.
                    Press(f, Keys.F7)
                End Sub)
        Dim strText As String = PdfText(strFile)
        ' Both heading texts and row texts must reach the PDF; ウエスト70 is one of item 200's three
        ' sizes.
        For Each strPart As String In {"サイズ検索", "アイテム名", "Ｔシャツ", "ウエスト70"}
            Assert.Contains(strPart, strText)
        Next
        Assert.Contains(LogLines(), Function(l) l.Contains("サイズコードＰＤＦ ,文書管理連番 :00000001"))
    End Sub

    <Fact>
    Public Sub Job09_CsvHoldsHeadingTitleAndRows()
        Prepare()
        Dim strFile As String = Nothing
        RunMain(Sub(f)
                    strFile = IO.Path.Combine(mstrWork, "out", "サイズ.csv")
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strFile))
                    AnswerSave(strFile)
                    Press(f, Keys.F8)
                    ' Writing the CSV remembers its folder in gstrIniCSV_WRITE_PATHLast and puts
                    ' the finish message into the function-key panel.
                    Assert.Equal(IO.Path.GetDirectoryName(strFile), gstrIniCSV_WRITE_PATHLast)
                    Assert.Equal("ＣＳＶ書出し終了しました。", f.CntFP.mcntFPstrMsg)
                End Sub)
        ' The file is read as Shift_JIS with blank lines dropped: the title, the column heading
        ' and the 28 rows of Job01 make 30 lines, each row ends in a comma, and item 1's first
        ' size comes first.
        Dim lines As String() = IO.File.ReadAllLines(strFile, Text.Encoding.GetEncoding("Shift_JIS")).Where(Function(l) l <> "").ToArray
        Assert.Equal("サイズコード", lines(0))
        Assert.Equal("アイテムコード,アイテム名,サイズ区分,サイズコード,サイズ名称", lines(1))
        Assert.Equal(30, lines.Length)
        Assert.Equal("1,Ｔシャツ,6,1,SSサイズ,", lines(2))
        Assert.Contains(LogLines(), Function(l) l.Contains("サイズコードcsv出力"))
    End Sub

    <Fact>
    Public Sub Job10_ExitWritesTheSettingsBackAndClosesTheConnection()
        Prepare()
        RunMain(Sub(f)
                    ' Values changed while the form is open must be written back when F1 exits and
                    ' read again through a fresh mclsCommDB; the staff number 42 comes back
                    ' zero-padded as 00042.
                    glngIni担当者 = 42
                    gintIni担当Level = 3
                    gstrIniCSV_WRITE_PATHLast = "/tmp/last"
                    Press(f, Keys.F1)
                    Assert.True(f.IsDisposed)
                End Sub)
        Dim objComm As New clsCommDB.mclsCommDB With {.mstrPATH = Application.StartupPath}
        Assert.True(objComm.pfc共通開始(Nothing))
        Assert.Equal({"00042", "3", "/tmp/last"}, {objComm.Xml初期設定.Xml担当者, objComm.Xml初期設定.Xml担当Level, objComm.Xml初期設定.XmlCSV_WRITE_PATHLast})
        ' Exiting also leaves the shared connection closed.
        Assert.Equal(ConnectionState.Closed, gobjCommDB.mcnnMate.State)
    End Sub

    <Fact>
    Public Sub Job11_SelectHandsTheItemBackToTheCaller()
        Prepare()
        Dim frm As mFrmSIZE_OUT = Nothing
        RunUi(Sub()
                  frm = New mFrmSIZE_OUT With {.mintInMode = 1}
                  frm.ShowDialog()
              End Sub,
              Sub(f)
                  ' In mode 1 the size From combo holds five entries; picking index 2 in the size
                  ' To combo sets code 3 and its name Mサイズ.
                  Assert.Equal(5, f.cboinPnl2_F.Items.Count)
                  f.cboinPnl2_T.SelectedIndex = 2
                  Fire(f.cboinPnl2_T, "OnSelectionChangeCommitted", EventArgs.Empty)
                  Assert.Equal({"3", "Mサイズ"}, {f.txtinPnl2_T.Text, f.lblinPnl2_T.Text})
                  ' F12 hands the current row's item back through mblnOutFlag, mlngOutCD and
                  ' mstrOutNM and then hides or disposes the dialog; row 6 holds item 2, ポロシャツ.
                  f.dgvBody.CurrentCell = f.dgvBody.Rows(6).Cells("BUMON")
                  Press(f, Keys.F12)
                  Assert.True(f.IsDisposed OrElse Not f.Visible)
              End Sub)
        Assert.True(frm.mblnOutFlag)
        Assert.Equal(2L, frm.mlngOutCD)
        Assert.Equal("ポロシャツ", frm.mstrOutNM)
    End Sub
End Class
