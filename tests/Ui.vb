Imports System.Reflection

''' <summary>
''' Runs the editor on one UI thread for the whole test run, as the program runs it, and answers the
''' modal dialogs that its jobs open, the way a user would: a timer on that thread finds each dialog
''' among the open forms and hands it to the next answer given to Run.
''' </summary>
Public Module Ui
    Private Pump As Form
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Answered As New HashSet(Of Form)
    ''' <summary>
    ''' The caption and text of every dialog seen during the last Run, in order.
    ''' </summary>
    Public ReadOnly Seen As New List(Of String)
    Private _Main As FrmMain
    Private AnswerFailure As Exception

    ''' <summary>
    ''' Runs Action on the UI thread and waits for it; each answer takes the next dialog that opens.
    ''' A dialog with no answer left is closed, and an answer left over fails the run.
    ''' </summary>
    Public Sub Run(Action As Action, ParamArray Given() As Action(Of Form))
        If Pump Is Nothing Then StartThread()
        Seen.Clear()
        Answers.Clear()
        AnswerFailure = Nothing
        For Each A In Given
            Answers.Enqueue(A)
        Next
        Dim Failure As Exception = Nothing
        Dim Done As New Threading.ManualResetEvent(False)
        Pump.BeginInvoke(New MethodInvoker(Sub()
                                               Try
                                                   Action()
                                               Catch ex As Exception
                                                   Failure = ex
                                               Finally
                                                   Done.Set()
                                               End Try
                                           End Sub))
        If Not Done.WaitOne(60000) Then Throw New TimeoutException("The UI thread did not finish; dialogs seen: " & String.Join(" | ", Seen))
        If Failure Is Nothing Then Failure = AnswerFailure
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " | dialogs seen: " & String.Join(" | ", Seen), Failure)
        If Answers.Count > 0 Then Throw New Exception(Answers.Count & " expected dialog(s) did not open; dialogs seen: " & String.Join(" | ", Seen))
    End Sub

    ''' <summary>
    ''' Waits on the test thread while the UI thread goes on, so timers and queued work run.
    ''' </summary>
    Public Sub Wait(Milliseconds As Integer)
        Threading.Thread.Sleep(Milliseconds)
        Run(Sub() Application.DoEvents())
    End Sub

    Private Sub StartThread()
        Dim Ready As New Threading.ManualResetEvent(False)
        Dim T As New Threading.Thread(Sub()
                                          Pump = New Form
                                          Dim Handle = Pump.Handle
                                          Dim Tmr As New Timer With {.Interval = 100}
                                          AddHandler Tmr.Tick, AddressOf AnswerDialogs
                                          Tmr.Start()
                                          Ready.Set()
                                          Application.Run()
                                      End Sub)
        T.SetApartmentState(Threading.ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Ready.WaitOne()
        ' Mono can wait forever at exit for a thread that waits for X events, so it is ended first.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            Pump.BeginInvoke(New MethodInvoker(AddressOf Application.ExitThread))
                                                            T.Join(5000)
                                                        End Sub
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not F.Modal OrElse Not F.Visible OrElse Answered.Contains(F) Then Continue For
            Answered.Add(F)
            Seen.Add(F.Text & ": " & DialogText(F))
            Dim Answer As Action(Of Form) = If(Answers.Count > 0, Answers.Dequeue(), Sub(x) x.Close())
            ' Answered after this tick returns, so a dialog that the answer opens is found too.
            ' A failing answer closes its dialog and fails the run.
            F.BeginInvoke(New MethodInvoker(Sub()
                                                Try
                                                    Answer(F)
                                                Catch ex As Exception
                                                    AnswerFailure = ex
                                                    F.Close()
                                                End Try
                                            End Sub))
        Next
    End Sub

    ''' <summary>
    ''' The message of a message box (Mono keeps it in a field of its form), or "".
    ''' </summary>
    Public Function DialogText(F As Form) As String
        Dim Field = F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(Field Is Nothing, "", CStr(Field.GetValue(F)))
    End Function

    ''' <summary>
    ''' Finds the first control of type T below Parent that matches.
    ''' </summary>
    Public Function Find(Of T As Control)(Parent As Control, Optional Match As Func(Of T, Boolean) = Nothing) As T
        For Each C As Control In Parent.Controls
            If TypeOf C Is T AndAlso (Match Is Nothing OrElse Match(CType(C, T))) Then Return CType(C, T)
            Dim Inner = Find(C, Match)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Answers a dialog by clicking its button with this text.
    ''' </summary>
    Public Function Click(Text As String) As Action(Of Form)
        Return Sub(F) Find(Of Button)(F, Function(b) b.Text.Replace("&", "") = Text).PerformClick()
    End Function

    ''' <summary>
    ''' Answers a dialog of the program: the action fills it in, then its button with this text is
    ''' clicked.
    ''' </summary>
    Public Function Fill(Of T As Form)(Action As Action(Of T), Button As String) As Action(Of Form)
        Return Sub(F)
                   Action(CType(F, T))
                   Click(Button)(F)
               End Sub
    End Function

    ''' <summary>
    ''' Answers an open or save file dialog with this path.
    ''' </summary>
    Public Function ChooseFile(Path As String) As Action(Of Form)
        Return Sub(F)
                   Find(Of ComboBox)(F, Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
                   Find(Of Button)(F, Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Answers a folder browser with this folder.
    ''' </summary>
    Public Function ChooseFolder(Folder As String) As Action(Of Form)
        Return Sub(F)
                   Dim Tree = Find(Of TreeView)(F)
                   Dim Dialog = CType(Tree.GetType().GetField("parentDialog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Tree), FolderBrowserDialog)
                   Dialog.SelectedPath = Folder
                   Click("OK")(F)
               End Sub
    End Function

    ''' <summary>
    ''' The program's main form, started once as the program starts it, with one blank tab and the
    ''' default functions.
    ''' </summary>
    Public Function Main() As FrmMain
        If _Main Is Nothing Then
            Run(Sub()
                    _Main = Global.SHARScriptHelper.My.MyProject.Forms.FrmMain
                    _Main.Show()
                End Sub, Click("No"))
        End If
        Run(Sub()
                For Each Tab As TabPage In _Main.TCEditor.TabPages
                    Tab.Text = Tab.Text.TrimStart("*"c)
                Next
                _Main.TSBCloseAll.PerformClick()
                FrmMain.S.ResetFunctions()
                _Main.LoadFunctions()
            End Sub)
        Return _Main
    End Function

    ''' <summary>
    ''' A new empty folder for a test's files.
    ''' </summary>
    Public Function TempFolder() As String
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' Calls a protected member of a control, as the control itself would on a user's action.
    ''' </summary>
    Public Sub Raise(Target As Object, Method As String, ParamArray Args() As Object)
        Target.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(x) x.Name = Method AndAlso x.GetParameters.Length = Args.Length).Invoke(Target, Args)
    End Sub
End Module
