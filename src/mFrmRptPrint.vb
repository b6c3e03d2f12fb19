' Builds the size-code report and, depending on gintPrintType, previews it in Viewer1, prints it
' directly, or exports it to PDF, then logs the action with the print sequence number and staff
' code. Load first refreshes the system date and fetches the sequence number, so the log lines
' carry the current value. Preview builds the report on a background STA thread that immediately
' marshals back to Viewer1's thread. Shown then reshapes the viewer toolbar, and both the toolbar
' and the keyboard handlers route to subPRINT_Go or Close.
Imports System.Drawing.Printing 'プリンター

Public Class mFrmRptPrint

    Private Const mstrPGMID As String = "RptSize_Out"

    ''' <summary>
    ''' Used to marshal subCreateRun onto the thread that owns Viewer1.
    ''' </summary>
    Delegate Sub CreatereportDelegate()

    ''' <summary>
    ''' pfcGetSysdate and pfcGetPrintSEQ_999 run before the Select so every branch logs the updated
    ''' mintPrintSEQ_999.
    ''' </summary>
    Private Sub mFrmRptPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '現在日時を得る
        gobjCommDB.pfcGetSysdate()

        '文書管理連番
        gobjCommDB.pfcGetPrintSEQ_999()

        Select Case gintPrintType
            Case 1  'プレビュー
                Dim thd As New System.Threading.Thread(AddressOf subCreateRun_Thread)
                thd.IsBackground = True
                thd.SetApartmentState(System.Threading.ApartmentState.STA)
                thd.Start()

                ' Format pads the sequence to eight digits and the staff code to twelve; sequence
                ' 42 becomes "00000042".
                gobjCommDB.psbログ出力(mstrPGMID & ",サイズコードプレビュー ,文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & ",担当者 : " & Format(glngIni担当者, "000000000000"))

            Case 2  '印刷
                Dim rpt As ReptSize_Out = New ReptSize_Out()
                Dim blnExistPrinterSettingDataFlg As Boolean = False
                Viewer1.Document = rpt.Document

                If gstrIniプリンター = "NON" Then
                    rpt.Run(False)
                    ' Print(True, True, False) shows the print dialog and progress dialog, so the
                    ' user chooses the printer.
                    rpt.Document.Print(True, True, False)
                Else

                    ' Exact string match against installed printer names; a match prints silently
                    ' to that printer.
                    For Each prn As String In PrinterSettings.InstalledPrinters
                        If prn = gstrIniプリンター Then
                            rpt.Document.Printer.PrinterName = gstrIniプリンター
                            rpt.Run(False)
                            rpt.Document.Print(False, False, False)
                            blnExistPrinterSettingDataFlg = True
                            Exit For
                        End If
                    Next
                    ' When no installed printer matches, printing falls back to the dialog, as for
                    ' "NON".
                    If blnExistPrinterSettingDataFlg = False Then
                        rpt.Run(False)
                        rpt.Document.Print(True, True, False)
                    End If
                End If
                Me.Close()
                gobjCommDB.psbログ出力(mstrPGMID & ",サイズコード即印字 ,文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & ",担当者 : " & Format(glngIni担当者, "000000000000"))
            Case 3  'ＰＤＦ出力
                Dim rpt As ReptSize_Out = New ReptSize_Out()
                Viewer1.Document = rpt.Document
                rpt.Run()
                ' The PDF goes to gobjCommDB.mstrCSV_Write_File_Name, which must hold a path
                ' before this form loads.
                PdfExport1.Export(rpt.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Me.Close()
                gobjCommDB.psbログ出力(mstrPGMID & ",サイズコードＰＤＦ ,文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & ",担当者 : " & Format(glngIni担当者, "000000000000"))
        End Select
    End Sub

    Private Sub subCreateRun_Thread()
        ' Invoke waits until subCreateRun finishes on Viewer1's thread, because the viewer must be
        ' touched from the thread that created it.
        Me.Viewer1.Invoke(New CreatereportDelegate(AddressOf subCreateRun))
    End Sub

    Private Sub subCreateRun()
        Dim rpt As New ReptSize_Out()
        Viewer1.Document = rpt.Document
        rpt.Run()
    End Sub

    Private Sub rptfrm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim btnEnd As DataDynamics.ActiveReports.Toolbar.Button
        Dim btnPrint As DataDynamics.ActiveReports.Toolbar.Button

        With Me

            .StartPosition = FormStartPosition.CenterScreen

            .MaximizeBox = False

            .MinimizeBox = False

            .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

            .BringToFront()

            .Viewer1.ReportViewer.Zoom = 0.83

            ' Removing index 4 before index 2 keeps index 2 pointing at the same tool it did
            ' originally.
            .Viewer1.Toolbar.Tools.RemoveAt(4)

            .Viewer1.Toolbar.Tools.RemoveAt(2)

            btnPrint = New DataDynamics.ActiveReports.Toolbar.Button
            With btnPrint
                .Caption = "F9 印刷"
                .ToolTip = "印刷"
                .ImageIndex = 1
                .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.TextAndIcon
                ' Viewer1_ToolClick checks this Id to start printing, and Id 444 below to close,
                ' so the two places must agree.
                .Id = 333
            End With
            Me.Viewer1.Toolbar.Tools.Insert(20, btnPrint)
            btnPrint = Nothing

            btnEnd = New DataDynamics.ActiveReports.Toolbar.Button
            With btnEnd
                .Caption = "F1 終了"
                .ToolTip = "終了"
                .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text
                .Id = 444
            End With
            Me.Viewer1.Toolbar.Tools.Insert(2, btnEnd)
            btnEnd = Nothing

        End With

    End Sub

    ''' <summary>
    ''' F1 and F9 mirror the End and Print toolbar buttons.
    ''' </summary>
    Private Sub Viewer1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Viewer1.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F9 Then
            Call subPRINT_Go()
        End If
    End Sub

    Private Sub Viewer1_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles Viewer1.ToolClick
        If e.Tool.Id = 333 Then '印刷
            Call subPRINT_Go()
        ElseIf e.Tool.Id = 444 Then '終了
            Me.Close()
        End If
    End Sub

    Private Sub subPRINT_Go()

        Me.Refresh()

        Dim PD As New PrintDialog
        ' The dialog edits the document's own printer settings, so the chosen printer and page
        ' range apply to the Print call below.
        PD.Document = Me.Viewer1.Document.Printer

        PD.AllowPrintToFile = False

        ' With more than one page the full range is preselected; three pages gives From 1 To 3,
        ' which the user can narrow.
        If 1 < Me.Viewer1.Document.Pages.Count Then
            PD.AllowSomePages = True
            PD.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages
            PD.PrinterSettings.FromPage = 1
            PD.PrinterSettings.ToPage = Me.Viewer1.Document.Pages.Count
        End If

        If PD.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            ' Prints without another dialog using the settings just chosen, then closes the form;
            ' on Cancel the form stays open.
            Me.Viewer1.Document.Print(False, False, False)
            Me.Cursor = Cursors.Default
            PD = Nothing
            Me.Close()
        End If
        PD = Nothing
    End Sub
    Private Sub onEndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Me.Close()
    End Sub
End Class
