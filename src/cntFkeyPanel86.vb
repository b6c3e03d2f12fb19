Namespace cntFkeyPanel86
    ''' <summary>
    ''' ファンクションキーパネル: F1〜F12 のボタン、メッセージ行、プログレスバー。
    ''' 配列は F 番号(1〜24)で引き、0 番は全キーの有効スイッチ。
    ''' </summary>
    Public Class cntFkeyPanel86
        Inherits UserControl

        ''' <summary>
        ''' Raised with the F number, and only through cntFkey_Down_Chk, so a disabled key never
        ''' raises it.
        ''' </summary>
        Public Event cntFkey_Down(ByVal e As Integer)

        ''' <summary>
        ''' After mcntFP_Init each array holds indices 0 to 24. Callers may replace the arrays, but
        ''' cntsubFP_Disp reads indices 1 to 12 and cntFkey_Down_Chk up to 24, so any replacement
        ''' needs that length.
        ''' </summary>
        Public Property mcntFPintF_FUNC As Boolean()
        Public Property mcntFPstrL_NAME As String()
        Public Property mcntFPstrB_NAME As String()
        Public Property mcntFPcolBColor As Color()
        Public Property mcntFPcolFColor As Color()
        ''' <summary>(0) 最大値, (1) 現在値</summary>
        Public Property mcntFPintPbar As Integer()
        Public Property mcntFPstrMsg As String

        ''' <summary>
        ''' Index 0 stays empty so that a button's index equals its F number. Only F1 to F12 have
        ''' buttons; F13 to F24 can be raised only by calling cntFkey_Down_Chk from code.
        ''' </summary>
        Private mbtnKey(12) As Button
        Private mlblMsg As New Label
        Private mpbrBar As New ProgressBar

        Public Sub New()
            Dim intI As Integer

            Size = New Size(788, 92)
            For intI = 1 To 12
                mbtnKey(intI) = New Button
                With mbtnKey(intI)
                    ' 4 個ずつ 3 組に並べる
                    .SetBounds(3 + (intI - 1) * 64 + ((intI - 1) \ 4) * 8, 2, 62, 52)
                    .Tag = intI
                    ' The buttons never take focus by Tab, and they stay disabled until
                    ' cntsubFP_Disp(1) applies the flags.
                    .TabStop = False
                    .Enabled = False
                End With
                AddHandler mbtnKey(intI).Click, AddressOf subKey_Click
                Controls.Add(mbtnKey(intI))
            Next
            mlblMsg.SetBounds(3, 58, 560, 30)
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            mpbrBar.SetBounds(568, 62, 214, 22)
            Controls.Add(mlblMsg)
            Controls.Add(mpbrBar)
            mcntFP_Init()
        End Sub

        ''' <summary>配列を 0〜24 の空の状態にする</summary>
        Public Sub mcntFP_Init()
            mcntFPintF_FUNC = New Boolean(24) {}
            mcntFPstrL_NAME = New String(24) {}
            mcntFPstrB_NAME = New String(24) {}
            mcntFPcolBColor = New Color(24) {}
            mcntFPcolFColor = New Color(24) {}
            mcntFPintPbar = New Integer(24) {}
            mcntFPstrMsg = ""
        End Sub

        ''' <summary>1:キー表示, 5:メッセージ, 6:プログレスバー</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Dim intI As Integer

            Select Case intMode
                Case 1
                    For intI = 1 To 12
                        With mbtnKey(intI)
                            .Text = mcntFPstrL_NAME(intI) & vbCrLf & mcntFPstrB_NAME(intI)
                            .BackColor = mcntFPcolBColor(intI)
                            .ForeColor = mcntFPcolFColor(intI)
                            ' Index 0 acts as a master switch: while it is False, every button is
                            ' disabled whatever its own flag says.
                            .Enabled = mcntFPintF_FUNC(0) AndAlso mcntFPintF_FUNC(intI)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    ' Update repaints immediately, so the text appears even while a long loop
                    ' keeps the message queue from running.
                    mlblMsg.Update()
                Case 6
                    mpbrBar.Maximum = mcntFPintPbar(0)
                    ' The current value is capped at the maximum, so a maximum of 100 with a
                    ' current value of 120 shows a full bar at 100.
                    mpbrBar.Value = Math.Min(mcntFPintPbar(1), mpbrBar.Maximum)
                    mpbrBar.Update()
            End Select
        End Sub

        ''' <summary>使用可能なキーのときだけ cntFkey_Down を起こす</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' The range test comes before the array reads, so keys such as 0 or 25 are ignored
            ' instead of indexing past the array.
            If intKey >= 1 AndAlso intKey <= 24 AndAlso mcntFPintF_FUNC(0) AndAlso mcntFPintF_FUNC(intKey) Then
                RaiseEvent cntFkey_Down(intKey)
            End If
        End Sub

        Private Sub subKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
        End Sub
    End Class
End Namespace
