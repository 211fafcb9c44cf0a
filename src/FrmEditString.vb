''' <summary>
''' A prompt dialog with a label and a prefilled text box, whose text the caller reads from Value
''' after ShowDialog. The shorter constructors default to empty, multi-line input.
''' </summary>
Public Class FrmEditString
    Public Sub New(Prompt As String, Title As String)
        Me.New(Prompt, Title, "", True)
    End Sub

    Public Sub New(Prompt As String, Title As String, DefaultValue As String)
        Me.New(Prompt, Title, DefaultValue, True)
    End Sub

    Public Sub New(Prompt As String, Title As String, DefaultValue As String, MultiLine As Boolean)
        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = Title
        LblPrompt.Text = Prompt
        TxtValue.Multiline = MultiLine
        TxtValue.Text = DefaultValue
        ' Single-line mode shrinks the form by 72 pixels.
        If Not MultiLine Then Me.Height -= 72
    End Sub

    Public ReadOnly Property Value As String
        Get
            Return TxtValue.Text
        End Get
    End Property
End Class
