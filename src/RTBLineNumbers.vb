#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

#End Region

''' <summary>
''' Line-number gutter for a RichTextBox. Numbers hard lines only, so wrapped continuations get no
''' number.
''' </summary>
Public Class RTBLineNumbers
    Inherits Control

#Region "Fields"

    ' Minimum width at runtime.
    Private _MinWidth As Integer = 25
    ' The RichTextBox to show on.
    Private rtb As RichTextBox

#End Region

#Region "Public Properties"

    ' Minimum width (runtime or design-time).
    <Browsable(True)>
    Public Property MinWidth() As Integer
        Get
            Return Me._MinWidth
        End Get
        Set(ByVal value As Integer)
            Me._MinWidth = value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByRef rtb As RichTextBox)
        ' Store the RTB to draw on.
        Me.rtb = rtb

        ' Some drawing optimizations.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)

        ' Subscribe to events to detect when the line count is changed.
        AddHandler rtb.Resize, AddressOf Me.RTB_Update
        AddHandler rtb.VScroll, AddressOf Me.RTB_Update
        AddHandler rtb.TextChanged, AddressOf Me.RTB_Update
    End Sub

#End Region

#Region "Methods"


    ''' <summary>
    ''' Width fits the digits of the line count, e.g. "1000" plus 2 px for 1000 lines, and never
    ''' goes below MinWidth.
    ''' </summary>
    Private Sub RTB_Update(ByVal sender As Object, ByVal e As EventArgs)
        ' Get the line count.
        Dim linecount As Integer = Me.rtb.Lines.Length

        ' Calculate the needed size.
        Me.Width = Math.Max(Me._MinWidth, TextRenderer.MeasureText(linecount, FrmMain.S.Font).Width + 2)

        ' And redraw.
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Get the parent.
        Dim g As Graphics = e.Graphics

        ' Easy referencing.
        With Me.rtb
            ' Get the height between two lines.
            Dim LineHeight As Single = CSng(.GetPositionFromCharIndex(Math.Max(0, .GetFirstCharIndexFromLine(1))).Y _
            - .GetPositionFromCharIndex(.GetFirstCharIndexFromLine(0)).Y)

            ' Fallback.
            If LineHeight <= 0 Then
                ' Used when the first two lines give no positive gap, such as with single-line
                ' text.
                LineHeight = g.MeasureString("1", FrmMain.S.Font).Height
            End If

            ' Index of the first visible character.
            Dim FirstVisibleCharIndex As Integer = .GetCharIndexFromPosition(New Point(0, g.VisibleClipBounds.Y + LineHeight / 3))

            ' Line number of the first visible line.
            Dim FirstVisibleLine As Integer = .GetLineFromCharIndex(FirstVisibleCharIndex)

            ' Y position of the first visible line.
            Dim FirstVisibleLineY As Integer = .GetPositionFromCharIndex(FirstVisibleCharIndex).Y

            ' Line numbers count.
            Dim LineCount As Integer = .GetLineFromCharIndex(.TextLength) + 1

            ' Last visible line.
            Dim LastVisibleLine As Integer = CInt((g.VisibleClipBounds.Y + g.VisibleClipBounds.Height) / LineHeight)

            ' Clear background
            g.Clear(Me.BackColor)

            ' Generate line numbers.
            Dim firstVisibleLineCharIndex As Integer = .GetFirstCharIndexFromLine(.GetLineFromCharIndex(FirstVisibleCharIndex))
            ' Counts LF before the first visible line so numbering follows hard lines: two LF
            ' before it gives 3.
            Dim printedLineNo As Integer = .Text.Substring(0, firstVisibleLineCharIndex).Count(Function(x) x = vbLf) + 1
            ' If the top visible line is a wrapped continuation, the next hard line to start takes
            ' the following number.
            If firstVisibleLineCharIndex > 0 AndAlso .Text(firstVisibleLineCharIndex - 1) <> vbLf Then
                printedLineNo += 1
            End If
            For I As Integer = 0 To LastVisibleLine
                Dim currentLineY As Single = FirstVisibleLineY + 2 + LineHeight * I
                Dim firstCharIndexCurrentLine As Integer = .GetFirstCharIndexFromLine(FirstVisibleLine + I)

                ' -1 means past the last line.
                If firstCharIndexCurrentLine = -1 Then Continue For

                If firstCharIndexCurrentLine = 0 OrElse .Text(firstCharIndexCurrentLine - 1) = vbLf Then
                    'draw.
                    g.DrawString(printedLineNo.ToString(), FrmMain.S.Font, Brushes.DarkBlue,
                         Me.Width - g.MeasureString(printedLineNo.ToString(), FrmMain.S.Font).Width, currentLineY)
                    'increment
                    printedLineNo += 1
                    ' Stops once every line has been numbered.
                    If printedLineNo > LineCount Then Exit For
                End If
            Next
        End With
    End Sub

#End Region

End Class
