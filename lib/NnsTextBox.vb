Imports System.Text

Namespace NnsTextBox

    ''' <summary>
    ''' A TextBox that checks its own value: Shift_JIS byte length, and in 数字 mode a number within
    ''' NnsMinValue..NnsMaxValue (a minus only with Nnsﾏｲﾅｽ). A refused value sets NnsErrValue.
    ''' </summary>
    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            英数字
            数字
        End Enum

        Public Enum USE_MODE
            全角
        End Enum

        Public NnsCharMode As CHAR_MODE = CHAR_MODE.英数字
        Public NnsMode As USE_MODE = USE_MODE.全角
        Public NnsDecimal As Integer
        Public NnsDefault As String = ""
        Public NnsErrValue As Boolean
        Public NnsExitCheck As Boolean = True
        Public NnsFormat As String = ""
        Public NnsMaxByte As Integer
        Public NnsMaxValue As Decimal = Decimal.MaxValue
        Public NnsMinValue As Decimal
        Public NnsMsg As String = ""
        Public NnsNextFocus As Boolean = True
        Public NnsOnlyChar As String = ""
        Public NnsSelAll As Boolean = True
        Public Nnsﾏｲﾅｽ As Boolean

        Private ReadOnly mSJIS As Encoding = Encoding.GetEncoding("Shift_JIS")

        ''' <summary>Checks the value by the box's rules; sets and returns NnsErrValue.</summary>
        Public Function NnsCheck() As Boolean
            Dim decValue As Decimal
            NnsErrValue = NnsMaxByte > 0 AndAlso mSJIS.GetByteCount(Me.Text) > NnsMaxByte
            If NnsCharMode = CHAR_MODE.数字 Then
                If Not Decimal.TryParse(Me.Text.Trim, decValue) OrElse decValue < NnsMinValue OrElse decValue > NnsMaxValue _
                   OrElse (decValue < 0 AndAlso Not Nnsﾏｲﾅｽ) Then
                    NnsErrValue = True
                End If
            End If
            Me.BackColor = If(NnsErrValue, Color.LightPink, SystemColors.Window)
            Return NnsErrValue
        End Function

        ''' <summary>A typed character that would pass NnsMaxByte is refused with NnsMsg (a beep when it has none).</summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim strNew As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, e.KeyChar)
            If Not Char.IsControl(e.KeyChar) AndAlso NnsMaxByte > 0 AndAlso mSJIS.GetByteCount(strNew) > NnsMaxByte Then
                e.Handled = True
                If NnsMsg <> "" Then MsgBox(NnsMsg) Else Beep()
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then Me.SelectAll()
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If NnsExitCheck Then NnsCheck()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus Then
                Me.Parent.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub
    End Class

End Namespace
