Option Explicit On

Namespace cntHaedPanel

    ''' <summary>
    ''' Header panel: 0 title, 1 system name, 2 version, then the pairs store, terminal and
    ''' operator (caption and value: 3-4, 5-6, 7-8).
    ''' </summary>
    Public Class cntHeadPanel
        Inherits UserControl

        Public mcntHP_NAME(8) As String
        Private ReadOnly mlblNAME(8) As Label

        Public Sub New()
            ' X positions by label index: labels 0-2 sit on the top row at y 8, and labels 3-8 sit
            ' on the second row at y 48.
            Dim intX() As Integer = {8, 700, 860, 300, 380, 460, 540, 620, 700}

            For intI As Integer = 0 To 8
                mlblNAME(intI) = New Label With {.AutoSize = True, .Location = New Point(intX(intI), If(intI < 3, 8, 48))}
                Controls.Add(mlblNAME(intI))
            Next
            mlblNAME(0).Font = New Font(Font.FontFamily, 20)
        End Sub

        Public Sub mcntHP_Init()
            ' ReDim without Preserve empties all nine texts, and the display that follows then
            ' blanks every label.
            ReDim mcntHP_NAME(8)
            mcntHP_Disp()
        End Sub

        ''' <summary>
        ''' Labels change only here, so any change to mcntHP_NAME needs a call to this afterwards.
        ''' </summary>
        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To 8
                mlblNAME(intI).Text = mcntHP_NAME(intI)
            Next
        End Sub

    End Class

End Namespace
