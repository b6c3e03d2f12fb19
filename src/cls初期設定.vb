Namespace clsCommDB
    ''' <summary>
    ''' 初期設定ファイル Setting.xml の内容（XmlSerializer で読み書きする）
    ''' </summary>
    Public Class cls初期設定
        ''' <summary>
        ''' XmlSerializer reads and writes these public fields as elements named after each field. A
        ''' field absent from the file keeps its default of 0, Nothing or False.
        ''' </summary>
        Public Xml会社 As Integer
        Public Xml店舗 As Integer
        Public Xml名称 As String
        Public Xml端末 As Integer
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As Integer
        ''' <summary>
        ''' pfcDBOpen uses this value as the connection string.
        ''' </summary>
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As Integer
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As Integer
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        ''' <summary>
        ''' psbログ出力 creates this folder if needed and appends to the file named by XmlLOG inside it.
        ''' </summary>
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As Integer
        Public Xml担当Level As String
        Public XmlメンテMode As Integer
        Public Xml実行チェック As Boolean
        Public XmlSuperPassWord As Integer
        Public XmlPrintNo As Integer
        Public Xml検索 As Integer
        Public Xml処理店舗 As Integer
        Public Xmlプリンター As String
        Public Xml合計検証 As Integer
    End Class
End Namespace
