Namespace cntFkeyPanel

    ''' <summary>
    ''' The function key panel: buttons for F1 to F12 and, below them, Shift+F1 to F12 (13 to 24),
    ''' a message line and a progress bar. Keys are enabled by mcntFPintF_FUNC, 0 switching all.
    ''' </summary>
    Public Class cntFkeyPanel
        Inherits UserControl

        ''' <summary>
        ''' The argument is the key number, 1 to 24; 13 to 24 are the Shift keys.
        ''' </summary>
        Public Event cntFkey_Down(ByVal e As Integer)

        ''' <summary>
        ''' Index 0 is the master switch, and indexes 1 to 24 are the keys. A key works only when
        ''' both its own flag and index 0 are True.
        ''' </summary>
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""
        ''' <summary>
        ''' (0) is the bar's maximum and (1) its current value. Both take effect only when
        ''' cntsubFP_Disp(6) runs.
        ''' </summary>
        Public mcntFPintPbar(1) As Integer

        Private ReadOnly mbtnKey(24) As Button
        Private ReadOnly mlblMsg As New Label With {.Location = New Point(4, 2), .Size = New Size(800, 18)}
        Private ReadOnly mpgbBar As New ProgressBar With {.Location = New Point(810, 2), .Size = New Size(200, 16)}

        Public Sub New()
            Me.Size = New Size(1016, 100)
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mpgbBar)
            For intI As Integer = 1 To 24
                ' Each handler needs its own copy of the key number. Without this copy, the
                ' lambdas would capture the loop variable.
                Dim intKey As Integer = intI
                ' Keys 1 to 12 form the upper row at y 22 and keys 13 to 24 the lower row at y 64,
                ' with 84 px per column. Key 1 sits at x 4 and key 12 at 4 + 11 * 84 = 928; key 13
                ' shares key 1's column.
                mbtnKey(intI) = New Button With {.Size = New Size(82, If(intI <= 12, 40, 30)),
                    .Location = New Point(4 + ((intI - 1) Mod 12) * 84, If(intI <= 12, 22, 64)), .TabStop = False}
                AddHandler mbtnKey(intI).Click, Sub() cntFkey_Down_Chk(intKey)
                Me.Controls.Add(mbtnKey(intI))
            Next
            ' After construction every key is disabled and blank until the host sets the arrays
            ' and calls cntsubFP_Disp(1).
            mcntFP_Init()
        End Sub

        Public Sub mcntFP_Init()
            For intI As Integer = 0 To 24
                mcntFPintF_FUNC(intI) = False
                mcntFPstrL_NAME(intI) = ""
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = SystemColors.Control
                mcntFPcolFColor(intI) = SystemColors.ControlText
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
        End Sub

        ''' <summary>1 shows the keys, 5 the message, 6 the progress bar.</summary>
        Public Sub cntsubFP_Disp(ByVal intType As Integer)
            Select Case intType
                Case 1
                    For intI As Integer = 1 To 24
                        With mbtnKey(intI)
                            ' An upper key shows name and caption on two lines: "F1" and "終了" give
                            ' "F1" CRLF "終了". A lower key shows one line: "Shift+F1 終了".
                            .Text = If(intI <= 12, mcntFPstrL_NAME(intI) & vbCrLf, "Shift+" & mcntFPstrL_NAME(intI).Trim & " ") & mcntFPstrB_NAME(intI)
                            ' F1 to F12 are always visible; a Shift key appears only when it has a
                            ' caption.
                            .Visible = mcntFPstrB_NAME(intI) <> "" OrElse intI <= 12
                            .Enabled = fncKey_On(intI)
                            ' A disabled key falls back to the default control colour whatever
                            ' colour was set for it.
                            .BackColor = If(.Enabled, mcntFPcolBColor(intI), SystemColors.Control)
                            .ForeColor = mcntFPcolFColor(intI)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    ' Negative values are clamped to 0. The value is also capped at the maximum,
                    ' so Pbar(0) = 100 with Pbar(1) = 150 shows 100.
                    mpgbBar.Maximum = Math.Max(0, mcntFPintPbar(0))
                    mpgbBar.Value = Math.Min(Math.Max(0, mcntFPintPbar(1)), mpgbBar.Maximum)
            End Select
        End Sub

        ''' <summary>Raises cntFkey_Down(n) when key n is enabled, as a click on its button does.</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' Key presses handled by the host can call this directly. Numbers outside 1 to 24 or
            ' disabled keys raise nothing.
            If fncKey_On(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Function fncKey_On(ByVal intKey As Integer) As Boolean
            Return intKey >= 1 AndAlso intKey <= 24 AndAlso mcntFPintF_FUNC(0) AndAlso mcntFPintF_FUNC(intKey)
        End Function
    End Class

End Namespace
