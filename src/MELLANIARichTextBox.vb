Imports System.Collections.Generic
Imports System.Threading.Tasks
Imports System.Timers

''' <summary>
''' Editor that recolours its text in a task on its UI thread once typing pauses for 500 ms, carries
''' tab indentation onto new lines, and indents or unindents every selected line with Tab or Shift+Tab.
''' </summary>
Public Class MELLANIARichTextBox
    Inherits RichTextBox

    Private Const WM_USER As Integer = &H400
    Private Const EM_GETSCROLLPOS As Integer = WM_USER + 221
    Private Const EM_SETSCROLLPOS As Integer = WM_USER + 222

    Public Declare Function LockWindowUpdate Lib "user32.dll" (hWnd As IntPtr) As Integer

    ''' <summary>
    ''' lParam is passed ByRef so the message gets a pointer to the Point, which EM_GETSCROLLPOS
    ''' fills and EM_SETSCROLLPOS reads.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageW" (hWnd As IntPtr, msg As Integer, wParam As Int32, ByRef lParam As Point) As Integer

    Public Event TextChangedComplete(sender As MELLANIARichTextBox)
    WithEvents TextChangeTmr As System.Timers.Timer
    Property LastSavedText As String = String.Empty
    Private SyntaxTask As Task

    Private Delegate Function GetTextDelegate() As String
    'Since the text changed on Elapsed event can be on a threadpool thread
    'Marshall the call to the UI thread to avoid illegal cross thread calls.
    Private Function GetText() As String
        Try
            If Me.InvokeRequired Then
                ' Invoke re-enters GetText on the UI thread, where InvokeRequired is false and
                ' Text is read directly.
                Return CStr(Me.Invoke(New GetTextDelegate(AddressOf GetText)))
            Else
                Return Text
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    Private Delegate Sub UpdateTextDelegate(Text As String, Rtf As String)
    Public Sub UpdateText(Text As String, Rtf As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New UpdateTextDelegate(AddressOf UpdateText), New Object() {Text, Rtf})
            Else
                'Var for checking if the colours are still in sync meaning our rtf arguments can be used
                If Me.Text = Text Then
                    Try
                        ' Mono's box keeps a CR LF as two characters until this pass, whose Rtf
                        ' gives LF alone, as Windows' box does; so the selection is counted without
                        ' the CRs. The selected text's length is taken, as Mono's SelectionLength
                        ' reads back more than that when the selection spans line breaks.
                        Dim SS As Integer = Text.Substring(0, SelectionStart).Replace(vbCrLf, vbLf).Length
                        Dim SL As Integer = SelectedText.Replace(vbCrLf, vbLf).Length
                        Dim Scroll As Point = ScrollPosition
                        ' Locking stops the control flashing while the whole Rtf is swapped, and
                        ' Colouring stops that swap restarting the timer, which would otherwise
                        ' recolour endlessly.
                        Locked = True
                        Colouring = True
                        Me.Rtf = Rtf
                        ' Mono reads the Rtf's closing paragraph mark back as one more line
                        ' break, which is removed so the text stays as typed.
                        Dim Length As Integer = Text.Replace(vbCrLf, vbLf).Length
                        If TextLength > Length Then Me.Select(Length, TextLength - Length) : SelectedText = ""
                        Colouring = False

                        ' Assigning Rtf resets the selection and scroll, so both are put back from
                        ' the values saved above.
                        SelectionStart = SS
                        SelectionLength = SL
                        ' Sets the typing colour at the caret to black; a non-empty selection also
                        ' turns black until the next pass. Mono keeps a caret's colour as an empty
                        ' run of text, which its box fails to draw once a cut ends at it, so there
                        ' the caret keeps the colour beside it.
                        If SL > 0 OrElse Type.GetType("Mono.Runtime") Is Nothing Then SelectionColor = Color.Black

                        'Reset the scroll bar to where it was before
                        ScrollPosition = Scroll
                    Finally
                        ' Runs even if the Rtf swap throws, so the window is never left frozen.
                        Locked = False
                    End Try
                End If
            End If
        Catch objEx As ObjectDisposedException
            ' The control can be disposed while a highlight task is still finishing, so this is
            ' only logged.
            Console.WriteLine(objEx.ToString())
        Catch stdEx As Exception
            MessageBox.Show("There was an error with the syntax highlighting:" + Environment.NewLine + stdEx.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Pixel scroll offset, so the view returns to exactly the same place rather than just keeping
    ''' the caret visible.
    ''' </summary>
    Property ScrollPosition() As Point
        Get
            Dim p As New Point
            SendMessage(Handle, EM_GETSCROLLPOS, 0, p)
            Return p
        End Get

        Set(value As Point)
            SendMessage(Handle, EM_SETSCROLLPOS, 0, value)
        End Set
    End Property
    Private _Locked As Boolean = False
    Property Locked As Boolean
        Get
            Return _Locked
        End Get
        Set(value As Boolean)
            If value Then
                LockWindowUpdate(Me.Handle)
            Else
                LockWindowUpdate(IntPtr.Zero)
            End If
            _Locked = value
        End Set
    End Property

    Public Sub New()
        DoubleBuffered = True
        TextChangeTmr = New System.Timers.Timer(500)
    End Sub

    Private Colouring As Boolean = False 'Flag to prevent recursive OnTextChanged events (which may occur if we handle the OnTextChanged Event)
    Public Function GetCurrentLineIndentLevel() As Integer
        If TextLength = 0 Then Return 0
        ' Stops one character short of the caret so the line break just typed is skipped. For
        ' "\t\tB\n" with the caret at 4, this gives "\t\tB", the line starts at 0, and the indent
        ' is 2.
        Dim LineSoFar As String = Text.Substring(0, Math.Max(1, SelectionStart - 1))
        Dim firstchar As Integer = LineSoFar.LastIndexOf(vbLf) + 1
        Dim line As String = Text.Substring(firstchar, Math.Max(1, SelectionStart - firstchar))
        Dim indent As Integer = 0
        ' Counts only leading tabs; a space ends the indent.
        For Each ws As String In line
            If ws <> vbTab Then Exit For
            indent += 1
        Next
        Return indent
    End Function

    Private Sub TextChangeTmr_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles TextChangeTmr.Elapsed
        ' Stopped so that Elapsed fires once per pause. BeginInvoke moves the work to the UI
        ' thread without blocking the timer thread.
        TextChangeTmr.Stop()
        BeginInvoke(New MethodInvoker(AddressOf OnTextChangedComplete))
    End Sub

    Protected Sub OnTextChangedComplete()

        'Need to update the colours
        Call HighlightSyntax()
        ' Highlighting runs as a task, so it may still be in progress when this event is raised.
        RaiseEvent TextChangedComplete(Me)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.KeyChar = vbCr Then
            ' Mono's box puts Enter's line break in only after KeyPress, so here it is put in
            ' first, before the indent that follows it.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then SelectedText = vbLf : e.Handled = True
            Dim indent As Integer = GetCurrentLineIndentLevel()
            If indent > 0 Then
                SelectedText = New String(vbTab, indent)
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.KeyCode = Keys.Tab Then
            ' Splitting on LF counts the selected lines, so "a\nb" gives 2.
            Dim selectedlines As Integer = SelectedText.Split({vbLf}, StringSplitOptions.None).Length
            If selectedlines > 1 Then
                ' Start of the first selected line. With no LF before it, -1 + 1 gives 0.
                Dim lastchar As Integer = Text.Substring(0, SelectionStart).LastIndexOf(vbLf) + 1
                lastchar = Math.Max(0, lastchar)
                Dim beganat As Integer = lastchar
                Dim len As Integer

                For i As Integer = 1 To selectedlines
                    If e.Shift Then
                        ' An empty last line after a final line break has nothing to remove.
                        If lastchar >= Text.Length Then Exit For
                        ' The caret goes to every selected line, so the selection below is widened
                        ' to the last one even when it has no tab.
                        SelectionStart = lastchar
                        If Text(lastchar) = vbTab Then
                            SelectionLength = 1
                            SelectedText = ""
                        End If
                    Else
                        SelectionStart = lastchar
                        SelectionLength = 0
                        SelectedText = vbTab
                    End If

                    ' Jumps to the start of the next line; -1 means the last line has been done.
                    lastchar = Text.IndexOf(vbLf, lastchar + 1)
                    If lastchar = -1 Then Exit For
                    lastchar += 1
                Next

                ' Widens the selection to cover whole lines, from the first edited line to the end
                ' of the last one.
                len = Text.IndexOf(vbLf, SelectionStart)
                If len = -1 Then
                    len = TextLength
                End If

                SelectionStart = beganat
                SelectionLength = len - beganat
                ' Suppressed so the control does not also replace the selection with a tab.
                e.Handled = True
                e.SuppressKeyPress = True
            Else
                ' With one line, Shift+Tab removes only a tab directly before the caret; plain Tab
                ' falls through and inserts a tab as normal.
                If e.Shift Then
                    If SelectionStart > 0 Then
                        If Text(SelectionStart - 1) = vbTab Then
                            SelectionStart -= 1
                            SelectionLength = 1
                            SelectedText = ""
                        End If
                    End If
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        If Not Colouring Then
            MyBase.OnTextChanged(e)
            With TextChangeTmr
                ' Restarting resets the 500 ms countdown, so colouring waits for a pause in
                ' typing.
                If .Enabled Then .Stop()
                .Start()
            End With
        End If
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        Call HighlightSyntax()
    End Sub

    Public Sub HighlightSyntax()
        ' Every call starts a new task; UpdateText drops any result whose text no longer matches.
        ' The task runs on the UI thread, as Mono's Windows Forms stops answering when the off-screen
        ' box is made on another thread.
        Dim Syntax As New Task(AddressOf SyntaxHighlighting)
        Syntax.Start(TaskScheduler.FromCurrentSynchronizationContext())
    End Sub

    Private Sub SyntaxHighlighting()
        Try
            Dim Text As String = GetText()

            ' Colours are applied in a separate off-screen box, and only its Rtf is handed back to
            ' the visible control.
            Using TempRtb As New RichTextBox
                TempRtb.Font = FrmMain.S.Font
                TempRtb.Text = Text
                Dim Lexer As New MELLANIALexer(Text)
                For Each p As KeyValuePair(Of Integer(), Color) In Lexer.GetHighlights()
                    TempRtb.SelectionStart = p.Key(0)
                    TempRtb.SelectionLength = p.Key(1)
                    TempRtb.SelectionColor = p.Value
                Next
                UpdateText(Text, TempRtb.Rtf)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try

    End Sub

End Class
