' テスト用の補助: データベースと設定ファイルを用意し、画面を STA スレッドで動かし、
' メッセージボックス・保存ダイアログ・印刷ダイアログなどのモーダル画面にテストから答える。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module UiHelper
    ''' <summary>このテストの作業フォルダ（DB、ログ、CSV、PDF）</summary>
    Public mstrWork As String
    ''' <summary>表示されたメッセージボックスの本文</summary>
    Public mlstMsg As New List(Of String)
    ''' <summary>メッセージボックスへの答え</summary>
    Public mresMsg As DialogResult = DialogResult.OK

    ''' <summary>schema と sample_data（と strSql）から DB を作り、設定ファイルをプログラムのフォルダに書く</summary>
    Public Sub Prepare(Optional ByVal strPrinter As String = "NON", Optional ByVal strSql As String = "")
        Dim strBase As String = AppDomain.CurrentDomain.BaseDirectory
        ' Each call makes a fresh folder with a random name, so the database, log, CSV and PDF
        ' output of one test never mix with another's.
        mstrWork = IO.Path.Combine(IO.Path.GetTempPath(), "sizeout_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(mstrWork)
        ' The message list and the answer are shared with the handlers in RunUi, so they are reset
        ' here before each screen run.
        mlstMsg.Clear()
        mresMsg = DialogResult.OK

        ' The database path is quoted so a temp path with spaces still reaches sqlite3 as one
        ' argument.
        Dim psi As New ProcessStartInfo("sqlite3", """" & IO.Path.Combine(mstrWork, "mate.db") & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            ' The schema, then the sample data, then the test's own SQL are piped in that order,
            ' so strSql can change rows that the sample data made.
            p.StandardInput.WriteLine(IO.File.ReadAllText(IO.Path.Combine(strBase, "schema.sql")))
            p.StandardInput.WriteLine(IO.File.ReadAllText(IO.Path.Combine(strBase, "sample_data.sql")))
            p.StandardInput.WriteLine(strSql)
            ' Closing standard input ends the sqlite3 session; without it WaitForExit would not
            ' return.
            p.StandardInput.Close()
            p.WaitForExit()
        End Using

        ' 出荷する設定ファイルを元に、DB とフォルダだけをこのテストのものにする
        Dim objComm As New clsCommDB.mclsCommDB With {.mstrPATH = strBase}
        ' The shipped settings are loaded from the test base folder first, and only the fields set
        ' below are changed.
        Assert.True(objComm.pfc共通開始(Nothing))
        With objComm.Xml初期設定
            .Xmlオラクル = "Data Source=" & IO.Path.Combine(mstrWork, "mate.db")
            .XmlLOG_PATH = mstrWork
            .XmlCSV_WRITE_PATH = mstrWork
            .XmlCSV_WRITE_PATHLast = mstrWork
            .XmlPDF_PATH = mstrWork
            .Xmlプリンター = strPrinter
        End With
        ' The path is switched before psb共通終了, so the finished settings go to the program's
        ' start-up folder instead of the folder they were read from.
        objComm.mstrPATH = Application.StartupPath
        objComm.psb共通終了()
    End Sub

    ''' <summary>Sub Main で起動し、初回検索の後に script を動かしてから閉じる</summary>
    Public Sub RunMain(ByVal script As Action(Of mFrmSIZE_OUT))
        RunUi(Sub() mFrmSIZE_OUT.Main(), script)
    End Sub

    ''' <summary>start を STA スレッドで動かし、開いた mFrmSIZE_OUT に script を動かす</summary>
    Public Sub RunUi(ByVal start As Action, ByVal script As Action(Of mFrmSIZE_OUT))
        Dim exError As Exception = Nothing
        ' The screen runs on its own thread because WinForms needs an STA thread with its own
        ' message loop.
        Dim th As New Threading.Thread(
            Sub()
                Try
                    ' The message-box handler is registered before start(), so even boxes shown
                    ' during start-up are answered with mresMsg and recorded.
                    AnswerAlways(Function(f) f.GetType.Name = "MessageBoxForm",
                        Sub(f)
                            mlstMsg.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                            ' Setting DialogResult on a modal form closes it, which returns
                            ' control to the code that showed the box.
                            f.DialogResult = mresMsg
                        End Sub)
                    ' Shown が済んだ（パネルに F1 が入り、モーダル画面が無い）ところで手順を始める
                    Answer(Function(f) TypeOf f Is mFrmSIZE_OUT AndAlso Application.OpenForms.Count = 1 AndAlso CType(f, mFrmSIZE_OUT).CntFP.mcntFPstrL_NAME(1) = "F1",
                        Sub(f)
                            Try
                                script(CType(f, mFrmSIZE_OUT))
                            Catch ex As Exception
                                exError = ex
                            End Try
                            ' Closing the main form after the script lets start() return, so the
                            ' thread can end and Join succeeds.
                            If Not f.IsDisposed Then f.Close()
                        End Sub)
                    start()
                Catch ex As Exception
                    exError = ex
                End Try
            End Sub)
        ' As a background thread, a screen that hangs past the time-out does not keep the test
        ' process alive.
        th.IsBackground = True
        th.SetApartmentState(Threading.ApartmentState.STA)
        th.Start()
        Assert.True(th.Join(120000), "画面が 120 秒で終わらなかった")
        ' The captured exception is rethrown with its original stack trace, so failures inside the
        ' script show where they happened.
        If exError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exError).Throw()
    End Sub

    ''' <summary>条件に合う画面が開いたら一度だけ action を動かす</summary>
    Public Sub Answer(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        ' A Tick handler means a WinForms timer, which only fires while a message loop runs on the
        ' creating thread, including the loop of a modal dialog; this is why Answer must be called
        ' on the screen thread.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick,
            Sub()
                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso match(x))
                If f IsNot Nothing Then
                    ' The timer is stopped before action runs, so a slow or modal action cannot
                    ' fire the same answer twice.
                    tm.Stop()
                    action(f)
                End If
            End Sub
        tm.Start()
    End Sub

    ''' <summary>条件に合う画面が開くたびに action を動かす</summary>
    Public Sub AnswerAlways(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Answer(match, Sub(f)
                          action(f)
                          ' Each match arms a fresh one-shot Answer, so the handler keeps
                          ' answering every later matching form.
                          AnswerAlways(match, action)
                      End Sub)
    End Sub

    ''' <summary>次の保存ダイアログに strFile を入れて保存を押す（Nothing ならキャンセル）</summary>
    Public Sub AnswerSave(ByVal strFile As String)
        Answer(Function(f) f.GetType.Name = "DialogForm",
            Sub(f)
                If strFile Is Nothing Then
                    f.Close()
                Else
                    ' Only an editable combo box whose type is exactly ComboBox is taken as the
                    ' file-name box.
                    f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                    f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                End If
            End Sub)
    End Sub

    ''' <summary>次の印刷ダイアログで OK かキャンセルを押す</summary>
    Public Sub AnswerPrint(ByVal blnOK As Boolean)
        Answer(Function(f) f.GetType.Name = "DialogForm" AndAlso f.Text = "Print",
               Sub(f) CType(If(blnOK, f.AcceptButton, f.CancelButton), Button).PerformClick())
    End Sub

    ''' <summary>PDF の文字（pdftotext）</summary>
    Public Function PdfText(ByVal strFile As String) As String
        Dim psi As New ProcessStartInfo("pdftotext", """" & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Dim strText As String = p.StandardOutput.ReadToEnd
            p.WaitForExit()
            Return strText
        End Using
    End Function

    ''' <summary>dtmFrom より後に cups-pdf の印刷キュー（~/PDF へ書く）が出した PDF の文字。30 秒待つ</summary>
    Public Function PrintedText(ByVal dtmFrom As DateTime) As String
        Dim strDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        ' 60 tries with 500 ms between them give the 30-second wait; if nothing turns up, the
        ' result is an empty string.
        For intI As Integer = 1 To 60
            If IO.Directory.Exists(strDir) Then
                For Each fi As IO.FileInfo In New IO.DirectoryInfo(strDir).GetFiles("*.pdf").Where(Function(x) x.LastWriteTime >= dtmFrom)
                    Dim strText As String = PdfText(fi.FullName)
                    ' A PDF with only blank text is passed over, so a file still being written is
                    ' read again on a later try.
                    If strText.Trim <> "" Then Return strText
                Next
            End If
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function

    ''' <summary>コントロールの保護された On〜 を呼び、利用者の操作と同じイベントを起こす</summary>
    Public Sub Fire(ByVal c As Control, ByVal strOn As String, ByVal e As EventArgs)
        ' The protected method is found by reflection by its name and by the runtime type of e,
        ' for example OnKeyDown with KeyEventArgs.
        c.GetType.GetMethod(strOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>キーを押す（フォームの KeyPreview と同じく KeyDown を起こす）</summary>
    Public Sub Press(ByVal c As Control, ByVal k As Keys)
        Fire(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>一覧の行を「アイテム,サイズ」で返す</summary>
    Public Function GridRows(ByVal f As mFrmSIZE_OUT) As String()
        ' The BUMON cell holds the item and SUB holds the size, giving rows such as "3,M".
        Return f.dgvBody.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("BUMON").Value.ToString & "," & r.Cells("SUB").Value.ToString).ToArray
    End Function

    ''' <summary>一覧に出たアイテム（並び順）</summary>
    Public Function Items(ByVal f As mFrmSIZE_OUT) As Integer()
        ' For rows "3,S", "3,M" and "5,L" this gives {3, 5}: the first field is taken from each
        ' row and repeats are dropped.
        Return GridRows(f).Select(Function(r) CInt(r.Split(","c)(0))).Distinct.ToArray
    End Function

    ''' <summary>ログファイルの行</summary>
    Public Function LogLines() As String()
        Dim strLog As String = IO.Path.Combine(mstrWork, "Size_Out.log")
        ' A missing log file gives an empty array rather than an error.
        Return If(IO.File.Exists(strLog), IO.File.ReadAllLines(strLog), New String() {})
    End Function
End Module
