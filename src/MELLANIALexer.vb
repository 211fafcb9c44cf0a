Public Class MELLANIALexer
    ''' <summary>
    ''' Characters skipped between tokens; vbTab(0), vbCr(0) and vbLf(0) take the single character
    ''' of each string constant.
    ''' </summary>
    Private Shared ReadOnly WhiteSpaceCharacters As HashSet(Of Char) =
        New HashSet(Of Char) From {" "c, vbTab(0), vbCr(0), vbLf(0)}
    ''' <summary>
    ''' Any of these ends an unquoted token and, when it is met first, is itself returned as a
    ''' one-character token. Letters, digits, "-", ".", "_" and "=" are absent, so "-1.5" or "a.b"
    ''' stay single tokens, while "a/b" gives "a", "/" and "b".
    ''' </summary>
    Private Shared ReadOnly TokenEndCharacters As HashSet(Of Char) =
        New HashSet(Of Char) From {" "c, vbTab(0), vbCr(0), vbLf(0),
        ","c, "("c, ")"c, ";"c, "["c, "]"c, "{"c, "}"c, "+"c, "/"c, "*"c,
        "!"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, ":"c, "\"c,
        """"c, "<"c, ">"c, "?"c, "'"c, "`"c, "~"c}

    Public ReadOnly Text As String
    ''' <summary>
    ''' Starts at -1 so that the constructor's first Advance lands on offset 0.
    ''' </summary>
    Private TextOffset As Integer = -1
    ''' <summary>
    ''' Character at TextOffset, or Chr(0) once past the end; Chr(0) is the end marker everywhere,
    ''' so a NUL inside the text also stops reading.
    ''' </summary>
    Private Character As Char
    ''' <summary>
    ''' 1-based; raised each time Advance steps onto a line feed.
    ''' </summary>
    Public ReadOnly Property Line As Integer = 1

    ''' <summary>
    ''' One {start, length} pair per comment skipped, later coloured by GetHighlights.
    ''' </summary>
    Private ReadOnly Comments As New List(Of Integer())
    ''' <summary>
    ''' Offsets of each opening and closing quote mark read, each later coloured as a one-character
    ''' span.
    ''' </summary>
    Private ReadOnly Quotes As New List(Of Integer)
    ''' <summary>
    ''' Set by ReadToken; when true, TextOffset sits one past the closing quote rather than right
    ''' after the token's last character.
    ''' </summary>
    Private LastTokenIsQuote As Boolean = False

#Region "Parsing"
    ''' <summary>
    ''' Used only by BuildGameLua to lay out the Lua text. A value of 1 indents the lines after that
    ''' call, and -1 outdents the call itself and what follows it. Keys match case-sensitively, and
    ''' their balance is never checked.
    ''' </summary>
    Private Shared ReadOnly Indents As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer) From {
        {"SelectMission", 1},
        {"CloseMission", -1},
        {"AddStage", 1},
        {"CloseStage", -1},
        {"AddObjective", 1},
        {"CloseObjective", -1},
        {"AddCondition", 1},
        {"CloseCondition", -1},
        {"CreateTrafficGroup", 1},
        {"CloseTrafficGroup", -1},
        {"GagBegin", 1},
        {"GagEnd", -1},
        {"CreatePedGroup", 1},
        {"ClosePedGroup", -1}
    }

    ''' <summary>
    ''' One call found by Validate. Position is the offset just past its name as read, and Arguments
    ''' hold each argument's raw text without its surrounding quotes.
    ''' </summary>
    Public Structure [Function]
        Public Property Name As String
        Public Property Position As Integer
        Public Property Arguments As String()

        Public Sub New(Name As String, Position As Integer)
            Me.Name = Name
            Me.Position = Position
        End Sub
    End Structure

    ''' <summary>
    ''' Text must not be Nothing, because Advance reads its Length.
    ''' </summary>
    Public Sub New(Text As String)
        Me.Text = Text
        Advance()
    End Sub
#End Region

