Option Explicit On

''' <summary>
''' Key numbers of the F-key panel: F1 is 1 ... F24 is 24.
''' </summary>
Public Module modFkey
    Public Const cintF1 As Integer = 1
    Public Const cintF3 As Integer = 3
    Public Const cintF5 As Integer = 5
    Public Const cintF6 As Integer = 6
    Public Const cintF7 As Integer = 7
    Public Const cintF8 As Integer = 8
    Public Const cintF9 As Integer = 9
    Public Const cintF11 As Integer = 11
    Public Const cintF12 As Integer = 12
    Public Const cintF13 As Integer = 13
    Public Const cintF17 As Integer = 17
End Module

Namespace cntFkeyPanel

    ''' <summary>
    ''' F-key panel: a message line, a progress bar and one button per key, twelve keys a page
    ''' (page 1: F1-F12, page 2, while Shift is down: F13-F24).
    ''' </summary>
    Public Class cntFkeyPanel
        Inherits UserControl

        ''' <summary>Raised for an enabled key, pressed or clicked.</summary>
        Public Event cntFkey_Down(ByVal intKey As Integer)

        Public Property mcntFPintF_FUNC As Boolean() = New Boolean(24) {}
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String
        Public mcntFPintPbar(0) As Integer '-- 0: 進捗(%)

        Private ReadOnly mbtnKey(11) As Button
        Private ReadOnly mlblMsg As New Label With {.Location = New Point(4, 4), .Size = New Size(790, 22)}
        Private ReadOnly mpgbBar As New ProgressBar With {.Location = New Point(800, 4), .Size = New Size(204, 20)}

        Public Sub New()
            Controls.Add(mlblMsg)
            Controls.Add(mpgbBar)
            For intI As Integer = 0 To 11
                mbtnKey(intI) = New Button With {.Location = New Point(4 + intI * 84, 30), .Size = New Size(82, 60), .TabStop = False}
                AddHandler mbtnKey(intI).Click, AddressOf btnKey_Click
                Controls.Add(mbtnKey(intI))
            Next
        End Sub

        Public Sub mcntFP_Init()
            mcntFPintF_FUNC = New Boolean(24) {}
            ReDim mcntFPstrL_NAME(24), mcntFPstrB_NAME(24), mcntFPcolBColor(24), mcntFPcolFColor(24)
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
        End Sub

        ''' <summary>
        ''' 1: the keys F1-F12; 2: the keys F13-F24; 5: the message; 6: the progress bar.
        ''' </summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1, 2
                    For intI As Integer = 0 To 11
                        Dim intKey As Integer = (intMode - 1) * 12 + intI + 1
                        With mbtnKey(intI)
                            .Tag = intKey
                            .Text = mcntFPstrL_NAME(intKey) & vbCrLf & mcntFPstrB_NAME(intKey)
                            .BackColor = mcntFPcolBColor(intKey)
                            .ForeColor = mcntFPcolFColor(intKey)
                            .Enabled = mcntFPintF_FUNC(intKey)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    mpgbBar.Value = mcntFPintPbar(0)
            End Select
        End Sub

        ''' <summary>
        ''' Raises cntFkey_Down(intKey) when that key is enabled.
        ''' </summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Sub btnKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
        End Sub

    End Class

End Namespace

Namespace cntFkeyPanel86

    ''' <summary>
    ''' Another F-key panel layout; main only creates it.
    ''' </summary>
    Public Class cntFkeyPanel86
    End Class

End Namespace
