' ジョブが頼る規則・分岐・エラー経路のテスト（関係するものはまとめる）
Public Class RuleTests

    ''' <summary>アイテム 1000 から count 個（サイズ区分 6）を足す SQL</summary>
    Private Shared Function MoreItems(ByVal intCount As Integer) As String
        ' Adds items 1001 to 1000 + intCount, named アイテム plus the number, with size class 6,
        ' through a recursive CTE; each new item brings five rows, as 28 + 195 × 5 = 1003 in
        ' AThousandRowsAskWhetherToGoOn shows.
        Return "WITH RECURSIVE N(X) AS (SELECT 1 UNION ALL SELECT X + 1 FROM N WHERE X < " & intCount & ") INSERT INTO BUMON SELECT 1, 1000 + X, 'アイテム' || X, 6 FROM N;"
    End Function

    <Fact>
    Public Sub SearchWithNoRowSaysSoAndHidesTheList()
        Prepare()
        RunMain(Sub(f)
                    ' No item lies between 3 and 9 (the items are 1, 2, 10, 11, 100 and 200), so
                    ' the only message is the not-found one and the grid is hidden.
                    f.txtinPnl1_F.Text = "3" : f.txtinPnl1_T.Text = "9"
                    Press(f, Keys.F11)
                    Assert.Equal({"対象データは見つかりませんでした"}, mlstMsg)
                    Assert.False(f.dgvBody.Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub ReversedRangeWarnsWhenItsToBoxIsLeft()
        Prepare()
        RunMain(Sub(f)
                    ' The warning comes on leaving a To box while From is greater: 100 > 10 and 5
                    ' > 3 each warn once, while the equal pair 5 and 5 adds no third message.
                    f.txtinPnl1_F.Text = "100" : f.txtinPnl1_T.Text = "10"
                    Fire(f.txtinPnl1_T, "OnLostFocus", EventArgs.Empty)
                    f.txtinPnl2_F.Text = "5" : f.txtinPnl2_T.Text = "3"
                    Fire(f.txtinPnl2_T, "OnLostFocus", EventArgs.Empty)
                    f.txtinPnl2_T.Text = "5"
                    Fire(f.txtinPnl2_T, "OnLostFocus", EventArgs.Empty)
                    Assert.Equal(Enumerable.Repeat("開始コードが終了コードより大きくなっています。", 2), mlstMsg)
                End Sub)
    End Sub

    <Fact>
    Public Sub AnEqualRangeDoesNotStickAndOnlyALockedItemSearchesAlone()
        Prepare()
        RunMain(Sub(f)
                    ' An equal From and To finds that item alone and widening To to 100 adds 11
                    ' and 100; after searching 10 to 10 again, F3 must clear that range so that
                    ' the next search lists all six items.
                    f.txtinPnl1_F.Text = "10" : f.txtinPnl1_T.Text = "10"
                    Press(f, Keys.F11)
                    Assert.Equal({10}, Items(f))
                    f.txtinPnl1_T.Text = "100"
                    Press(f, Keys.F11)
                    Assert.Equal({10, 11, 100}, Items(f))
                    f.txtinPnl1_T.Text = "10"
                    Press(f, Keys.F11)
                    Press(f, Keys.F3)
                    Press(f, Keys.F11)
                    Assert.Equal({1, 2, 10, 11, 100, 200}, Items(f))
                End Sub)
        RunUi(Sub()
                  ' With mode 1, company 1 and a caller-preset item From of 10, the first search
                  ' finds item 10 alone, yet F3 still restores the full list; no warning is raised
                  ' anywhere in this test.
                  Dim frm As New mFrmSIZE_OUT With {.mintInMode = 1, .mintInKaisya = 1, .mlngInCond1_From = 10}
                  frm.ShowDialog()
              End Sub,
              Sub(f)
                  Press(f, Keys.F11)
                  Assert.Equal({10}, Items(f))
                  Press(f, Keys.F3)
                  Press(f, Keys.F11)
                  Assert.Equal({1, 2, 10, 11, 100, 200}, Items(f))
              End Sub)
        Assert.Empty(mlstMsg)
    End Sub

    <Fact>
    Public Sub AThousandRowsAskWhetherToGoOn()
        ' MoreItems(195) raises the rows to 28 + 195 × 5 = 1003. Answering No to the warning at
        ' start leaves the grid hidden, and answering Yes on F11 shows all 1003 rows, so two
        ' warnings are given in all.
        Prepare(strSql:=MoreItems(195))
        mresMsg = DialogResult.No
        RunMain(Sub(f)
                    Assert.False(f.dgvBody.Visible)
                    mresMsg = DialogResult.Yes
                    Press(f, Keys.F11)
                    Assert.Equal(1003, f.dgvBody.Rows.Count)
                    Assert.True(f.dgvBody.Visible)
                End Sub)
        Assert.Equal(2, mlstMsg.Count)
        Assert.All(mlstMsg, Sub(m) Assert.StartsWith("対象データが多すぎます。", m))
    End Sub

    <Fact>
    Public Sub FrontAndPartialMatchForCodeAndName()
        Prepare()
        RunMain(Sub(f)
                    ' Codes compare as four-digit strings: front match on 01 finds only 0100,
                    ' while partial match finds 0001, 0010, 0011 and 0100 but not 0200.
                    f.NnsTxtSearch.Text = "01"
                    Press(f, Keys.F11)
                    Assert.Equal({100}, Items(f))
                    f.rdbPart.Checked = True
                    Press(f, Keys.F11)
                    Assert.Equal({1, 10, 11, 100}, Items(f))
                    ' The front match on シャツ finds no name, but the partial match finds Ｔシャツ,
                    ' ポロシャツ and ワイシャツ, items 1, 2 and 11.
                    f.rdbNm.Checked = True
                    f.NnsTxtSearch.Text = "シャツ"
                    Press(f, Keys.F11)
                    Assert.Equal({"対象データは見つかりませんでした"}, mlstMsg)
                    f.rdbPart.Checked = True
                    Press(f, Keys.F11)
                    Assert.Equal({1, 2, 11}, Items(f))
                    f.rdbCd.Checked = True
                    ' In code mode, a search text of only zeros is cleared when the box is
                    ' validated.
                    f.NnsTxtSearch.Text = "0000"
                    Fire(f.NnsTxtSearch, "OnValidated", EventArgs.Empty)
                    Assert.Equal("", f.NnsTxtSearch.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub CodeBoxesTakeFourDigitsOnly()
        Prepare()
        RunMain(Sub(f)
                    Dim blnRefused As New List(Of Boolean)
                    ' Handled set to True means the key was refused: the letter a is refused in
                    ' every case, while a 7 is taken into an empty box and after three digits but
                    ' refused once four digits are there.
                    For Each strText As String In {"", "123", "1234"}
                        For Each chrKey As Char In {"a"c, "7"c}
                            f.txtinPnl2_T.Text = strText
                            f.txtinPnl2_T.SelectionStart = strText.Length
                            Dim e As New KeyPressEventArgs(chrKey)
                            Fire(f.txtinPnl2_T, "OnKeyPress", e)
                            blnRefused.Add(e.Handled)
                        Next
                    Next
                    Assert.Equal({True, False, True, False, True, True}, blnRefused)
                End Sub)
    End Sub

    <Fact>
    Public Sub SaveDialogCancelAndWrongExtensionAreTold()
        Prepare()
        RunMain(Sub(f)
                    ' A cancelled dialog or a .txt name stops each output with its own message,
                    ' creates no x.* file and writes no log line.
                    AnswerSave(Nothing) : Press(f, Keys.F8)
                    AnswerSave(IO.Path.Combine(mstrWork, "x.txt")) : Press(f, Keys.F8)
                    AnswerSave(Nothing) : Press(f, Keys.F7)
                    AnswerSave(IO.Path.Combine(mstrWork, "x.txt")) : Press(f, Keys.F7)
                End Sub)
        Assert.Equal({"ＣＳＶ書込み　キャンセル　されました。 ", "ＣＳＶ書込み　ＣＳＶではありません。 ", "ＰＤＦ書込み　キャンセル　されました。 ", "ＰＤＦ書込み　ＰＤＦではありません。 "}, mlstMsg)
        Assert.Empty(IO.Directory.GetFiles(mstrWork, "x.*"))
        Assert.Empty(LogLines())
    End Sub

    <Fact>
    Public Sub DirectPrintAsksForAPrinterWhenNonOrNotInstalled()
        ' For both printer values F6 must open the print dialog; it is cancelled through its
        ' CancelButton, and the flag records that it was shown.
        For Each strPrinter As String In {"NON", "NOPRINTER"}
            Prepare(strPrinter)
            Dim blnAsked As Boolean = False
            RunMain(Sub(f)
                        Answer(Function(d) d.GetType.Name = "DialogForm" AndAlso d.Text = "Print",
                               Sub(d)
                                   blnAsked = True
                                   CType(d.CancelButton, Button).PerformClick()
                               End Sub)
                        Press(f, Keys.F6)
                    End Sub)
            Assert.True(blnAsked, strPrinter)
        Next
    End Sub

    <Fact>
    Public Sub EveryReportRunGetsTheNextSerial()
        Prepare()
        RunMain(Sub(f)
                    ' Two PDF runs get serials 00000001 and 00000002, and the lower-case .pdf is
                    ' accepted too; the serial is the fourth colon-separated field of each log
                    ' line, up to its comma.
                    AnswerSave(IO.Path.Combine(mstrWork, "a.PDF")) : Press(f, Keys.F7)
                    AnswerSave(IO.Path.Combine(mstrWork, "b.pdf")) : Press(f, Keys.F7)
                End Sub)
        Assert.Equal({"00000001", "00000002"}, LogLines().Select(Function(l) l.Split(":"c)(3).Split(","c)(0)))
    End Sub

    <Fact>
    Public Sub LongReportRunsOverPagesAndItsWindowKeepsOpenUntilClosed()
        ' With 20 more items the report holds 28 + 20 × 5 = 128 rows, which run over three pages,
        ' each header showing its own page number and the total, 3.
        Prepare(strSql:=MoreItems(20))
        Dim doc As DataDynamics.ActiveReports.Document.Document = Nothing
        RunMain(Sub(f)
                    Answer(AddressOf JobTests.ReportShown,
                           Sub(x)
                               Dim frm As mFrmRptPrint = CType(x, mFrmRptPrint)
                               doc = frm.Viewer1.Document
                               ' After F9 with the print answer False the preview stays open, and
                               ' it is then closed through its 終了 button.
                               AnswerPrint(False)
                               Press(frm.Viewer1, Keys.F9)
                               Assert.True(frm.Visible)
                               frm.Viewer1.Toolbar.Controls.OfType(Of Windows.Forms.Button).First(Function(b) b.Text.Contains("終了")).PerformClick()
                           End Sub)
                    Press(f, Keys.F5)
                End Sub)
        Assert.Equal(3, doc.Pages.Count)
        For intPage As Integer = 0 To 2
            Dim strTexts As String() = JobTests.Texts(doc.Pages(intPage))
            Assert.Contains("アイテム名", strTexts)
            ' ヘッダーの 9・10 番目のコントロールが txtPage と txtTotalPage（InitializeReport の順）
            Assert.Equal({CStr(intPage + 1), "3"}, {strTexts(8), strTexts(9)})
        Next
        ' The 64 fills are half of the 128 rows, as 14 were of 28 in Job06.
        Assert.Equal(64, doc.Pages.Sum(Function(p) p.Items.Where(Function(i) i.Kind = DataDynamics.ActiveReports.Document.PageItemKind.Fill).Count))
    End Sub

    <Fact>
    Public Sub SelectIsOffInListModeAndALockedItemIsHandedBackByEnter()
        Prepare()
        RunMain(Sub(f)
                    ' In the list mode started through RunMain, F12 neither closes the form nor
                    ' hands anything back.
                    Press(f, Keys.F12)
                    Assert.True(f.Visible)
                    Assert.False(f.mblnOutFlag)
                End Sub)
        Dim frm As mFrmSIZE_OUT = Nothing
        RunUi(Sub()
                  ' In mode 1 with item 10 preset, the form opens already listing item 10 with its
                  ' name, and Enter on the grid hands it back just as F12 does in Job11.
                  frm = New mFrmSIZE_OUT With {.mintInMode = 1, .mintInKaisya = 1, .mlngInCond1_From = 10}
                  frm.ShowDialog()
              End Sub,
              Sub(f)
                  Assert.Equal({10}, Items(f))
                  Assert.Equal("ブラウス", f.lblinPnl1_F.Text)
                  Press(f.dgvBody, Keys.Enter)
              End Sub)
        Assert.Equal(10L, frm.mlngOutCD)
        Assert.Equal("ブラウス", frm.mstrOutNM)
    End Sub
End Class
