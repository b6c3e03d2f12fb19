Namespace clsCommDB
    ''' <summary>
    ''' 共通クラス: 初期設定ファイル、DB 接続、システム日付、文書管理連番、ログ、メッセージ、
    ''' 保存ダイアログと CSV 書込み
    ''' </summary>
    Public Class mclsCommDB
        Public mstrPATH As String                   'プログラムのフォルダ（Setting.xml の場所）
        Public Xml初期設定 As New cls初期設定
        ''' <summary>
        ''' This is one connection for the whole program. pfcDBOpen takes its string from the loaded
        ''' settings, so pfc共通開始 must succeed first.
        ''' </summary>
        Public mcnnMate As New OracleClient.OracleConnection

        ''' <summary>
        ''' Both values come from the same reading of Now in pfcGetSysdate, so date and time agree.
        ''' They stay 0 until it is called.
        ''' </summary>
        Public mintSYSDATE As Integer               'yyyyMMdd
        Public mintSYSDATE_Time As Integer          'HHmmss
        Public mintPrintSEQ_999 As Integer          '文書管理連番
        Public mstrMsg_1 As String

        '保存ダイアログ（CSV・PDF 共用）
        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer      '0:選択,1:キャンセル,2:拡張子違い,9:エラー

        Private Function fncSettingFile() As String
            Return IO.Path.Combine(mstrPATH, "Setting.xml")
        End Function

        ''' <summary>Setting.xml を読み込む。読めなければ False。</summary>
        Public Function pfc共通開始(ByVal objForm As Object) As Boolean
            ' objForm is not used. Xml初期設定 is replaced only after the whole file deserializes, so
            ' a missing or malformed file leaves the previous settings in place and returns False.
            Try
                Using sr As New IO.StreamReader(fncSettingFile())
                    Xml初期設定 = CType(New Xml.Serialization.XmlSerializer(GetType(cls初期設定)).Deserialize(sr), cls初期設定)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Setting.xml へ書き戻す。</summary>
        Public Sub psb共通終了()
            ' This overwrites Setting.xml with whatever Xml初期設定 now holds, so in-memory changes
            ' persist. Errors here are not caught and reach the caller.
            Using sw As New IO.StreamWriter(fncSettingFile())
                Call New Xml.Serialization.XmlSerializer(GetType(cls初期設定)).Serialize(sw, Xml初期設定)
            End Using
        End Sub

        Public Function pfcDBOpen() As Boolean
            Try
                ' Calling this on a connection that is already open throws inside the Try, so it
                ' also returns False.
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub pfcGetSysdate()
            Dim dtmNow As DateTime = Now
            ' HH is 24-hour time. 13:05:09 becomes 130509, and because the leading zero is lost in
            ' the Integer, 09:05:00 becomes 90500.
            mintSYSDATE = CInt(dtmNow.ToString("yyyyMMdd"))
            mintSYSDATE_Time = CInt(dtmNow.ToString("HHmmss"))
        End Sub

        ''' <summary>会社の文書管理連番を 1 進めて mintPrintSEQ_999 に読む。</summary>
        Public Sub pfcGetPrintSEQ_999()
            ' The sequence is incremented first, then read back by the same command with the same
            ' KAISYA parameter. If the company has no PRINTSEQ row, nothing is updated,
            ' ExecuteScalar gives Nothing and CInt turns it into 0.
            Dim cmd As New OracleClient.OracleCommand("UPDATE PRINTSEQ SET SEQ = SEQ + 1 WHERE KAISYA = :KAISYA", mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", Xml初期設定.Xml会社)
            cmd.ExecuteNonQuery()
            cmd.CommandText = "SELECT SEQ FROM PRINTSEQ WHERE KAISYA = :KAISYA"
            mintPrintSEQ_999 = CInt(cmd.ExecuteScalar())
        End Sub

        Public Sub psbログ出力(ByVal strText As String)
            ' CreateDirectory does nothing when the folder exists, so it can run on every call.
            ' Each line is the timestamp, a comma, then the text, ending in CRLF. The invariant
            ' culture keeps the "/" separators whatever the machine's date format.
            IO.Directory.CreateDirectory(Xml初期設定.XmlLOG_PATH)
            IO.File.AppendAllText(IO.Path.Combine(Xml初期設定.XmlLOG_PATH, Xml初期設定.XmlLOG), _
                Now.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "," & strText & vbCrLf)
        End Sub

        ''' <summary>メッセージ n1/n2 を mstrMsg_1 に読む。あれば True。</summary>
        Public Function FncGET_MSG(ByVal intNo1 As Integer, ByVal intNo2 As Integer) As Boolean
            Dim cmd As New OracleClient.OracleCommand("SELECT MSG FROM MSGMST WHERE MSGNO1 = :NO1 AND MSGNO2 = :NO2", mcnnMate)
            cmd.Parameters.AddWithValue("NO1", intNo1)
            cmd.Parameters.AddWithValue("NO2", intNo2)
            Dim objMsg As Object = cmd.ExecuteScalar()
            mstrMsg_1 = Convert.ToString(objMsg)
            ' Found is judged by the text, not by the row. A row whose MSG is empty or NULL
            ' therefore counts as missing, unlike the name checks of the item and size classes.
            Return mstrMsg_1 <> ""
        End Function

        ''' <summary>保存ダイアログを出し、選んだファイルと状態を返す。</summary>
        Public Sub pfcCSV_Write_Main()
            Try
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = mstrCSV_Write_Path
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    ' On cancel, the file name and folder fields keep their earlier values.
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                        Exit Sub
                    End If
                    mstrCSV_Write_File_Name = dlg.FileName
                    ' The chosen folder becomes the InitialDirectory of the next dialog.
                    mstrCSV_Write_Path = IO.Path.GetDirectoryName(dlg.FileName)
                    ' This is a case-insensitive suffix test, so a check value of ".csv" accepts
                    ' "A.CSV". Status 2 still stores the chosen name, so callers must test
                    ' mintCSV_Write_Status before writing.
                    If dlg.FileName.EndsWith(mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                        mintCSV_Write_Status = 0
                    Else
                        mintCSV_Write_Status = 2
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
        End Sub

        ''' <summary>strText を 1 行、Shift_JIS で書く（blnAppend False は新規作成）。</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strText As String) As Boolean
            Try
                ' Each call opens and closes the file. Pass blnAppend False for the first line,
                ' which truncates or creates the file, and True for every later line. strPGMID is
                ' not used.
                Using sw As New IO.StreamWriter(mstrCSV_Write_File_Name, blnAppend, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    sw.NewLine = vbCrLf
                    sw.WriteLine(strText)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
