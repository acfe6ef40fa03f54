' Stand-in for the cntFkeyPanel86 function-key panel, which can't be had here: a message line and a
' progress bar above the buttons F1 to F12. Each button shows mcntFPstrL_NAME and mcntFPstrB_NAME in
' its colours and is on or off by mcntFPintF_FUNC; a click, like cntFkey_Down_Chk, raises
' cntFkey_Down when its key is on.
Namespace Global.cntFkeyPanel86

    Public Class cntFkeyPanel86
        Inherits UserControl

        Public Event cntFkey_Down(ByVal e As Integer)

        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        ''' <summary>0 is the maximum, 1 the value; the bar is hidden while either is 0.</summary>
        Public mcntFPintPbar(1) As Integer
        Public mcntFPstrMsg As String = ""

        Private ReadOnly mbtnKey(12) As Button
        Private ReadOnly mlblMsg As New Label
        Private ReadOnly mpgbBar As New ProgressBar

        Public Sub New()
            mlblMsg.SetBounds(2, 2, 560, 24)
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            mpgbBar.SetBounds(566, 2, 218, 24)
            mpgbBar.Visible = False
            Controls.Add(mlblMsg)
            Controls.Add(mpgbBar)
            For n As Integer = 1 To 12
                mbtnKey(n) = New Button With {.Tag = n, .TabStop = False, .Enabled = False}
                mbtnKey(n).SetBounds(2 + (n - 1) * 65, 30, 63, 58)
                AddHandler mbtnKey(n).Click, Sub(sender, e) cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
                Controls.Add(mbtnKey(n))
            Next
        End Sub

        Public Sub mcntFP_Init()
            Array.Clear(mcntFPintF_FUNC, 0, mcntFPintF_FUNC.Length)
            Array.Clear(mcntFPstrL_NAME, 0, mcntFPstrL_NAME.Length)
            Array.Clear(mcntFPstrB_NAME, 0, mcntFPstrB_NAME.Length)
            Array.Clear(mcntFPcolBColor, 0, mcntFPcolBColor.Length)
            Array.Clear(mcntFPcolFColor, 0, mcntFPcolFColor.Length)
            Array.Clear(mcntFPintPbar, 0, mcntFPintPbar.Length)
            mcntFPstrMsg = ""
        End Sub

        ''' <summary>1 redraws the buttons, 5 shows the message, 6 the progress bar.</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1
                    For n As Integer = 1 To 12
                        With mbtnKey(n)
                            .Text = mcntFPstrL_NAME(n) & vbCrLf & mcntFPstrB_NAME(n)
                            .BackColor = If(mcntFPcolBColor(n).IsEmpty, SystemColors.Control, mcntFPcolBColor(n))
                            .ForeColor = If(mcntFPcolFColor(n).IsEmpty, SystemColors.ControlText, mcntFPcolFColor(n))
                            .Enabled = mcntFPintF_FUNC(n)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    mlblMsg.Refresh()
                Case 6
                    mpgbBar.Maximum = Math.Max(mcntFPintPbar(0), 1)
                    mpgbBar.Value = Math.Max(0, Math.Min(mcntFPintPbar(1), mpgbBar.Maximum))
                    mpgbBar.Visible = mcntFPintPbar(0) > 0 AndAlso mcntFPintPbar(1) > 0
                    mpgbBar.Refresh()
            End Select
        End Sub

        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If mcntFPintF_FUNC(intKey) Then
                RaiseEvent cntFkey_Down(intKey)
            End If
        End Sub

    End Class

End Namespace
