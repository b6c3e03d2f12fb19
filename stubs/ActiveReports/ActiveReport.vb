' Plain stand-in for the ActiveReports renderer, part: レポート本体 ActiveReport。
' .rpx（XML）のレイアウトを読み、FetchData でレコードを受け取ってページを組み立てる。
' 位置と大きさは内部ではポイント（1/72 インチ）、.rpx ではインチ。
Namespace DataDynamics.ActiveReports
    Public Class ActiveReport

        ''' <summary>FetchData の引数。EOF = True でデータの終わり。</summary>
        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public ReadOnly Property Document As New Global.DataDynamics.ActiveReports.Document.Document
        Public ReadOnly Property Fields As New FieldCollection

        Private mlstSections As New List(Of Section)
        Private msecHead As Section
        Private msecDetail As Section
        Private msecFoot As Section
        Private msngPageW As Single = 595
        Private msngPageH As Single = 842
        Private msngMargin As Single = 29

        ''' <summary>名前でセクションを返す（PageHeader, Detail, PageFooter）。</summary>
        Public ReadOnly Property Sections(ByVal strName As String) As Section
            Get
                Return mlstSections.Find(Function(s) s.Name = strName)
            End Get
        End Property

        ''' <summary>objType のアセンブリに埋め込まれた .rpx を読み、セクションとコントロールを作る。</summary>
        Public Sub LoadLayout(ByVal objType As Type, ByVal strResource As String)
            Dim xdc As New System.Xml.XmlDocument
            Using st As IO.Stream = objType.Assembly.GetManifestResourceStream(strResource)
                xdc.Load(st)
            End Using
            Dim xrt As System.Xml.XmlElement = xdc.DocumentElement
            msngPageW = fncPt(xrt, "PageWidth") : msngPageH = fncPt(xrt, "PageHeight") : msngMargin = fncPt(xrt, "Margin")
            mlstSections.Clear()
            For Each xsc As System.Xml.XmlElement In xrt.SelectNodes("Section")
                Dim sec As Section
                Select Case xsc.GetAttribute("Type")
                    Case "PageHeader" : sec = New PageHeader : msecHead = sec
                    Case "PageFooter" : sec = New PageFooter : msecFoot = sec
                    ' Every section type other than PageHeader and PageFooter becomes a Detail
                    ' here, and a later one replaces msecDetail. Report and group headers and
                    ' footers, which ActiveReports lays out as their own bands, are therefore not
                    ' printed as such in this stub; Run prints only the last of these sections,
                    ' once per record.
                    Case Else : sec = New Detail : msecDetail = sec
                End Select
                sec.Name = xsc.GetAttribute("Name")
                sec.Height = fncPt(xsc, "Height")
                sec.mobjDocument = Document
                For Each xct As System.Xml.XmlElement In xsc.SelectNodes("*")
                    Dim ctl As ARControl
                    Select Case xct.Name
                        Case "TextBox" : ctl = New TextBox
                        Case "Label" : ctl = New Label
                        ' Any control element other than TextBox and Label becomes a Line in this
                        ' stub, so ActiveReports controls such as Shape, Picture or CheckBox are
                        ' drawn as a single line.
                        Case Else : ctl = New Line
                    End Select
                    ctl.Name = xct.GetAttribute("Name")
                    ctl.Left = fncPt(xct, "Left") : ctl.Top = fncPt(xct, "Top")
                    ctl.Width = fncPt(xct, "Width") : ctl.Height = fncPt(xct, "Height")
                    ctl.Text = xct.GetAttribute("Text")
                    ctl.DataField = xct.GetAttribute("DataField")
                    If xct.HasAttribute("FontSize") Then ctl.FontSize = CSng(Val(xct.GetAttribute("FontSize")))
                    ctl.Bold = (xct.GetAttribute("Bold") = "True")
                    Select Case xct.GetAttribute("Align")
                        Case "Center" : ctl.Alignment = StringAlignment.Center
                        Case "Right" : ctl.Alignment = StringAlignment.Far
                    End Select
                    ctl.SummaryType = xct.GetAttribute("SummaryType")
                    ctl.SummaryRunning = xct.GetAttribute("SummaryRunning")
                    sec.Controls.Add(ctl)
                Next
                mlstSections.Add(sec)
            Next
        End Sub

        ''' <summary>レポートを実行してページを作る（引数は互換のためで使わない）。</summary>
        Public Sub Run(Optional ByVal blnSyncDocument As Boolean = True)
            Dim objPage As Global.DataDynamics.ActiveReports.Document.Page = Nothing
            Dim sngY As Single
            Dim objArgs As New FetchEventArgs
            Document.Pages.Clear()
            Document.Bookmarks.Clear()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                objArgs.EOF = True
                RaiseEvent FetchData(Me, objArgs)
                If objArgs.EOF OrElse msecDetail Is Nothing Then Exit Do
                psbBind(msecDetail, 0)
                msecDetail.OnFormat()
                '頁に収まらなければ改頁
                If objPage Is Nothing OrElse sngY + msecDetail.Height > msngPageH - msngMargin - fncHeight(msecFoot) Then
                    If objPage IsNot Nothing Then psbEndPage(objPage)
                    objPage = fncNewPage(sngY)
                End If
                psbLay(objPage, msecDetail, sngY)
                sngY += msecDetail.Height
            Loop
            If objPage Is Nothing Then objPage = fncNewPage(sngY)
            psbEndPage(objPage)
            '総頁数は実行後に埋める
            For Each pg As Global.DataDynamics.ActiveReports.Document.Page In Document.Pages
                For Each itm As Global.DataDynamics.ActiveReports.Document.PageItem In pg.Items
                    If itm.PageCount Then itm.Text = CStr(Document.Pages.Count)
                Next
            Next
            Document.OnPagesChanged()
        End Sub

        Private Function fncNewPage(ByRef sngY As Single) As Global.DataDynamics.ActiveReports.Document.Page
            Dim objPage As New Global.DataDynamics.ActiveReports.Document.Page With {.Width = msngPageW, .Height = msngPageH}
            Document.Pages.Add(objPage)
            sngY = msngMargin
            If msecHead IsNot Nothing Then
                psbBind(msecHead, Document.Pages.Count)
                msecHead.OnFormat()
                psbLay(objPage, msecHead, sngY)
                sngY += msecHead.Height
            End If
            Return objPage
        End Function

        Private Sub psbEndPage(ByVal objPage As Global.DataDynamics.ActiveReports.Document.Page)
            If msecFoot Is Nothing Then Exit Sub
            psbBind(msecFoot, Document.Pages.Count)
            msecFoot.OnFormat()
            psbLay(objPage, msecFoot, msngPageH - msngMargin - msecFoot.Height)
        End Sub

        ''' <summary>フィールドの値と頁番号をコントロールへ渡す。</summary>
        Private Sub psbBind(ByVal sec As Section, ByVal intPage As Integer)
            For Each ctl As ARControl In sec.Controls
                If ctl.SummaryType = "PageCount" Then
                    ctl.Text = If(ctl.SummaryRunning = "All", CStr(intPage), "")
                ElseIf ctl.DataField <> "" AndAlso Fields.ContainsKey(ctl.DataField) Then
                    ctl.Text = Convert.ToString(Fields(ctl.DataField).Value)
                End If
            Next
        End Sub

        Private Sub psbLay(ByVal objPage As Global.DataDynamics.ActiveReports.Document.Page, ByVal sec As Section, ByVal sngY As Single)
            If Not sec.BackColor.IsEmpty Then
                objPage.Items.Add(New Global.DataDynamics.ActiveReports.Document.PageItem With {
                    .Kind = Global.DataDynamics.ActiveReports.Document.PageItemKind.Fill, .Color = sec.BackColor,
                    .Rect = New RectangleF(msngMargin, sngY, msngPageW - 2 * msngMargin, sec.Height)})
            End If
            For Each ctl As ARControl In sec.Controls
                objPage.Items.Add(ctl.fncItem(msngMargin, sngY))
            Next
        End Sub

        Private Shared Function fncHeight(ByVal sec As Section) As Single
            Return If(sec Is Nothing, 0, sec.Height)
        End Function

        'インチの属性値をポイントで返す
        Private Shared Function fncPt(ByVal xel As System.Xml.XmlElement, ByVal strName As String) As Single
            Return CSng(Val(xel.GetAttribute(strName)) * 72)
        End Function
    End Class
End Namespace