#Region "Private Lexer Methods"
    ''' <summary>
    ''' Advances to the next character.
    ''' </summary>
    Private Sub Advance()
        TextOffset += 1
        Character = If(TextOffset < Text.Length, Text(TextOffset), Chr(0))

        If Character = vbLf Then _Line += 1
    End Sub

    ''' <summary>
    ''' Skips any whitespace.
    ''' </summary>
    Private Sub SkipWhiteSpace()
        While Character <> Chr(0) AndAlso WhiteSpaceCharacters.Contains(Character)
            Advance()
        End While
    End Sub

    ''' <summary>
    ''' Skips comments (both single and multi-line).
    ''' </summary>
    ''' <returns>Returns true if a comment was skipped.</returns>
    Private Function SkipComment() As Boolean
        ' A "/" that starts no comment is left to be read as a token.
        If Character = "/"c AndAlso TextOffset + 1 < Text.Length AndAlso "/*".Contains(Text(TextOffset + 1)) Then
            Dim CommentStart As Integer = TextOffset
            Advance()

            If Character = "/"c Then
                ' Single-line comment
                While Character <> vbCr(0) AndAlso Character <> vbLf(0) AndAlso Character <> Chr(0)
                    Advance()
                End While

                ' The length stops before the line break, which is left for SkipWhiteSpace; for
                ' "// hi" followed by a line feed at offset 5, the pair is {0, 5}.
                Comments.Add({CommentStart, TextOffset - CommentStart})
                Return True
            ElseIf Character = "*"c Then
                ' Multi-line comment. A star that is not followed by "/" is looked at again, as
                ' it may itself start the end marker.
                Advance()
                Do
                    If Character = "*"c Then
                        Advance()
                        If Character = "/"c Then
                            Advance()
                            Exit Do
                        End If
                    ElseIf Character = Chr(0) Then
                        Exit Do
                    Else
                        Advance()
                    End If
                Loop

                Comments.Add({CommentStart, TextOffset - CommentStart})
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Skips any whitespace and comments.
    ''' </summary>
    Private Sub SkipWhiteSpaceAndComments()
        Do
            SkipWhiteSpace()
        Loop While SkipComment()
    End Sub

    Private Function ReadToTokenEndOrCharacter() As String
        Dim Start As Integer = TextOffset

        While Character <> Chr(0) AndAlso Not TokenEndCharacters.Contains(Character)
            Advance()
        End While

        ' Nothing was consumed, so the current character is itself a token end; taking it makes
        ' punctuation such as "(" a one-character token and guarantees progress.
        If TextOffset = Start Then Advance()
        Return Text.Substring(Start, TextOffset - Start)
    End Function

    ''' <summary>
    ''' Called with the opening quote already consumed. ContentStart trails just behind each content
    ''' character consumed, so on the closing quote it marks that quote and the returned text
    ''' excludes it. A backslash and the quote or backslash after it are kept as written, so "a\"b"
    ''' yields a\"b with its backslash. Without a closing quote, reading runs to the end of the
    ''' text.
    ''' </summary>
    Private Function ReadToQuoteEnd() As String
        Dim Start As Integer = TextOffset, ContentStart As Integer = Start

        While Character <> Chr(0)
            If Character = "\"c Then
                Advance()
                ContentStart = TextOffset

                If Character = """"c OrElse Character = "\"c Then
                    Advance()
                    ContentStart = TextOffset
                End If
            ElseIf Character = """"c Then
                Advance()
                Exit While
            Else
                Advance()
                ContentStart = TextOffset
            End If
        End While

        ' Records the closing quote's offset; ReadToken has already added the opening one.
        Quotes.Add(ContentStart)
        Return Text.Substring(Start, ContentStart - Start)
    End Function

    Private Function ReadToken() As String
        SkipWhiteSpaceAndComments()

        If Character = Chr(0) Then
            ' Returns the end marker as a one-character string, which callers compare with Chr(0);
            ' an empty quoted string returns "" instead, so it is not taken for the end.
            Return Character
        ElseIf Character = """"c Then
            Advance()

            ' TextOffset - 1 is the opening quote just consumed.
            Quotes.Add(TextOffset - 1)
            LastTokenIsQuote = True
            Return ReadToQuoteEnd()
        Else
            LastTokenIsQuote = False
            Return ReadToTokenEndOrCharacter()
        End If
    End Function

    Private Function ReadTokenNotEndOfFile() As String
        Dim Result As String = ReadToken()
        If Result = Chr(0) Then Throw New Exception("Expected token, but got ""<EOF>"".")
        Return Result
    End Function

    Public Sub ExpectToken(token As String)
        ' Start is taken before whitespace is skipped, so the reported position may come before
        ' the token itself.
        Dim Start As Integer = TextOffset
        Dim CurrentToken = ReadToken()

        If token <> CurrentToken Then
            Dim Ex As New Exception("Expected token """ & token & """ at position " & Start & ", but got """ & CurrentToken.Replace(Chr(0), "<EOF>") & """.")
            Ex.Data.Add("Position", Start)
            Throw Ex
        End If
    End Sub
#End Region

#Region "Public Lexer Methods"
    ''' <summary>
    ''' Reads tokens and validates the syntax. Throws exceptions on error and returns a list of functions and 
    ''' their positions on success.
    ''' </summary>
    ''' <returns>Returns a list of functions.</returns>
    Public Function Validate() As List(Of [Function])
        Dim Result As New List(Of [Function])

        ' Depth of open "{" blocks; it may never drop below zero and must be zero at the end.
        Dim Indent As Integer = 0
        Do
            Dim FunctionToken As String = ReadToken()
            If FunctionToken = Chr(0) Then Exit Do

            If FunctionToken = "}" Then
                ' Indent close
                Indent -= 1
                ' A "}" with no "{" open is reported where it stands.
                If Indent < 0 Then
                    Dim Ex As New Exception("Unexpected token ""}"" at position " & TextOffset - 1 & ".")
                    Ex.Data.Add("Position", TextOffset - 1)
                    Throw Ex
                End If
                Continue Do
            End If

            ' If uses !, get actual token
            Dim IsConditional As Boolean = FunctionToken = "!"
            If IsConditional Then FunctionToken = ReadTokenNotEndOfFile()

            ' Parse function into list
            Dim Func As New [Function](FunctionToken, TextOffset)
            ExpectToken("(")

            ' A ")" right away means no arguments; after that, each argument must be preceded by
            ' ",", so "Foo(a, b)" gives {a, b} and "Foo(a b)" fails at b.
            Dim Arguments As New List(Of String)
            Do
                Dim Start As Integer = TextOffset, CurrentToken As String = ReadTokenNotEndOfFile()

                If CurrentToken = ")"c Then
                    Exit Do
                ElseIf Arguments.Count > 0 AndAlso CurrentToken <> ","c Then
                    Dim Ex As New Exception("Expected token "","" at position " & Start & ", but got """ & CurrentToken.Replace(Chr(0), "<EOF>") & """.")
                    Ex.Data.Add("Position", Start)
                    Throw Ex
                ElseIf Arguments.Count > 0 Then
                    ' Skip comma by reading another token
                    CurrentToken = ReadTokenNotEndOfFile()
                End If

                Arguments.Add(CurrentToken)
            Loop

            Func.Arguments = Arguments.ToArray
            Result.Add(Func)

            Dim HasIndent As Boolean = False
            ' [Next] is taken before whitespace is skipped, so the error points just after ")".
            Dim [Next] As Integer = TextOffset, NextToken As String = ReadToken
            If NextToken = "{"c Then
                ' Expect indent
                HasIndent = True
                Indent += 1
            ElseIf NextToken <> ";"c Then
                ' Expected a { or ;
                Dim Ex As New Exception("Expected token "";"" at position " & [Next] & ", but got """ & NextToken.Replace(Chr(0), "<EOF>") & """.")
                Ex.Data.Add("Position", [Next])
                Throw Ex
            End If

            ' A call marked with "!" must open a block, so "!Foo();" is rejected.
            If Not HasIndent And IsConditional Then
                Dim Ex As New Exception("! token found, but function not conditional at position " & TextOffset + 1 & ".")
                Ex.Data.Add("Position", [Next])
                Throw Ex
            End If
        Loop

        ' A "{" is still open at the end of the text.
        If Indent > 0 Then
            Dim Ex As New Exception("Expected token ""}"", but got ""<EOF>"".")
            Ex.Data.Add("Position", TextOffset)
            Throw Ex
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Gets the highlighted regions of the code and their respective colors.
    ''' </summary>
    Public Function GetHighlights() As Dictionary(Of Integer(), Color)
        ' Each {start, length} span maps to a colour; keys are new arrays compared by reference,
        ' so Add never meets an existing key and repeated spans are all kept.
        Dim Result As New Dictionary(Of Integer(), Color)

        Dim Indent As Integer = 0
        ' Follows the same grammar as Validate, but malformed input ends the walk instead of
        ' failing. The empty Catch drops any exception, and the spans found so far, plus every
        ' comment and quote read up to then, are still returned.
        Try
            Do
                Dim FunctionToken As String = ReadToken()
                If FunctionToken = Chr(0) Then Exit Do

                If FunctionToken = "}" Then
                    ' Punctuation is one character just consumed, so it sits at TextOffset - 1;
                    ' after a quoted token, the extra 1 steps over the closing quote to its last
                    ' character.
                    Result(New Integer() {(If(LastTokenIsQuote, TextOffset - 1, TextOffset)) - 1, 1}) = Color.Purple
                    ' Indent close
                    Indent -= 1
                    Continue Do
                End If

                ' If uses !, get actual token
                Dim IsConditional As Boolean = FunctionToken = "!"
                If IsConditional Then
                    Result(New Integer() {(If(LastTokenIsQuote, TextOffset - 1, TextOffset)) - 1, 1}) = Color.Purple
                    FunctionToken = ReadTokenNotEndOfFile()
                End If

                ' Parse function into list
                ' Start of function gets highlighted
                Dim FunctionTokenLength = FunctionToken.Length
                ' Covers the name that ends at TextOffset, e.g. {0, 3} for "Foo(" at offset 0.
                Result(New Integer() {TextOffset - FunctionTokenLength, FunctionTokenLength}) = Color.Blue
                ExpectToken("(")
                Result(New Integer() {(If(LastTokenIsQuote, TextOffset - 1, TextOffset)) - 1, 1}) = Color.Purple

                Dim Arguments As New List(Of String)
                Do
                    Dim Start As Integer = TextOffset, CurrentToken As String = ReadTokenNotEndOfFile()

                    If CurrentToken = ")"c Then
                        Result(New Integer() {(If(LastTokenIsQuote, TextOffset - 1, TextOffset)) - 1, 1}) = Color.Purple
                        Exit Do
                    ElseIf Arguments.Count > 0 Then
                        If CurrentToken <> ","c Then
                            Exit Do
                        End If

                        Result(New Integer() {(If(LastTokenIsQuote, TextOffset - 1, TextOffset)) - 1, 1}) = Color.Purple
                        CurrentToken = ReadTokenNotEndOfFile()
                    End If

                    Dim TokenLength As Integer = CurrentToken.Length
                    If LastTokenIsQuote Then
                        ' A quoted argument ends one character before TextOffset, so its content
                        ' starts at TextOffset - 1 - length; the quote marks themselves are
                        ' coloured from Quotes.
                        Result.Add(New Integer() {TextOffset - 1 - TokenLength, TokenLength}, Color.FromArgb(&H80, &H80, &H80))
                    Else
                        Result.Add(New Integer() {TextOffset - TokenLength, TokenLength}, Color.OrangeRed)
                    End If

                    Arguments.Add(CurrentToken)
                Loop
                Dim HasIndent As Boolean = False

                Dim [Next] As Integer = TextOffset
                Dim NextToken As String = ReadToken
                If NextToken = "{"c Then
                    ' Expect indent
                    HasIndent = True
                    Indent += 1
                ElseIf NextToken <> ";"c Then
                    Exit Do
                End If

                ' Colours the "{" or ";" that ended the call.
                Result(New Integer() {(If(LastTokenIsQuote, TextOffset - 1, TextOffset)) - 1, 1}) = Color.Purple

                If Not HasIndent And IsConditional Then
                    Exit Do
                End If
            Loop
        Catch
        End Try

        ' Comments and quotes come from everything read, including text seen before any exception.
        For Each Comment As Integer() In Comments
            Result.Add(Comment, Color.Green)
        Next

        For Each Quote As Integer In Quotes
            Result.Add(New Integer() {Quote, 1}, Color.FromArgb(&H80, &H80, &H80))
        Next

        Return Result
    End Function

    Public Function BuildGameLua() As String
        Dim Result As New System.Text.StringBuilder

        ' Indent counts open "{" blocks for the check at the end; LuaIndent is the tab depth of
        ' the output, moved both by blocks and by the Indents table.
        Dim Indent As Integer = 0, LuaIndent As Integer = 0
        Do
            Dim FunctionToken As String = ReadToken()
            If FunctionToken = Chr(0) Then Exit Do

            If FunctionToken = "}" Then
                ' Indent close
                LuaIndent -= 1
                ' LuaIndent drops first so that Game.EndIf() lines up with the call that opened
                ' the block, e.g. "!IsFoo(x) { Bar(); }" gives Game.IsFoo("x"), then a tabbed
                ' Game.Bar(), then Game.EndIf().
                For i = 1 To LuaIndent
                    Result.Append(vbTab)
                Next

                Result.AppendLine("Game.EndIf()")

                Indent -= 1
                Continue Do
            End If

            ' If uses !, get actual token
            Dim IsConditional As Boolean = FunctionToken = "!"
            ' The "!" itself is never written; it only makes the block required.
            If IsConditional Then FunctionToken = ReadTokenNotEndOfFile()

            ' Check for changes in LuaIndent
            Dim ThisLuaIndent As Integer = 0 'Used when it differs from the normal indent
            If Indents.ContainsKey(FunctionToken) Then ThisLuaIndent += Indents(FunctionToken)

            ' A closing keyword outdents before its own tabs so that it lines up with its opener,
            ' while an opening keyword is applied after the call is written, so only the following
            ' lines move. A negative depth writes no tabs.
            If ThisLuaIndent < 0 Then LuaIndent += ThisLuaIndent

            ' Add indentation
            For i = 1 To LuaIndent
                Result.Append(vbTab)
            Next

            ' Parse function into list
            Result.Append("Game." & FunctionToken)
            If ThisLuaIndent > 0 Then LuaIndent += ThisLuaIndent

            ExpectToken("(")
            Result.Append("(")

            Dim Arguments As New List(Of String)
            Do
                Dim Start As Integer = TextOffset, CurrentToken As String = ReadTokenNotEndOfFile()

                If CurrentToken = ")"c Then
                    Exit Do
                ElseIf Arguments.Count > 0 Then
                    If CurrentToken <> ","c Then
                        Dim Ex As New Exception("Expected token "","" at position " & Start & ", but got """ & CurrentToken.Replace(Chr(0), "<EOF>") & """.")
                        Ex.Data.Add("Position", Start)
                        Throw Ex
                    End If

                    ' Skip comma by reading another token
                    CurrentToken = ReadTokenNotEndOfFile()
                    ' The separator is written only before the second and later arguments, so
                    ' there is no trailing comma.
                    Result.Append(",")
                End If

                ' A number is rewritten in its shortest form, e.g. "1.50" becomes 1.5 and "1e3"
                ' becomes 1000.
                Dim Number As Double
                ' Quotes are already stripped, so a quoted "5" is also written as the number 5.
                ' Numbers are read and written with a point, whatever the culture.
                If Double.TryParse(CurrentToken, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Number) Then
                    ' Numeric
                    Result.Append(Number.ToString(Globalization.CultureInfo.InvariantCulture))
                Else
                    ' Non-numeric text is written between quotes exactly as read, so backslash
                    ' escapes from the script, such as \", pass through unchanged.
                    Result.Append("""")
                    Result.Append(CurrentToken)
                    Result.Append("""")
                End If

                Arguments.Add(CurrentToken)
            Loop
            Result.Append(")")

            Dim HasIndent As Boolean = False
            Dim [Next] As Integer = TextOffset, NextToken As String = ReadToken
            If NextToken = "{"c Then
                ' Expect indent
                HasIndent = True
                Indent += 1
                ' The "{" writes nothing itself; it only indents the lines of the block.
                LuaIndent += 1
            ElseIf NextToken <> ";"c Then
                ' Expected a { or ;
                Dim Ex As New Exception("Expected token "";"" at position " & [Next] & ", but got """ & NextToken.Replace(Chr(0), "<EOF>") & """.")
                Ex.Data.Add("Position", [Next])
                Throw Ex
            End If

            Result.AppendLine()
            If Not HasIndent And IsConditional Then
                Dim Ex As New Exception("! token found, but function not conditional at position " & TextOffset + 1 & ".")
                Ex.Data.Add("Position", [Next])
                Throw Ex
            End If
        Loop

        If Indent > 0 Then
            Dim Ex As New Exception("Expected token ""}"", but got ""<EOF>"".")
            Ex.Data.Add("Position", TextOffset)
            Throw Ex
        End If

        ' Trim drops the final line break.
        Return Result.ToString.Trim
    End Function
#End Region
End Class
