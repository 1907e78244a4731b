' Stand-in for the outside IP and MAC address input controls (IPControlsClass) that the program's
' forms use: a plain text box each. IPInput holds a dotted address (HexIP is the same address as
' eight hex digits) and raises ipTextChanged; MACInput holds a dashed MAC address and raises
' macTextChanged. Not the real control library.
Namespace IPControlsClass
    Public Class IPInput
        Inherits UserControl
        Public Event ipTextChanged()
        Private WithEvents box As New TextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}

        Public Sub New()
            Controls.Add(box)
        End Sub

        Public Overrides Property Text As String
            Get
                Return box.Text
            End Get
            Set(value As String)
                box.Text = value
            End Set
        End Property

        Public Property HexIP As String
            Get
                Dim hex As String = ""
                For Each part In box.Text.Split("."c)
                    hex &= CInt(Val(part)).ToString("X2")
                Next
                Return hex
            End Get
            Set(value As String)
                Dim parts(3) As String
                For i = 0 To 3
                    parts(i) = Convert.ToInt32(value.Substring(i * 2, 2), 16).ToString
                Next
                box.Text = String.Join(".", parts)
            End Set
        End Property

        Private Sub box_TextChanged(sender As Object, e As EventArgs) Handles box.TextChanged
            RaiseEvent ipTextChanged()
        End Sub
    End Class

    Public Class MACInput
        Inherits UserControl
        Public Event macTextChanged()
        Private WithEvents box As New TextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}

        Public Sub New()
            Controls.Add(box)
        End Sub

        Public Overrides Property Text As String
            Get
                Return box.Text
            End Get
            Set(value As String)
                box.Text = value
            End Set
        End Property

        ' When set, the box keeps its text read-only.
        Public Property SemiLock As Boolean
            Get
                Return box.ReadOnly
            End Get
            Set(value As Boolean)
                box.ReadOnly = value
            End Set
        End Property

        Private Sub box_TextChanged(sender As Object, e As EventArgs) Handles box.TextChanged
            RaiseEvent macTextChanged()
        End Sub
    End Class
End Namespace
