''' <summary>
''' MELLANIALexer: the syntax rules under validation, colouring and the Lua export.
''' </summary>
Public Class LexerTests
    <Fact>
    Public Sub ValidateListsCallsWithTheirArguments()
        Dim Calls = New MELLANIALexer("AddMission(""m1"");" & vbCrLf & "!IsX(){ /* c */ Foo(1, b); }").Validate()
        Assert.Equal({"AddMission", "IsX", "Foo"}, Calls.Select(Function(x) x.Name))
        Assert.Equal({10, 23, 38}, Calls.Select(Function(x) x.Position))
        Assert.Equal({"1", "b"}, Calls(2).Arguments)
        ' A comment may end with more than one star.
        Assert.Equal({"Foo"}, New MELLANIALexer("/* c **/ Foo();").Validate().Select(Function(x) x.Name))
    End Sub

    ''' <summary>
    ''' A missing ";", a missing "," between arguments, an unclosed "{", a "!" call without a block,
    ''' and the end of the text inside a call.
    ''' </summary>
    <Theory>
    <InlineData("AddMission(""m1"") AddMission(""m2"");", "Expected token "";"" at position 16, but got ""AddMission"".", 16)>
    <InlineData("AddPed(""a"" ""b"");", "Expected token "","" at position 10, but got ""b"".", 10)>
    <InlineData("AddStage(){", "Expected token ""}"", but got ""<EOF>"".", 11)>
    <InlineData("!IsX();", "! token found, but function not conditional at position 8.", 6)>
    <InlineData("AddMission(""m1""", "Expected token, but got ""<EOF>"".", -1)>
    <InlineData("Foo();}", "Unexpected token ""}"" at position 6.", 6)>
    Public Sub ValidateReportsTheFaultAndItsPosition(Text As String, Message As String, Position As Integer)
        Dim Fault = Assert.ThrowsAny(Of Exception)(Sub() Call New MELLANIALexer(Text).Validate())
        Assert.Equal(Message, Fault.Message)
        If Position < 0 Then Assert.False(Fault.Data.Contains("Position")) Else Assert.Equal(Position, Fault.Data("Position"))
    End Sub

    ''' <summary>
    ''' Names are blue, punctuation purple, quoted arguments and their quotes grey, bare arguments
    ''' orange-red and comments green.
    ''' </summary>
    <Theory>
    <InlineData("AddMission(""m1"", x); // c", "0,10,Blue 10,1,Purple 11,1,ff808080 12,2,ff808080 14,1,ff808080 15,1,Purple 17,1,OrangeRed 18,1,Purple 19,1,Purple 21,4,Green")>
    <InlineData("!IsX(){}", "0,1,Purple 1,3,Blue 4,1,Purple 5,1,Purple 6,1,Purple 7,1,Purple")>
    Public Sub HighlightsColourEachPart(Text As String, Expected As String)
        Dim Ranges = New MELLANIALexer(Text).GetHighlights().Select(Function(x) x.Key(0) & "," & x.Key(1) & "," & x.Value.Name).OrderBy(Function(x) CInt(x.Split(","c)(0)))
        Assert.Equal(Expected, String.Join(" ", Ranges))
    End Sub

    <Fact>
    Public Sub GameLuaIndentsBlocksAndQuotesOnlyText()
        Dim Lua = New MELLANIALexer("SelectMission(""m1"");" & vbLf & "AddStage(1);AddObjective(""goto"", ""-1.5"");" & vbLf & "CloseObjective();CloseStage();" & vbLf & "CloseMission();").BuildGameLua()
        Assert.Equal(String.Join(Environment.NewLine, "Game.SelectMission(""m1"")", vbTab & "Game.AddStage(1)", vbTab & vbTab & "Game.AddObjective(""goto"",-1.5)", vbTab & vbTab & "Game.CloseObjective()", vbTab & "Game.CloseStage()", "Game.CloseMission()"), Lua)
        Assert.Equal(String.Join(Environment.NewLine, "Game.IsX()", vbTab & "Game.Foo()", "Game.EndIf()", "Game.Bar()"), New MELLANIALexer("!IsX(){" & vbLf & "Foo();" & vbLf & "}" & vbLf & "Bar();").BuildGameLua())
        ' Numbers keep their point whatever the culture.
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("Game.SetMass(1.5)", New MELLANIALexer("SetMass(1.5);").BuildGameLua())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub
End Class
