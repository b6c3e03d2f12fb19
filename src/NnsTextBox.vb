Namespace NnsTextBox
    ''' <summary>
    ''' 入力制御付きテキストボックス: 数値モードは数字のみ、Shift_JIS のバイト数上限、
    ''' 入った時の全選択、Enter で次のコントロールへ。他のプロパティは値を保持するだけ。
    ''' </summary>
    Public Class NnsTextBox
        Inherits TextBox

        ''' <summary>
        ''' Typing is checked only in OnKeyPress, so text that is pasted or set in code bypasses
        ''' both the digit rule and the byte limit.
        ''' </summary>
        Public Enum CHAR_MODE
            Half_Type
            Full_Type
        End Enum

        Public Enum USE_MODE
            Number_Mode
            Full_Mode
        End Enum

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer = 32767
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE = USE_MODE.Full_Mode
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim strNew As String

            ' 制御キー(Backspace 等)はそのまま通す
            If Not Char.IsControl(e.KeyChar) Then
                ' Only the ASCII digits 0 to 9 pass in Number_Mode, because the comparison is by
                ' character code. A minus sign, a decimal point and full-width digits such as ０
                ' are refused here as well.
                If NnsMode = USE_MODE.Number_Mode AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then
                    e.Handled = True
                Else
                    ' 入力後の文字列が Shift_JIS で上限バイト数を超えるなら拒否
                    strNew = Me.Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
                    If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strNew) > NnsMaxByte Then
                        e.Handled = True
                    End If
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then SelectAll()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus Then
                ' SelectNextControl moves forward in tab order to tab-stop controls, including
                ' nested ones, and wraps past the last. SuppressKeyPress keeps the Enter from
                ' reaching KeyPress, so a multiline box gets no new line.
                FindForm().SelectNextControl(Me, True, True, True, True)
                e.SuppressKeyPress = True
            End If
        End Sub
    End Class
End Namespace
