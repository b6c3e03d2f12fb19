''' <summary>
''' Holds process-wide state for the size-code output program as public module fields. These cover
''' settings loaded from the ini file, the program identity, shared database and helper objects, and
''' the colors and captions that mark each processing mode. Any form can read or overwrite these
''' fields, and nothing here sets the order of assignment, so values must be set before the forms
''' that read them run. For example, mFrmRptPrint reads gintPrintType, gstrIniプリンター, glngIni担当者 and
''' gobjCommDB.
''' </summary>
Module ModSize_Out_Main

    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintIni複数起動 As Integer
    Public gstrName As String = "NNS_MATE"
    Public gstrVER As String = "Ver 1.00 "
    Public gstrPGMID As String = "Size_Out"

    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer

    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer

    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    ''' <summary>
    ''' The value "NON" makes the report form print through the print dialog; any other value is
    ''' compared with the installed printer names.
    ''' </summary>
    Public gstrIniプリンター As String
    Public gintIni合計検証 As Integer

    'ini値
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer

    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer

    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String

    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String

    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    ''' <summary>
    ''' Selects the output path in mFrmRptPrint's Load handler: 1 previews, 2 prints directly, 3
    ''' exports a PDF, and any other value does nothing there.
    ''' </summary>
    Public gintPrintType As Integer
    Public gstrAPL_PATH As String

    ''' <summary>
    ''' Shared helpers; the report form relies on gobjCommDB for the system date, the print sequence
    ''' number, the PDF file name and log output.
    ''' </summary>
    Public gobjCommDB As New clsCommDB.mclsCommDB
    Public gobjBumon As New clsBUMON.mclsBUMON
    Public gobjSNAME As New clsSNAME.mclsSNAME

    ''' <summary>
    ''' Foreground colors for the five modes (free, new, change, delete, print), paired with the
    ''' background colors and captions below.
    ''' </summary>
    Public gcolFフリー As System.Drawing.Color = Color.Black
    Public gcolF新規 As System.Drawing.Color = Color.FromArgb(&H28, &HFF, &H28)
    Public gcolF変更 As System.Drawing.Color = Color.FromArgb(&HFF, &H82, &H0)
    Public gcolF削除 As System.Drawing.Color = Color.FromArgb(&HFF, &H0, &H82)
    Public gcolF印字 As System.Drawing.Color = Color.FromArgb(&H0, &H82, &HFF)

    Public gcolBフリー As System.Drawing.Color = Color.FromArgb(&HEB, &HEB, &HEB)
    Public gcolB新規 As System.Drawing.Color = Color.FromArgb(&HBE, &HFF, &HBE)
    Public gcolB変更 As System.Drawing.Color = Color.FromArgb(&HFF, &HFF, &HBE)
    Public gcolB削除 As System.Drawing.Color = Color.FromArgb(&HFF, &HBE, &HFF)
    Public gcolB印字 As System.Drawing.Color = Color.FromArgb(&HBE, &HFF, &HFF)

    ''' <summary>
    ''' The free mode has an empty caption, so no mode label is shown.
    ''' </summary>
    Public gstrフリー処理 As String = ""
    Public gstr新規処理 As String = "[ 新規処理 ]"
    Public gstr変更処理 As String = "[ 変更処理 ]"
    Public gstr削除処理 As String = "[ 削除処理 ]"
    Public gstr印字処理 As String = "[ 出力処理 ]"

    Public gstrTXT_head As String = "<<< サイズ登録　一覧 >>>"  '20140522

    Public gDBTable As DataTable = New DataTable

    Public blnDBOpen As Boolean
    Public gcntFP As New cntFkeyPanel86.cntFkeyPanel86
    ''' <summary>
    ''' An upper bound of 4 gives five slots, indexes 0 through 4.
    ''' </summary>
    Public gudtItemNM(4) As String

    ''' <summary>
    ''' The tables are created empty when the module initializes and are shared, so whichever code
    ''' fills one changes it for every reader.
    ''' </summary>
    Public gdtbItem As DataTable = New DataTable '品種用
    Public gdtbSize As DataTable = New DataTable   'サイズ用
    Public gdtbBUMON As DataTable = New DataTable
End Module
