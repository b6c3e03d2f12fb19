' Prints a list report with ActiveReports, one detail band for each row of the shared table
' gDBTable. InitializeReport loads the layout and binds the sections and controls by position.
' DataInitialize then sets the header captions, registers the fields and fills the values that
' stay the same for the whole run. FetchData passes one row per call into the fields until the
' table runs out, and Detail_Format adds a bookmark and alternates the band colour. The record
' pointer mintI and the stripe counter i keep their values across these events, and mintDetailMax
' is read when the report object is created, so gDBTable must be filled before construction.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class ReptSize_Out

#Region "フォーム用共通宣言"

    '-----<< 共通変数宣言 >>-----
    Dim mintI As Integer                        'ＤＢレコードポインター
    ''' <summary>
    ''' Starts at 1, so the first detail band is odd and gets Color.Empty, and the second gets
    ''' WhiteSmoke.
    ''' </summary>
    Private i As Integer = 1                    'ループカウンタ
    Dim mintGyo As Integer                      '行数カウント
    Dim mintDataMax As Integer                  'データ取得用
    ''' <summary>
    ''' This initializer runs when the object is constructed, so rows added to gDBTable later are
    ''' never fetched.
    ''' </summary>
    Dim mintDetailMax As Integer = gDBTable.Rows.Count 'データ取得用
    Dim mintMaxPage As Integer                  '全体のページ数
    Dim mintPage As Integer                     'ページ
    Dim mbln1LinePrint As Boolean               '1行空白行印刷済みフラグ


#End Region

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing

    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing

    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    Private Line1 As DataDynamics.ActiveReports.Line
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl4_0 As DataDynamics.ActiveReports.Label
    Private lblBUMON As DataDynamics.ActiveReports.Label
    Private lblBUMONNM As DataDynamics.ActiveReports.Label
    Private lblSUB As DataDynamics.ActiveReports.Label
    Private lblNM As DataDynamics.ActiveReports.Label
    Private lblMAIN As DataDynamics.ActiveReports.Label



    ' NOTE: The following procedure is required by the ActiveReports Designer
    ' It can be modified using the ActiveReports Designer.
    ' Do not modify it using the code editor.


    Public Sub InitializeReport()
        ' The Controls indexes below follow the control order stored in this layout resource. If
        ' controls are reordered in the designer, the casts fail or bind the wrong control.
        LoadLayout(Me.GetType, "frmSIZE_Out.ReptSize_Out.rpx")
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.txtHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Line)
        Me.Line1 = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Line)
        Me.lbl2 = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.PageHeader.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.PageHeader.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl4_0 = CType(Me.PageHeader.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lblBUMON = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblBUMONNM = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblSUB = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblNM = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblMAIN = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
    End Sub

    ''' <summary>
    ''' Runs once before any FetchData call, so the fields exist and the fixed header values are set
    ''' before the first record is read.
    ''' </summary>
    Private Sub rptSize_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        '-----<< ヘッダータイトル >>-----
        txtHead.Text = gstrTXT_head  'ヘッダータイトル設定 'アイテムヘッダ印字

        lbl2.Value = "アイテム"
        lbl3.Value = "アイテム名"

        lbl4_0.Value = "サイズ区分"

        lbl4.Value = "サイズ"
        lbl5.Value = "サイズ名"

        '-----<< Fieldsにフィールドセット　※DataDynamicsのレポート作成には必要です >>-----
        Fields.Add("PGMID")
        Fields.Add("VER")
        Fields.Add("SEQ")
        Fields.Add("DATE")
        Fields.Add("BUMON")
        Fields.Add("BUMONNM")
        Fields.Add("MAIN")
        Fields.Add("SUB")
        Fields.Add("NM")
        'レポート変数初期化
        mintPage = 0 : mintGyo = 0
        'ページフッターの1行空白行印刷済みフラグ初期化
        mbln1LinePrint = True
        ' FetchData never overwrites these four fields, so every page shows the same program id,
        ' version, sequence and timestamp.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The pattern always prints at least one digit and uses no grouping, so a sequence of 0
        ' prints "0" and 1234 prints "1234".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")     '作成日

        ' Sets the progress maximum to the row count, and FetchData then reports the current row
        ' against it.
        gcntFP.mcntFPintPbar(0) = mintDetailMax

    End Sub


    ''' <summary>
    ''' Called once per record. Setting EOF to False supplies a record, and setting it to True ends
    ''' the detail bands.
    ''' </summary>
    Private Sub ReptSize_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        Dim row As DataRow

        '-----<< 一覧の最後に達した？ >>-----
        If (mintI > mintDetailMax - 1) Then
            ' With mintI starting at 0 and 3 rows, calls return rows 0, 1 and 2, and the fourth
            ' call sees 3 > 2 and stops. With an empty table, the first call stops and no detail
            ' prints.
            eArgs.EOF = True    ' 最後
            Exit Sub            ' 終わり
        End If

        'ＤＢレコードセット
        row = gDBTable.Rows(mintI)
        ' The progress display is skipped only when gintPrintType is 1.
        If gintPrintType <> 1 Then       'ﾌﾟﾚﾋﾞｭｰ以外の場合
            gcntFP.mcntFPintPbar(1) = mintI
            gcntFP.cntsubFP_Disp(6)
        End If

        ' Each column must hold a non-null value, because CStr raises InvalidCastException on
        ' DBNull.
        Fields("BUMON").Value = CStr(row("BUMON")) ''部門
        Fields("BUMONNM").Value = CStr(row("BUMONNM")) ''部門名
        Fields("MAIN").Value = CStr(row("MAIN")) ''大区分
        Fields("SUB").Value = CStr(row("SUB")) ''中区分
        Fields("NM").Value = CStr(row("NM")) ''サイズ名
        ' The pointer advances only after the row has been copied, so the next call reads the
        ' following row.
        mintI = mintI + 1
        eArgs.EOF = False

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The text comes from the labels' current Text, and the backslash nests the second part
        ' under the first in the bookmark tree. For example, BUMON "01" with NM "S" gives
        ' "(01)01\(S)S".
        Detail.AddBookmark("(" & lblBUMON.Text & ")" & lblBUMON.Text & "\(" & lblNM.Text & ")" & lblNM.Text)
        ' Formatting order decides the stripes: i = 1 gives Empty, i = 2 gives WhiteSmoke, and i =
        ' 3 gives Empty again.
        If i Mod 2 = 0 Then
            Detail.BackColor = Color.WhiteSmoke
        Else
            Detail.BackColor = Color.Empty
        End If
        i += 1
    End Sub

End Class
