Namespace clsSNAME
    ''' <summary>サイズ名称（SNAME）のアクセス</summary>
    Public Class mclsSNAME
        Public mcnnMate As OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer
        Public mintMain As Integer
        Public mlngSub As Long
        Public mstrSname_Name As String
        Public mDBTable As DataTable = New DataTable

        ''' <summary>(mintKaisya, mintMain, mlngSub) の名称を mstrSname_Name に読む。あれば True。</summary>
        Public Function fncSname_Check() As Boolean
            Dim cmd As New OracleClient.OracleCommand("SELECT NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB = :SUB", mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
            cmd.Parameters.AddWithValue("MAIN", mintMain)
            cmd.Parameters.AddWithValue("SUB", mlngSub)
            Dim objNM As Object = cmd.ExecuteScalar()
            mstrSname_Name = Convert.ToString(objNM)
            ' A missing row gives Nothing. A NULL NM gives DBNull, which counts as found with an
            ' empty mstrSname_Name.
            Return objNM IsNot Nothing
        End Function

        ''' <summary>画面の SQL を新しい mDBTable に読む。失敗は False。</summary>
        Public Function fncSQL_DataTable_EXEC(ByVal strSQL As String) As Boolean
            Try
                Dim dtb As New DataTable
                ' strSQL runs exactly as given, with no parameters. Filling a fresh local table
                ' and assigning it only afterwards means a failed query leaves mDBTable holding
                ' its previous contents.
                Call New OracleClient.OracleDataAdapter(New OracleClient.OracleCommand(strSQL, mcnnMate)).Fill(dtb)
                mDBTable = dtb
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>会社のサイズ区分 6 のサイズ（SUB 0 の見出しを除く）を SUB 順に SUB, NM, SUBNM で dtb に読む。</summary>
        Public Function fncSQLSizeout_cobDataSource(ByVal dtb As DataTable) As Boolean
            Try
                dtb.Clear()
                ' FM0000 pads SUB to four digits, so SUB 12 with NM "M" gives SUBNM "0012 M". Rows
                ' with SUB 0 are dropped by the SUB <> 0 condition.
                Dim cmd As New OracleClient.OracleCommand("SELECT SUB, NM, TO_CHAR(SUB,'FM0000') || ' ' || NM AS SUBNM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB <> 0 ORDER BY SUB", mcnnMate)
                cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
                ' MAIN is fixed at 6 here, so mintMain and mlngSub do not affect this list.
                cmd.Parameters.AddWithValue("MAIN", 6)
                Call New OracleClient.OracleDataAdapter(cmd).Fill(dtb)
                ' Unlike the other two list methods, this leaves mDBTable unchanged; the rows
                ' exist only in dtb.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
