Namespace clsBUMON
    ''' <summary>アイテム（BUMON）のアクセス</summary>
    Public Class mclsBUMON
        ''' <summary>
        ''' fncBumon_Check needs this connection already open. The adapter's Fill in the list query
        ''' opens and closes it itself if it is closed.
        ''' </summary>
        Public mcnnMate As OracleClient.OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer
        Public mintCd As Integer
        Public mstrBumon_Name As String
        Public mDBTable As DataTable = New DataTable

        ''' <summary>(mintKaisya, mintCd) の名称を mstrBumon_Name に読む。あれば True。</summary>
        Public Function fncBumon_Check() As Boolean
            Dim cmd As New OracleClient.OracleCommand("SELECT NM FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD", mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
            cmd.Parameters.AddWithValue("CD", mintCd)
            Dim objNM As Object = cmd.ExecuteScalar()
            mstrBumon_Name = Convert.ToString(objNM)
            ' A missing row gives Nothing and an empty name. A row whose NM is NULL gives DBNull,
            ' so it still counts as found, with an empty name.
            Return objNM IsNot Nothing
        End Function

        ''' <summary>会社のアイテムを CD 順に CD, NM, CDNM で dtb に読み、mDBTable にする。</summary>
        Public Function fncSQL_DataTable_DataGridIndex_Get(ByVal dtb As DataTable) As Boolean
            Try
                dtb.Clear()
                ' FM0000 pads the code to four digits without a leading space, so CD 7 with NM
                ' "ABC" gives CDNM "0007 ABC".
                Dim cmd As New OracleClient.OracleCommand("SELECT CD, NM, TO_CHAR(CD,'FM0000') || ' ' || NM AS CDNM FROM BUMON WHERE KAISYA = :KAISYA ORDER BY CD", mcnnMate)
                cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
                Call New OracleClient.OracleDataAdapter(cmd).Fill(dtb)
                ' mDBTable now refers to the caller's table itself, so later changes to either are
                ' seen through both.
                mDBTable = dtb
                Return True
            Catch ex As Exception
                ' dtb has already been cleared at this point, and mDBTable keeps the table it held
                ' before.
                Return False
            End Try
        End Function
    End Class
End Namespace
