Namespace cntHaedPanel

    ''' <summary>
    ''' The header of every screen: 0 title, 1 company, 2 version, 3 to 8 the store, terminal and
    ''' staff captions and values, 11 the printer.
    ''' </summary>
    Public Class cntHeadPanel
        Inherits UserControl

        ''' <summary>
        ''' Texts set here show only after mcntHP_Disp copies them to the labels.
        ''' </summary>
        Public mcntHP_NAME(11) As String
        Private ReadOnly mlblName(11) As Label

        Public Sub New()
            Me.BackColor = Color.Navy
            Me.Size = New Size(1012, 100)
            For intI As Integer = 0 To 11
                ' Labels are AutoSize, so a long text widens its label and can overlap the next
                ' one.
                mlblName(intI) = New Label With {.AutoSize = True, .ForeColor = Color.White}
                Me.Controls.Add(mlblName(intI))
            Next
            mlblName(0).Font = New Font(Me.Font.FontFamily, 18, FontStyle.Bold)
            mlblName(0).Location = New Point(10, 30)
            mlblName(1).Location = New Point(10, 6)
            mlblName(2).Location = New Point(880, 6)
            For intI As Integer = 3 To 10
                ' Items 3 to 10 share the row at y 75, 75 px apart: item 3 at x 400 and item 10 at
                ' x 925.
                mlblName(intI).Location = New Point(400 + (intI - 3) * 75, 75)
            Next
            mlblName(11).Location = New Point(700, 40)
        End Sub

        Public Sub mcntHP_Init()
            For intI As Integer = 0 To 11
                ' Only the strings are cleared; the labels keep their text until mcntHP_Disp runs.
                mcntHP_NAME(intI) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To 11
                mlblName(intI).Text = mcntHP_NAME(intI)
            Next
        End Sub
    End Class

End Namespace
