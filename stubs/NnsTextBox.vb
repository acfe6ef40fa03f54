' Stand-in for the NnsTextBox input control, which can't be had here: a TextBox with the Nns*
' properties that the designer sets. Those a user sees work: NnsMode Number takes digits only and
' Data digits and '/', NnsMaxByte caps the length, NnsNextFocus moves on with Enter and NnsSelAll
' selects the text on entry. The others are kept and do nothing.
Namespace Global.NnsTextBox

    Public Class NnsTextBox
        Inherits System.Windows.Forms.TextBox

        Public Enum USE_MODE
            All
            Number
            Data
        End Enum

        Public Enum CHAR_MODE
            All
        End Enum

        Public Property NnsMode As USE_MODE = USE_MODE.All
        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.All
        Public Property NnsNextFocus As Boolean
        Public Property NnsSelAll As Boolean
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMsg As String
        Public Property NnsOnlyChar As String
        Public Property Nnsﾏｲﾅｽ As Boolean

        Public Property NnsMaxByte As Short
            Get
                Return CShort(Math.Min(MaxLength, Short.MaxValue))
            End Get
            Set(value As Short)
                MaxLength = value
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
                If NnsMode = USE_MODE.Number OrElse (NnsMode = USE_MODE.Data AndAlso e.KeyChar <> "/"c) Then
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If NnsNextFocus AndAlso e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                FindForm().SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then SelectAll()
        End Sub

    End Class

End Namespace
