' Keeps the application's user preferences and its built-in catalogue of script function
' definitions, and moves them to and from an XML file in the roaming application-data folder. Load
' asks XMLSettings to read the file, moves a minimized window position back on screen, and
' rewrites the line breaks in every function's Prefix and Suffix. If anything throws, it falls
' back to a fresh instance instead. It then refills the four function lists from ResetFunctions
' when all of them are empty, and moves the registry game path to the front of
' FilepathHelperDirectories. Version and Font reach the XML through string twin properties that
' share their backing fields, and both the constructor and Load read FrmMain, so each of them
' touches the main form.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The XmlIgnore attributes and the string twin properties are there for XmlSerializer, which
''' writes only public read-write properties and needs the public parameterless Sub New below.
''' During deserialization that constructor runs first and the file's values are assigned
''' afterwards, so any element missing from the file keeps the default that Sub New set.
''' </summary>
Public Class Settings
#Region "Properties"
#Region "Form"
	''' <summary>
	''' The location of the main form
	''' </summary>
	Public Property Location As Point

	''' <summary>
	''' The size of the main form
	''' </summary>
	Public Property Size As Size

	''' <summary>
	''' The window state of the main form
	''' </summary>
	Public Property WindowState As FormWindowState
#End Region

#Region "General"
	''' <summary>
	''' Whether or not to ask when HEX-A based functions are typed
	''' </summary>
	Public Property AskIan() As Boolean

	''' <summary>
	''' Single store behind both LastVersion and LastVersionSerialize. Code works with the Version
	''' property while the XML round trip goes through the string property. Because both properties
	''' read and write only this field, the two views cannot hold different values.
	''' </summary>
	Private _Version As Version

	''' <summary>
	''' The last version of the application that was run
	''' </summary>
	<XmlIgnore()>
	Public Property LastVersion As Version
		Get
			Return _Version
		End Get
		Set(value As Version)
			_Version = value
		End Set
	End Property

	''' <summary>
	''' Browsable(False) keeps this text twin out of property grids. It stays public and read-write
	''' so XmlSerializer writes it in place of the ignored LastVersion.
	''' </summary>
	<Browsable(False)>
	Public Property LastVersionSerialize As String
		Get
			' The converter turns the shared field into invariant dotted text. For example,
			' Version(1, 4, 2) is stored as 1.4.2 and the constructor default Version(0, 0) is
			' stored as 0.0, whatever the user's locale.
			Return TypeDescriptor.GetConverter(GetType(Version)).ConvertToInvariantString(_Version)
		End Get
		Set(value As String)
			' New Version parses the stored text, such as 1.4.2 or 0.0, back into the shared
			' field, so LastVersion sees it at once. Text that is not two to four dot-separated
			' non-negative integers makes the Version constructor throw while the file is being
			' read.
			_Version = New Version(value)
		End Set
	End Property
#End Region

#Region "Text Editing"
	''' <summary>
	''' The font to use in text editors
	''' </summary>
	<XmlIgnore()>
	Public Property Font As Font

	''' <summary>
	''' Like LastVersionSerialize, this twin is hidden from property grids and is read-write only so
	''' that XmlSerializer can carry the XmlIgnore Font through the file as text.
	''' </summary>
	<Browsable(False)>
	Public Property FontSerialize As String
		Get
			' XmlSerializer cannot write a Font because Font has no parameterless constructor, so
			' the font is stored as a FontConverter string such as "Courier New, 10pt". The
			' invariant culture keeps that text the same in every locale: 10.5 points is written
			' "10.5pt" even where the decimal separator is a comma. _Font is the hidden backing
			' field of the auto-property Font; reading or writing it skips the property accessors.
			Return TypeDescriptor.GetConverter(GetType(Font)).ConvertToInvariantString(_Font)
		End Get
		Set(ByVal value As String)
			' Parses text such as Courier New, 10pt back into a Font and writes it straight to the
			' backing field, so the Font property's setter is never involved. The converter
			' returns an Object, which VB assigns to the Font field through an implicit
			' conversion. Text the FontConverter cannot parse makes it throw.
			_Font = TypeDescriptor.GetConverter(GetType(Font)).ConvertFromInvariantString(value)
		End Set
	End Property

	''' <summary>
	''' Whether to wrap words in the text editor or not
	''' </summary>
	Public Property WordWrap() As Boolean

	''' <summary>
	''' Whether the find dialog should wrap around the text or not
	''' </summary>
	Public Property FindWrapAround() As Boolean

	''' <summary>
	''' Whether the find dialog should match cases or not
	''' </summary>
	Public Property FindMatchCase() As Boolean
#End Region

#Region "File Opening"
	''' <summary>
	''' The last files that were open when the program was last closed
	''' </summary>
	Public Property OpenFiles() As New List(Of String)

	''' <summary>
	''' The folders that were in the version control window's filepath helper when the program was last closed
	''' </summary>
	Public Property FilepathHelperDirectories() As New List(Of String)
#End Region

#Region "Functions"
	''' <summary>
	''' The functions in the level scripts
	''' </summary>
	Public Property LevelFunctions() As New List(Of MELLANIAFunction)

	''' <summary>
	''' The functions for the mission scripts
	''' </summary>
	Public Property MissionFunctions() As New List(Of MELLANIAFunction)

	''' <summary>
	''' The functions for the rewards scripts
	''' </summary>
	Public Property RewardsFunctions() As New List(Of MELLANIAFunction)

	''' <summary>
	''' The functions for the character config files
	''' </summary>
	Public Property CONFunctions() As New List(Of MELLANIAFunction)
#End Region
#End Region

	''' <summary>
	''' The file location for the settings file
	''' </summary>
	Public Shared ReadOnly Property SettingsFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SHARScriptHelper\Settings.xml")

	''' <summary>
	''' Initializes a new instance of the Settings class. Sets the location, size, and window state to the forms current ones,
	'''		sets whether to ask to false, the last version to 0.0, the font to Courier New, word wrap to false,
	'''		find wrap around to true and find match case to false.
	''' </summary>
	Sub New()
		'Form
		Location = FrmMain.Location
		' These reads of FrmMain run every time a Settings object is built, including the
		' construction that deserialization performs inside Load. Their values survive only when
		' the file has no element for them, or when Load falls back to New Settings after a failed
		' read.
		Size = FrmMain.Size
		' The window state is copied along with location and size, so a fallback instance reopens
		' the form in whatever state it is in at that moment.
		WindowState = FrmMain.WindowState

		'General
		AskIan = False
		' Version(0, 0) is written as 0.0 by LastVersionSerialize. No version with non-negative
		' parts compares lower, so any recorded run replaces it with a value at least as large.
		LastVersion = New Version(0, 0)

		'Text Editing
		Font = New Font("Courier New", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
		' The four function lists are left empty here. Only ResetFunctions fills them, and Load
		' calls it only when all four lists come back empty, so a bare New Settings carries no
		' function definitions until Load runs that check.
		WordWrap = False
		FindWrapAround = True
		FindMatchCase = False
	End Sub
	
	''' <summary>
	''' Resets function objects to their default values.
	''' </summary>
	Public Sub ResetFunctions()
		' Clearing all four lists first makes ResetFunctions repeatable: a second call yields the
		' same contents rather than doubled entries. Whatever the lists held before, including
		' definitions loaded from the settings file, is discarded.
		LevelFunctions.Clear()
		MissionFunctions.Clear()
		RewardsFunctions.Clear()
		CONFunctions.Clear()
		
		'Level
		LevelFunctions.Add(New MELLANIAFunction("AddAmbientCharacter", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Talk Radius", False)}, {"NPC Character"}, "AddAmbientCharacter({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddAmbientNPCWaypoint", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True)}, {"NPC Character"}, "AddAmbientNPCWaypoint({params});", ""))
		' A Parameter may take a third argument, a string array of values. The bonus-mission names
		' sr1, sr2, sr3, gr1 and bm1 are written out literally in every entry with a Bonus Mission
		' parameter, in both this list and SelectMission further down, so changing that set means
		' editing each of those entries.
		LevelFunctions.Add(New MELLANIAFunction("AddAmbientNpcAnimation", {New MELLANIAFunction.Parameter("Animation Name", True), New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"})}, {"NPC Character"}, "AddAmbientNpcAnimation({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddAmbientPcAnimation", {New MELLANIAFunction.Parameter("Animation Name", True), New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"})}, {"NPC Character"}, "AddAmbientPcAnimation({params});", ""))
		' AddBehaviour declares seven parameters. Five are labelled Unknown 1 to Unknown 5, and
		' those labels are plain display text stored in the definition. Only the first two
		' parameters carry value arrays, and all five Unknown parameters pass False.
		LevelFunctions.Add(New MELLANIAFunction("AddBehaviour", {New MELLANIAFunction.Parameter("Actor / Locator Name", True, {"beecamera", "statuc_bee", "static_bee2", "static_bee3", "static_bee4"}), New MELLANIAFunction.Parameter("Type", True, {"ATTRACTION", "EVADE_PLAYER", "ATTACK_PLAYER"}), New MELLANIAFunction.Parameter("Unknown 1", False), New MELLANIAFunction.Parameter("Unknown 2", False), New MELLANIAFunction.Parameter("Unknown 3", False), New MELLANIAFunction.Parameter("Unknown 4", False), New MELLANIAFunction.Parameter("Unknown 5", False)}, {"Actors"}, "AddBehaviour({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddBonusMission", {New MELLANIAFunction.Parameter("Bonus Mission Name", True, {"sr1", "sr2", "sr3", "gr1", "bm1"})}, {"Bonus Mission"}, "AddBonusMission({params});", ""))
		' An entry may carry several category labels. AddBonusMissionNPCWaypoint is tagged with
		' both NPC Character and Bonus Mission, and the order of the labels is kept exactly as
		' written in the array.
		LevelFunctions.Add(New MELLANIAFunction("AddBonusMissionNPCWaypoint", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True)}, {"NPC Character", "Bonus Mission"}, "AddBonusMissionNPCWaypoint({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddCharacter", {New MELLANIAFunction.Parameter("Model Name", True), New MELLANIAFunction.Parameter("Animation Set", True)}, {"Player", "Level Setup"}, "AddCharacter({params});", ""))
		' Coordinates are declared as three separate parameters labelled X, Y and Z. The two
		' leading parameters each offer a single-value array.
		LevelFunctions.Add(New MELLANIAFunction("AddFlyingActor", {New MELLANIAFunction.Parameter("Actor Name", True, {"spaceship"}), New MELLANIAFunction.Parameter("Name", True, {"Planet Express Ship"}), New MELLANIAFunction.Parameter("X", True), New MELLANIAFunction.Parameter("Y", True), New MELLANIAFunction.Parameter("Z", True)}, {"Actors"}, "AddFlyingActor({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddFlyingActorByLocator", {New MELLANIAFunction.Parameter("Actor Name", True, {"spaceship"}), New MELLANIAFunction.Parameter("Name", True, {"Planet Express Ship"}), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Despawn Type", False, {"NEVER_DESPAWN"})}, {"Actors"}, "AddFlyingActorByLocator({params});", ""))
		' A value array may hold just one string: Unknown 1 offers only cycle and Unknown 2 offers
		' only 1. Unknown 3 has no array at all.
		LevelFunctions.Add(New MELLANIAFunction("AddGagBinding", {New MELLANIAFunction.Parameter("Interior Name", True), New MELLANIAFunction.Parameter("Gag P3D", True), New MELLANIAFunction.Parameter("Unknown 1", True, {"cycle"}), New MELLANIAFunction.Parameter("Unknown 2", True, {"1"}), New MELLANIAFunction.Parameter("Unknown 3", True)}, {"Gags"}, "AddGagBinding({params});", ""))
		' AddMission offers the nine mission names m0 to m8. The same names appear again, together
		' with their sd forms, in SelectMission in the mission list.
		LevelFunctions.Add(New MELLANIAFunction("AddMission", {New MELLANIAFunction.Parameter("Mission Name", True, {"m0", "m1", "m2", "m3", "m4", "m5", "m6", "m7", "m8"})}, {"Level Setup"}, "AddMission({params});", ""))
		' AddNPCCharacterBonusMission declares eight parameters. Only the last one, Completed
		' Above-Head Drawable, passes False, and No Replay offers the two strings 0 and 1.
		LevelFunctions.Add(New MELLANIAFunction("AddNPCCharacterBonusMission", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Skeleton Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"}), New MELLANIAFunction.Parameter("Above-Head Drawable", True), New MELLANIAFunction.Parameter("Conversation", True), New MELLANIAFunction.Parameter("No Replay", True, {"0", "1"}), New MELLANIAFunction.Parameter("Completed Above-Head Drawable", False)}, {"NPC Character", "Bonus Mission"}, "AddNPCCharacterBonusMission({params});", ""))
		' Every value array holds strings, so counts such as Amount are offered as the text 1
		' through 7 rather than as numbers.
		LevelFunctions.Add(New MELLANIAFunction("AddPed", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Amount", True, {"1", "2", "3", "4", "5", "6", "7"})}, {"NPC Character", "Level Setup"}, "AddPed({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddPurchaseCarNPCWaypoint", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True)}, {"NPC Character", "Car Shop"}, "AddPurchaseCarNPCWaypoint({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddPurchaseCarReward", {New MELLANIAFunction.Parameter("Type", True, {"gil", "simpson"}), New MELLANIAFunction.Parameter("NPC Name", True), New MELLANIAFunction.Parameter("Skeleton Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Radius", True, {"1.3"}), New MELLANIAFunction.Parameter("Car Locator Name", False)}, {"Car Shop"}, "AddPurchaseCarReward({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddShield", {New MELLANIAFunction.Parameter("Actor Name", True, {"beecamera"}), New MELLANIAFunction.Parameter("Shield Name", True, {"beeshield"})}, {"Actors"}, "AddShield({params});", ""))
		' AddSpawnPoint and AddSpawnPointByLocatorScript share their first three parameters,
		' including the two-spelling value array for Unknown 1. The locator variant replaces X, Y
		' and Z with a second Locator Name parameter, so it has two parameters with the same
		' label.
		LevelFunctions.Add(New MELLANIAFunction("AddSpawnPoint", {New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Actor Name", True, {"beecamera"}), New MELLANIAFunction.Parameter("Unknown 1", True, {"Shelly", "Shelley"}), New MELLANIAFunction.Parameter("X", True), New MELLANIAFunction.Parameter("Y", True), New MELLANIAFunction.Parameter("Z", True), New MELLANIAFunction.Parameter("Unknown 2", True), New MELLANIAFunction.Parameter("Unknown 3", True)}, {"Actors"}, "AddSpawnPoint({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddSpawnPointByLocatorScript", {New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Actor Name", True, {"beecamera"}), New MELLANIAFunction.Parameter("Unknown 1", True, {"Shelly", "Shelley"}), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Unknown 2", True), New MELLANIAFunction.Parameter("Unknown 3", True)}, {"Actors"}, "AddSpawnPointByLocatorScript({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddTeleportDest", {New MELLANIAFunction.Parameter("Name", True), New MELLANIAFunction.Parameter("X", True), New MELLANIAFunction.Parameter("Y", True), New MELLANIAFunction.Parameter("Z", True), New MELLANIAFunction.Parameter("DynaLoad Data", True)}, {"Level Setup"}, "AddTeleportDest({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddTrafficModel", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Amount", True, {"1", "2", "3", "4", "5"}), New MELLANIAFunction.Parameter("Is Parked", False, {"0", "1"})}, {"Level Setup"}, "AddTrafficModel({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("AddVehicleSelectInfo", {New MELLANIAFunction.Parameter("P3D File", True), New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True)}, {"Level Setup"}, "AddVehicleSelectInfo({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("ClearAmbientAnimations", {New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"})}, {"NPC Character"}, "ClearAmbientAnimations({params});", ""))
		' Entries without parameters pass an empty Parameter array {}, and their call text is
		' written with empty parentheses and no {params} token, so that text is fixed.
		LevelFunctions.Add(New MELLANIAFunction("ClearGagBindings", {}, {"Gags"}, "ClearGagBindings();", ""))
		' ClosePedGroup is listed on its own and also serves as the closing text of CreatePedGroup
		' below, so the closing call can be inserted either by itself or as part of the pair.
		LevelFunctions.Add(New MELLANIAFunction("ClosePedGroup", {}, {"NPC Character", "Level Setup"}, "ClosePedGroup();", ""))
		LevelFunctions.Add(New MELLANIAFunction("CloseTrafficGroup", {}, {"Level Setup"}, "CloseTrafficGroup();", ""))
		LevelFunctions.Add(New MELLANIAFunction("CreateChaseManager", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("CON File", True), New MELLANIAFunction.Parameter("Spawn Rate", True, {"1"})}, {"Level Setup", "Hit and Run"}, "CreateChaseManager({params});", ""))
		' CreatePedGroup opens a block. Its call text ends with Environment.NewLine and a tab, and
		' the fifth argument holds the closing call. The pairs CreateTrafficGroup, GagBegin,
		' AddCondition, AddObjective, AddStage, SelectMission and IfCurrentCheckpoint follow the
		' same pattern, and these eight are the only entries with a non-empty fifth argument.
		' Environment.NewLine is a CR LF pair on Windows, which is the form Load restores in every
		' Prefix and Suffix.
		LevelFunctions.Add(New MELLANIAFunction("CreatePedGroup", {New MELLANIAFunction.Parameter("Index", True)}, {"NPC Character", "Level Setup"}, "CreatePedGroup({params});" & Environment.NewLine & vbTab, "ClosePedGroup();"))
		' Same block shape as CreatePedGroup, closed by CloseTrafficGroup, which the list also
		' holds as its own entry.
		LevelFunctions.Add(New MELLANIAFunction("CreateTrafficGroup", {New MELLANIAFunction.Parameter("Index", True)}, {"Level Setup"}, "CreateTrafficGroup({params});" & Environment.NewLine & vbTab, "CloseTrafficGroup();"))
		LevelFunctions.Add(New MELLANIAFunction("EnableTutorialMode", {New MELLANIAFunction.Parameter("Tutorial Mode", True, {"0", "1"})}, {"Level Setup"}, "EnableTutorialMode({params});", ""))
		' GagBegin takes a Filepath and opens a block closed by GagEnd. GagEnd is also listed
		' alone a few entries further on.
		LevelFunctions.Add(New MELLANIAFunction("GagBegin", {New MELLANIAFunction.Parameter("Filepath", True)}, {"Gags"}, "GagBegin({params});" & Environment.NewLine & vbTab, "GagEnd();"))
		LevelFunctions.Add(New MELLANIAFunction("GagCheckCollCards", {New MELLANIAFunction.Parameter("Character 1", True), New MELLANIAFunction.Parameter("Character 2", True), New MELLANIAFunction.Parameter("Success Conversation", True), New MELLANIAFunction.Parameter("Intro Conversation", True), New MELLANIAFunction.Parameter("Fail Conversation", True)}, {"Gags"}, "GagCheckCollCards({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagCheckMovie", {New MELLANIAFunction.Parameter("Character 1", True), New MELLANIAFunction.Parameter("Character 2", True), New MELLANIAFunction.Parameter("FMV Name", True), New MELLANIAFunction.Parameter("Fail Conversation", True)}, {"Gags"}, "GagCheckMovie({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagEnd", {}, {"Gags"}, "GagEnd();", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagPlayFMV", {New MELLANIAFunction.Parameter("FMV Name", True)}, {"Gags"}, "GagPlayFMV({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetAnimCollision", {New MELLANIAFunction.Parameter("Anim Collision", True, {"0", "1"})}, {"Gags"}, "GagSetAnimCollision({params});", ""))
		' The third camera-shake parameter passes False where the first two pass True. The pattern
		' of True for leading and False for trailing parameters recurs across the list.
		LevelFunctions.Add(New MELLANIAFunction("GagSetCameraShake", {New MELLANIAFunction.Parameter("Unknown 1", True), New MELLANIAFunction.Parameter("Unknown 2", True), New MELLANIAFunction.Parameter("Unknown 3", False)}, {"Gags"}, "GagSetCameraShake({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetCoins", {New MELLANIAFunction.Parameter("# Coins", True), New MELLANIAFunction.Parameter("Delay", False)}, {"Gags"}, "GagSetCoins({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetCycle", {New MELLANIAFunction.Parameter("Cycle", True, {"cycle", "single", "reset"})}, {"Gags"}, "GagSetCycle({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetInterior", {New MELLANIAFunction.Parameter("Interior Name", True)}, {"Gags"}, "GagSetInterior({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetIntro", {New MELLANIAFunction.Parameter("Unknown 1", True)}, {"Gags"}, "GagSetIntro({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetLoadDistances", {New MELLANIAFunction.Parameter("Unknown 1", True), New MELLANIAFunction.Parameter("Unknown 2", True)}, {"Gags"}, "GagSetLoadDistances({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetOutro", {New MELLANIAFunction.Parameter("Unknown 1", True)}, {"Gags"}, "GagSetOutro({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetPersist", {New MELLANIAFunction.Parameter("Persist", True, {"0", "1"})}, {"Gags"}, "GagSetPersist({params});", ""))
		' The first parameter's label, Locator / X, names two alternatives in one display string.
		' Y and Z pass False.
		LevelFunctions.Add(New MELLANIAFunction("GagSetPosition", {New MELLANIAFunction.Parameter("Locator / X", True), New MELLANIAFunction.Parameter("Y", False), New MELLANIAFunction.Parameter("Z", False)}, {"Gags"}, "GagSetPosition({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetRandom", {New MELLANIAFunction.Parameter("Random", True, {"0", "1"})}, {"Gags"}, "GagSetRandom({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetSound", {New MELLANIAFunction.Parameter("Sound Name", True)}, {"Gags"}, "GagSetSound({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetSoundLoadDistances", {New MELLANIAFunction.Parameter("Unknown 1", True), New MELLANIAFunction.Parameter("Unknown 2", True)}, {"Gags"}, "GagSetSoundLoadDistances({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetSparkle", {New MELLANIAFunction.Parameter("Sparkle", True, {"0", "1"})}, {"Gags"}, "GagSetSparkle({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetTrigger", {New MELLANIAFunction.Parameter("Trigger Type", True, {}), New MELLANIAFunction.Parameter("Locator / X", True), New MELLANIAFunction.Parameter("Radius / Y", True), New MELLANIAFunction.Parameter("Z", False), New MELLANIAFunction.Parameter("Radius", False)}, {"Gags"}, "GagSetTrigger({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("GagSetWeight", {New MELLANIAFunction.Parameter("Unknown 1", True)}, {"Gags"}, "GagSetWeight({params});", ""))
		' The mission list declares InitLevelPlayerVehicle with the same four parameters and
		' values. Only the category array differs: Player and Level Setup here, Mission Setup
		' there. The two definitions are separate objects, so editing one leaves the other
		' unchanged.
		LevelFunctions.Add(New MELLANIAFunction("InitLevelPlayerVehicle", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Type", True, {"DEFAULT", "OTHER"}), New MELLANIAFunction.Parameter("CON File", False)}, {"Player", "Level Setup"}, "InitLevelPlayerVehicle({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("LoadDisposableCar", {New MELLANIAFunction.Parameter("Filepath", True), New MELLANIAFunction.Parameter("CON File", True), New MELLANIAFunction.Parameter("Type", True, {"AI", "OTHER", "DEFAULT"})}, {"Level Setup"}, "LoadDisposableCar({params});", ""))
		' The Allocator value array of thirteen GMA_ names and the Slot value Global are repeated
		' word for word in the mission list's LoadP3DFile. Both copies must be edited together to
		' stay alike.
		LevelFunctions.Add(New MELLANIAFunction("LoadP3DFile", {New MELLANIAFunction.Parameter("Filepath", True), New MELLANIAFunction.Parameter("Allocator", False, {"GMA_DEFAULT", "GMA_TEMP", "GMA_PERSISTENT", "GMA_LEVEL", "GMA_LEVEL_MOVIE", "GMA_LEVEL_FE", "GMA_LEVEL_ZONE", "GMA_LEVEL_OTHER", "GMA_LEVEL_HUD", "GMA_LEVEL_MISSION", "GMA_LEVEL_AUDIO", "GMA_DEBUG", "GMA_SPECIAL"}), New MELLANIAFunction.Parameter("Slot", False, {"Global"})}, {"Level Setup"}, "LoadP3DFile({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("PreallocateActors", {New MELLANIAFunction.Parameter("Actor Name", True, {"beecamera", "spaceship"}), New MELLANIAFunction.Parameter("Amount", True, {"1", "2", "3"})}, {"Actors"}, "PreallocateActors({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetActorRotationSpeed", {New MELLANIAFunction.Parameter("Actor Name", True, {"beecamera"}), New MELLANIAFunction.Parameter("Rotation Speed", True)}, {"Actors"}, "SetActorRotationSpeed({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetBonusMissionDialoguePos", {New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"}), New MELLANIAFunction.Parameter("Player Locator Name", True), New MELLANIAFunction.Parameter("NPC Locator Name", True), New MELLANIAFunction.Parameter("Car Locator Name", False)}, {"Bonus Mission"}, "SetBonusMissionDialoguePos({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetCamBestSide", {New MELLANIAFunction.Parameter("Cam Name", True), New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"})}, {"Dialogue", "Bonus Mission"}, "SetCamBestSide({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetCoinDrawable", {New MELLANIAFunction.Parameter("Drawable Name", True, {"coinShape_000"})}, {"Level Setup"}, "SetCoinDrawable({params});", ""))
		' The level version of SetConversationCam adds a Bonus Mission parameter after Index and
		' Type. The mission version declares only the first two.
		LevelFunctions.Add(New MELLANIAFunction("SetConversationCam", {New MELLANIAFunction.Parameter("Index", True), New MELLANIAFunction.Parameter("Type", True, {"pc_near", "pc_far", "npc_near", "npc_far"}), New MELLANIAFunction.Parameter("Bonus Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1"})}, {"Dialogue", "Bonus Mission"}, "SetConversationCam({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetHitAndRunDecay", {New MELLANIAFunction.Parameter("Decay Speed", True)}, {"Level Setup", "Hit and Run"}, "SetHitAndRunDecay({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetNumChaseCars", {New MELLANIAFunction.Parameter("# Cars", True, {"1", "2", "3", "4", "5"})}, {"Level Setup", "Hit and Run"}, "SetNumChaseCars({params});", ""))
		' SetParticleTexture offers seven index strings, 0 to 6, but only five texture names. The
		' two arrays are independent and are not paired by position.
		LevelFunctions.Add(New MELLANIAFunction("SetParticleTexture", {New MELLANIAFunction.Parameter("Index", True, {"0", "1", "2", "3", "4", "5", "6"}), New MELLANIAFunction.Parameter("Texture Name", True, {"scratch2.bmp", "spark4.bmp", "cloud.tga", "star.tga", "halo.bmp"})}, {"Level Setup"}, "SetParticleTexture({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetPostLevelFMV", {New MELLANIAFunction.Parameter("FMV File", True)}, {"Level Setup"}, "SetPostLevelFMV({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetProjectileStats", {New MELLANIAFunction.Parameter("Projectile Name", True, {"waspray"}), New MELLANIAFunction.Parameter("Unknown 1", True), New MELLANIAFunction.Parameter("Unknown 2", True)}, {"Actors"}, "SetProjectileStats({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetStatepropShadow", {New MELLANIAFunction.Parameter("Drawable Name", True), New MELLANIAFunction.Parameter("Old Billboard Quad Group", True)}, {"Level Setup"}, "SetStatepropShadow({params});", ""))
		' SuppressDriver ends the alphabetical block of level entries. The level entries in the
		' Uncertain - Level block are added only after the mission, rewards and CON lists are
		' built, so they land at the end of LevelFunctions, out of alphabetical order.
		LevelFunctions.Add(New MELLANIAFunction("SuppressDriver", {New MELLANIAFunction.Parameter("Character Name", True)}, {"Level Setup"}, "SuppressDriver({params});", ""))

		'Mission
		MissionFunctions.Add(New MELLANIAFunction("ActivateTrigger", {New MELLANIAFunction.Parameter("Required 1", True)}, {"Stage"}, "ActivateTrigger({params});", ""))
		' The Behaviour values include NULL as a literal four-letter string, alongside the named
		' behaviours.
		MissionFunctions.Add(New MELLANIAFunction("ActivateVehicle", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Locator", True), New MELLANIAFunction.Parameter("Behaviour", True, {"NULL", "chase", "evade", "race", "target", "waypoint"}), New MELLANIAFunction.Parameter("Driver", False)}, {"Stage", "Vehicles"}, "ActivateVehicle({params});", ""))
		' Several names also exist in the level list: AddAmbientNpcAnimation,
		' AddAmbientPcAnimation, SetCamBestSide, SetConversationCam, InitLevelPlayerVehicle,
		' LoadDisposableCar and LoadP3DFile. Each list holds its own definition. The mission
		' versions of the animation and camera calls omit the Bonus Mission parameter that the
		' level versions declare.
		MissionFunctions.Add(New MELLANIAFunction("AddAmbientNpcAnimation", {New MELLANIAFunction.Parameter("Animation Name", True)}, {"Stage", "Dialogue"}, "AddAmbientNpcAnimation({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddAmbientPcAnimation", {New MELLANIAFunction.Parameter("Animation Name", True)}, {"Stage", "Dialogue"}, "AddAmbientPcAnimation({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddCollectible", {New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Drawable Name", False), New MELLANIAFunction.Parameter("Conversation Name", False), New MELLANIAFunction.Parameter("NPC Name", False)}, {"Stage", "Objective"}, "AddCollectible({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddCollectibleStateProp", {New MELLANIAFunction.Parameter("Drawable Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Radius", True)}, {"Mission Setup", "Stage"}, "AddCollectibleStateProp({params});", ""))
		' AddCondition opens a block closed by CloseCondition, which also appears alone further
		' down. Its Type array is a flat list of condition keywords, and the second parameter
		' passes False.
		MissionFunctions.Add(New MELLANIAFunction("AddCondition", {New MELLANIAFunction.Parameter("Type", True, {"damage", "followdistance", "keepbarrel", "outofbounds", "outofvehicle", "position", "race", "timeout", "carryingspcollectible", "getcollectibles", "hitandruncought", "invalid", "leaveinterior", "notabducted", "playerhit", "collectcoins", "collectwrench", "destroycars", "hitandrun", "hitandruncaught", "hitandrunlost", "hitandrunrage", "hitpeds", "insidetrigger", "outsidetrigger", "jump", "maintainspeed", "spring"}), New MELLANIAFunction.Parameter("Keepbarrel Fail Stage Count", False)}, {"Stage", "Condition"}, "AddCondition({params});" & Environment.NewLine & vbTab, "CloseCondition();"))
		MissionFunctions.Add(New MELLANIAFunction("AddDriver", {New MELLANIAFunction.Parameter("Driver Name", True), New MELLANIAFunction.Parameter("Car Name", True)}, {"Stage", "Objective", "Vehicles"}, "AddDriver({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddNPC", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Interior Name", False)}, {"Stage", "Objective"}, "AddNPC({params});", ""))
		' AddObjective's second and third parameters offer overlapping value arrays: the second
		' adds gamble in front of the five road-arrow choices that the third offers. Both pass
		' False, and the objective block is closed by CloseObjective.
		MissionFunctions.Add(New MELLANIAFunction("AddObjective", {New MELLANIAFunction.Parameter("Type", True, {"dummy", "goto", "delivery", "follow", "destroy", "race", "losetail", "talkto", "dialogue", "getin", "dump", "fmv", "interior", "coins", "destroyboss", "loadvehicle", "pickupitem", "timer", "buycar", "buyskin", "gooutside", "camera", "collectcoins", "collectwrench", "completedwasps", "destroycars", "hitandrun", "hitandruncaught", "hitandrunlost", "hitandrunrage", "hitpeds", "insidetrigger", "outsidetrigger", "jump", "reachspeed", "spring"}), New MELLANIAFunction.Parameter("Road Arrows / Race Type", False, {"gamble", "neither", "nearest road", "both", "nearest here", "intersection"}), New MELLANIAFunction.Parameter("Road Arrows", False, {"neither", "nearest road", "both", "nearest here", "intersection"})}, {"Stage", "Objective"}, "AddObjective({params});" & Environment.NewLine & vbTab, "CloseObjective();"))
		MissionFunctions.Add(New MELLANIAFunction("AddObjectiveNPCWaypoint", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True)}, {"Stage", "Objective"}, "AddObjectiveNPCWaypoint({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddSafeZone", {New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Radius", True)}, {"Stage", "Objective"}, "AddSafeZone({params});", ""))
		' All three AddStage parameters pass False, and the block it opens is closed by
		' CloseStage, which is also its own entry.
		MissionFunctions.Add(New MELLANIAFunction("AddStage", {New MELLANIAFunction.Parameter("Index", False, {"locked", "final"}), New MELLANIAFunction.Parameter("Type", False, {"car", "skin", "final"}), New MELLANIAFunction.Parameter("Car/Skin Name", False)}, {"Stage"}, "AddStage({params});" & Environment.NewLine & vbTab, "CloseStage();"))
		MissionFunctions.Add(New MELLANIAFunction("AddStageCharacter", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("DynaLoad Data", True), New MELLANIAFunction.Parameter("Car Name", False), New MELLANIAFunction.Parameter("Car Locator Name", False)}, {"Stage", "Objective"}, "AddStageCharacter({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddStageMusicChange", {}, {"Stage"}, "AddStageMusicChange();", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddStageTime", {New MELLANIAFunction.Parameter("Time", True)}, {"Stage"}, "AddStageTime({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddStageVehicle", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("AI Type", True, {"NULL", "target", "race", "evade", "waypoint"}), New MELLANIAFunction.Parameter("CON File", False), New MELLANIAFunction.Parameter("Driver Name", False)}, {"Stage", "Objective", "Vehicles"}, "AddStageVehicle({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddStageWaypoint", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Stage"}, "AddStageWaypoint({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddToCountdownSequence", {New MELLANIAFunction.Parameter("Text", True), New MELLANIAFunction.Parameter("Duration (ms)", False)}, {"Stage"}, "AddToCountdownSequence({params});", ""))
		' Yes/no values are spelled differently from entry to entry. Here and in ShowHUD they are
		' true and false, while entries such as AmbientAnimationRandomize and the CON setters use
		' 0 and 1. The strings are kept exactly as written.
		MissionFunctions.Add(New MELLANIAFunction("AllowMissionAbort", {New MELLANIAFunction.Parameter("Allow Mission Abort", True, {"true", "false"})}, {"Stage"}, "AllowMissionAbort({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AllowRockOut", {}, {"Stage"}, "AllowRockOut();", ""))
		MissionFunctions.Add(New MELLANIAFunction("AmbientAnimationRandomize", {New MELLANIAFunction.Parameter("PC/NPC", True, {"0", "1"}), New MELLANIAFunction.Parameter("Non-Random/Random", True, {"0", "1"})}, {"Stage", "Objective"}, "AmbientAnimationRandomize({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AttachStatePropCollectible", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Drawable Name", True)}, {"Stage", "Objective"}, "AttachStatePropCollectible({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("BindCollectibleTo", {New MELLANIAFunction.Parameter("Collectible Index", True), New MELLANIAFunction.Parameter("Waypoint Index", True)}, {"Stage", "Objective"}, "BindCollectibleTo({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("ClearTrafficForStage", {}, {"Stage"}, "ClearTrafficForStage();", ""))
		MissionFunctions.Add(New MELLANIAFunction("CloseCondition", {}, {"Stage", "Condition"}, "CloseCondition();", ""))
		MissionFunctions.Add(New MELLANIAFunction("CloseObjective", {}, {"Stage", "Objective"}, "CloseObjective();", ""))
		MissionFunctions.Add(New MELLANIAFunction("CloseStage", {}, {"Stage"}, "CloseStage();", ""))
		' CloseMission shares the Mission Setup category with SelectMission, whose block it
		' closes.
		MissionFunctions.Add(New MELLANIAFunction("CloseMission", {}, {"Mission Setup"}, "CloseMission();", ""))
		MissionFunctions.Add(New MELLANIAFunction("DisableHitAndRun", {}, {"Stage"}, "DisableHitAndRun();", ""))
		MissionFunctions.Add(New MELLANIAFunction("EnableHitAndRun", {}, {"Stage"}, "EnableHitAndRun();", ""))
		MissionFunctions.Add(New MELLANIAFunction("GoToPsScreenWhenDone", {}, {"Stage"}, "GoToPsScreenWhenDone();", ""))
		MissionFunctions.Add(New MELLANIAFunction("InitLevelPlayerVehicle", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Type", True, {"DEFAULT", "OTHER"}), New MELLANIAFunction.Parameter("CON File", False)}, {"Mission Setup"}, "InitLevelPlayerVehicle({params});", ""))
		' The middle parameter here is labelled CON Name, while the level list's LoadDisposableCar
		' labels the same position CON File. The labels are independent strings.
		MissionFunctions.Add(New MELLANIAFunction("LoadDisposableCar", {New MELLANIAFunction.Parameter("Filepath", True), New MELLANIAFunction.Parameter("CON Name", True), New MELLANIAFunction.Parameter("Type", True, {"AI", "OTHER", "DEFAULT"})}, {"Mission Setup", "Vehicles"}, "LoadDisposableCar({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("LoadP3DFile", {New MELLANIAFunction.Parameter("Filepath", True), New MELLANIAFunction.Parameter("Allocator", False, {"GMA_DEFAULT", "GMA_TEMP", "GMA_PERSISTENT", "GMA_LEVEL", "GMA_LEVEL_MOVIE", "GMA_LEVEL_FE", "GMA_LEVEL_ZONE", "GMA_LEVEL_OTHER", "GMA_LEVEL_HUD", "GMA_LEVEL_MISSION", "GMA_LEVEL_AUDIO", "GMA_DEBUG", "GMA_SPECIAL"}), New MELLANIAFunction.Parameter("Slot", False, {"Global"})}, {"Mission Setup"}, "LoadP3DFile({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("MustActionTrigger", {}, {"Stage"}, "MustActionTrigger();", ""))
		MissionFunctions.Add(New MELLANIAFunction("NoTrafficForStage", {}, {"Stage"}, "NoTrafficForStage();", ""))
		' Car Name offers the single value current, which recurs in SetCondTargetVehicle and
		' SetObjTargetVehicle.
		MissionFunctions.Add(New MELLANIAFunction("PlacePlayerCar", {New MELLANIAFunction.Parameter("Car Name", True, {"current"}), New MELLANIAFunction.Parameter("Locator Name", True)}, {"Mission Setup", "Stage"}, "PlacePlayerCar({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("PutMFPlayerInCar", {}, {"Stage"}, "PutMFPlayerInCar();", ""))
		' The upper-case name RESET_TO_HERE is stored and written exactly as given, including in
		' its call text.
		MissionFunctions.Add(New MELLANIAFunction("RESET_TO_HERE", {}, {"Stage"}, "RESET_TO_HERE();", ""))
		MissionFunctions.Add(New MELLANIAFunction("RemoveDriver", {New MELLANIAFunction.Parameter("Character NAme", True)}, {"Stage", "Objective"}, "RemoveDriver({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("RemoveNPC", {New MELLANIAFunction.Parameter("Character Name", True)}, {"Stage"}, "RemoveNPC({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("ResetHitAndRun", {}, {"Stage", "Hit and Run"}, "ResetHitAndRun();", ""))
		' SelectMission offers 23 strings: the five bonus-mission names, m0 to m8, and m0sd to
		' m8sd. It opens a block whose closing text, CloseMission, is also listed alone earlier in
		' this list.
		MissionFunctions.Add(New MELLANIAFunction("SelectMission", {New MELLANIAFunction.Parameter("Mission", True, {"sr1", "sr2", "sr3", "gr1", "bm1", "m0", "m1", "m2", "m3", "m4", "m5", "m6", "m7", "m8", "m0sd", "m1sd", "m2sd", "m3sd", "m4sd", "m5sd", "m6sd", "m7sd", "m8sd"})}, {"Mission Setup"}, "SelectMission({params});" & Environment.NewLine & vbTab, "CloseMission();"))
		MissionFunctions.Add(New MELLANIAFunction("SetAnimCamMulticontName", {New MELLANIAFunction.Parameter("Camera Name", True)}, {"Mission Setup"}, "SetAnimCamMulticontName({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetAnimatedCameraName", {New MELLANIAFunction.Parameter("Camera Name", True)}, {"Mission Setup"}, "SetAnimatedCameraName({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCamBestSide", {New MELLANIAFunction.Parameter("Cam Name", True)}, {"Stage", "Dialogue"}, "SetCamBestSide({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCharacterToHide", {New MELLANIAFunction.Parameter("Character Name", True)}, {"Stage"}, "SetCharacterToHide({params});", ""))
		' Races is a further category label, shared by the fee, lap, par-time, position and
		' countdown entries, always alongside Stage or Mission Setup.
		MissionFunctions.Add(New MELLANIAFunction("SetCoinFee", {New MELLANIAFunction.Parameter("Fee", True)}, {"Stage", "Objective", "Races"}, "SetCoinFee({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCollectibleEffect", {New MELLANIAFunction.Parameter("Effect Name", True, {"wrench_collect"})}, {"Stage", "Objective"}, "SetCollectibleEffect({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCompletionDialog", {New MELLANIAFunction.Parameter("Conversation Name", True), New MELLANIAFunction.Parameter("NPC Name", False)}, {"Stage"}, "SetCompletionDialog({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondMinHealth", {New MELLANIAFunction.Parameter("Min Health", True)}, {"Stage", "Condition"}, "SetCondMinHealth({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondTargetVehicle", {New MELLANIAFunction.Parameter("Car Name", True, {"current"})}, {"Stage", "Condition"}, "SetCondTargetVehicle({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondTime", {New MELLANIAFunction.Parameter("Time (ms)", True)}, {"Stage", "Condition"}, "SetCondTime({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetConditionPosition", {New MELLANIAFunction.Parameter("Position", True)}, {"Stage", "Condition", "Races"}, "SetConditionPosition({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetConversationCam", {New MELLANIAFunction.Parameter("Index", True), New MELLANIAFunction.Parameter("Type", True, {"pc_near", "pc_far", "npc_near", "npc_far"})}, {"Stage", "Dialogue"}, "SetConversationCam({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetDemoLoopTime", {New MELLANIAFunction.Parameter("Loop Time", True)}, {"Stage", "Demo"}, "SetDemoLoopTime({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetDestination", {New MELLANIAFunction.Parameter("Locator Name", True), New MELLANIAFunction.Parameter("Drawable Name", False), New MELLANIAFunction.Parameter("Unknown 1", False)}, {"Stage", "Objective"}, "SetDestination({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetDialogueInfo", {New MELLANIAFunction.Parameter("Character 1 Name", True), New MELLANIAFunction.Parameter("Character 2 Name", True), New MELLANIAFunction.Parameter("Conversation Name", True), New MELLANIAFunction.Parameter("Unknown 1", True)}, {"Stage", "Objective", "Dialogue"}, "SetDialogueInfo({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetDialoguePositions", {New MELLANIAFunction.Parameter("Player Locator Name", True), New MELLANIAFunction.Parameter("NPC Locator Name", True), New MELLANIAFunction.Parameter("Car Locator Name", False), New MELLANIAFunction.Parameter("Unknown 1", False)}, {"Stage", "Objective", "Dialogue"}, "SetDialoguePositions({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetDurationTime", {New MELLANIAFunction.Parameter("Duration (seconds)", True)}, {"Stage", "Objective"}, "SetDurationTime({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetDynaLoadData", {New MELLANIAFunction.Parameter("DynaLoad Data", True), New MELLANIAFunction.Parameter("Interior Name", False)}, {"Mission Setup"}, "SetDynaLoadData({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetFMVInfo", {New MELLANIAFunction.Parameter("FMV File", True), New MELLANIAFunction.Parameter("Type", False, {"stopmusic"})}, {"Stage", "Objective"}, "SetFMVInfo({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetFadeOut", {New MELLANIAFunction.Parameter("Duration", True)}, {"Stage"}, "SetFadeOut({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetFollowDistances", {New MELLANIAFunction.Parameter("Min", True), New MELLANIAFunction.Parameter("Max", True)}, {"Stage", "Condition"}, "SetFollowDistances({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetForcedCar", {}, {"Mission Setup"}, "SetForcedCar();", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetGameOver", {}, {"Stage"}, "SetGameOver();", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetHUDIcon", {New MELLANIAFunction.Parameter("Icon Name", True)}, {"Stage"}, "SetHUDIcon({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetInitialWalk", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Mission Setup"}, "SetInitialWalk({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetIrisWipe", {New MELLANIAFunction.Parameter("Duration", True)}, {"Stage"}, "SetIrisWipe({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetLevelOver", {}, {"Stage"}, "SetLevelOver();", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetMaxTraffic", {New MELLANIAFunction.Parameter("Max Traffic", True, {"1", "2", "3", "4", "5"})}, {"Stage"}, "SetMaxTraffic({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetMissionResetPlayerInCar", {New MELLANIAFunction.Parameter("Car Locator Name", True)}, {"Mission Setup"}, "SetMissionResetPlayerInCar({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetMissionResetPlayerOutCar", {New MELLANIAFunction.Parameter("Player Locator Name", True), New MELLANIAFunction.Parameter("Car Locator Name", True)}, {"Mission Setup"}, "SetMissionResetPlayerOutCar({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetMissionStartCameraName", {New MELLANIAFunction.Parameter("Camera Name", True)}, {"Mission Setup"}, "SetMissionStartCameraName({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetMissionStartMulticontName", {New MELLANIAFunction.Parameter("Camera Name", True)}, {"Mission Setup"}, "SetMissionStartMulticontName({params});", ""))
		' SetMusicState offers mission names written as Mission 0 to Mission 8, with a space,
		' unlike the m0 to m8 form used elsewhere. Stage has no value array.
		MissionFunctions.Add(New MELLANIAFunction("SetMusicState", {New MELLANIAFunction.Parameter("Mission", True, {"Mission 0", "Mission 1", "Mission 2", "Mission 3", "Mission 4", "Mission 5", "Mission 6", "Mission 7", "Mission 8"}), New MELLANIAFunction.Parameter("Stage", True)}, {"Stage"}, "SetMusicState({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetNumValidFailureHints", {New MELLANIAFunction.Parameter("# Hints", True)}, {"Mission Setup"}, "SetNumValidFailureHints({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjDistance", {New MELLANIAFunction.Parameter("Distance", True)}, {"Stage", "Objective"}, "SetObjDistance({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjTargetBoss", {New MELLANIAFunction.Parameter("Boss Name", True)}, {"Stage", "Objective"}, "SetObjTargetBoss({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjTargetVehicle", {New MELLANIAFunction.Parameter("Car Name", True, {"current"})}, {"Stage", "Objective"}, "SetObjTargetVehicle({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetParTime", {New MELLANIAFunction.Parameter("Par Time", True)}, {"Stage", "Objective", "Races"}, "SetParTime({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetPickupTarget", {New MELLANIAFunction.Parameter("State Prop Name", True)}, {"Stage", "Objective"}, "SetPickupTarget({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetPresentationBitmap", {New MELLANIAFunction.Parameter("Bitmap File", True)}, {"Stage"}, "SetPresentationBitmap({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetRaceEnteryFee", {New MELLANIAFunction.Parameter("Entery Fee", True)}, {"Stage", "Races"}, "SetRaceEnteryFee({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetRaceLaps", {New MELLANIAFunction.Parameter("# Laps", True)}, {"Stage", "Objective", "Races"}, "SetRaceLaps({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetRespawnRate", {New MELLANIAFunction.Parameter("Collectible", True, {"wrench", "wasp", "nitro"}), New MELLANIAFunction.Parameter("Respawn Time (seconds)", True)}, {"Mission Setup"}, "SetRespawnRate({params});", ""))
		' Parameter labels may be long descriptive phrases, and the label text is stored exactly
		' as written.
		MissionFunctions.Add(New MELLANIAFunction("SetStageAIRaceCatchupParams", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Along-Road Distance From Player To Enable Catchup", True), New MELLANIAFunction.Parameter("Ahead Of Player Speed Multiplier", True), New MELLANIAFunction.Parameter("Close To Player Speed Multiplier", True), New MELLANIAFunction.Parameter("Behind Player Speed Multiplier", True)}, {"Stage", "Vehicles"}, "SetStageAIRaceCatchupParams({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageAITargetCatchupParams", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Distance For No Catchup", True), New MELLANIAFunction.Parameter("Distance To Apply Catchup", True)}, {"Stage", "Vehicles"}, "SetStageAITargetCatchupParams({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageMessageIndex", {New MELLANIAFunction.Parameter("Message Index", True), New MELLANIAFunction.Parameter("Type", False, {"end"})}, {"Stage"}, "SetStageMessageIndex({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageMusicAlwaysOn", {}, {"Stage"}, "SetStageMusicAlwaysOn();", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageTime", {New MELLANIAFunction.Parameter("Time (seconds)", True)}, {"Stage"}, "SetStageTime({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetSwapDefaultCarLocator", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Stage"}, "SetSwapDefaultCarLocator({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetSwapForcedCarLocator", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Stage"}, "SetSwapForcedCarLocator({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetSwapPlayerLocator", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Stage"}, "SetSwapPlayerLocator({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetTalkToTarget", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Type", False, {"0", "1"}), New MELLANIAFunction.Parameter("Height Offset", False), New MELLANIAFunction.Parameter("Radius", False)}, {"Stage", "Objective", "Dialogue"}, "SetTalkToTarget({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetVehicleAIParams", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Min", True), New MELLANIAFunction.Parameter("Max", True)}, {"Stage", "Vehicles"}, "SetVehicleAIParams({params});", ""))
		' ShowHUD is one of the true and false entries, and it is filed under Mission Setup only.
		MissionFunctions.Add(New MELLANIAFunction("ShowHUD", {New MELLANIAFunction.Parameter("Show HUD", True, {"true", "false"})}, {"Mission Setup"}, "ShowHUD({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("ShowStageComplete", {}, {"Stage"}, "ShowStageComplete();", ""))
		MissionFunctions.Add(New MELLANIAFunction("StageStartMusicEvent", {New MELLANIAFunction.Parameter("Music Name", True)}, {"Stage"}, "StageStartMusicEvent({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("StartCountdown", {New MELLANIAFunction.Parameter("Name", True), New MELLANIAFunction.Parameter("Dialogue Character Name", False)}, {"Stage", "Races"}, "StartCountdown({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("StayInBlack", {}, {"Stage"}, "StayInBlack();", ""))
		MissionFunctions.Add(New MELLANIAFunction("StreetRacePropsLoad", {New MELLANIAFunction.Parameter("DynaLoad Data", True)}, {"Mission Setup", "Races"}, "StreetRacePropsLoad({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("StreetRacePropsUnload", {New MELLANIAFunction.Parameter("DynaLoad Data", True)}, {"Mission Setup", "Races"}, "StreetRacePropsUnload({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SwapInDefaultCar", {}, {"Stage"}, "SwapInDefaultCar();", ""))
		MissionFunctions.Add(New MELLANIAFunction("TurnGotoDialogOff", {}, {"Stage"}, "TurnGotoDialogOff();", ""))
		MissionFunctions.Add(New MELLANIAFunction("UseElapsedTime", {}, {"Stage"}, "UseElapsedTime();", ""))
		' UsePedGroup is the last alphabetical mission entry. The Uncertain - Mission entries are
		' appended after the rewards and CON lists are filled.
		MissionFunctions.Add(New MELLANIAFunction("UsePedGroup", {New MELLANIAFunction.Parameter("Group Index", True)}, {"Mission Setup"}, "UsePedGroup({params});", ""))
		
		'Rewards
		RewardsFunctions.Add(New MELLANIAFunction("BindReward", {New MELLANIAFunction.Parameter("Name", True), New MELLANIAFunction.Parameter("Filepath", True), New MELLANIAFunction.Parameter("Reward Type", True, {"car", "skin"}), New MELLANIAFunction.Parameter("Quest Type", True, {"defaultcar", "defaultskin", "bonusmission", "streetrace", "forsale"}), New MELLANIAFunction.Parameter("Level", True, {"1", "2", "3", "4", "5", "6", "7"}), New MELLANIAFunction.Parameter("Coin Cost", False), New MELLANIAFunction.Parameter("Seller", False)}, {}, "BindReward({params});", ""))
		RewardsFunctions.Add(New MELLANIAFunction("SetCarAttributes", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Top Speed", True), New MELLANIAFunction.Parameter("Acceleration", True), New MELLANIAFunction.Parameter("Toughness", True), New MELLANIAFunction.Parameter("Handling", True)}, {}, "SetCarAttributes({params});", ""))
		' The Level value array, 1 to 7, is repeated in BindReward, SetTotalGags and
		' SetTotalWasps.
		RewardsFunctions.Add(New MELLANIAFunction("SetTotalGags", {New MELLANIAFunction.Parameter("Level", True, {"1", "2", "3", "4", "5", "6", "7"}), New MELLANIAFunction.Parameter("Gag Total", True)}, {}, "SetTotalGags({params});", ""))
		RewardsFunctions.Add(New MELLANIAFunction("SetTotalWasps", {New MELLANIAFunction.Parameter("Level", True, {"1", "2", "3", "4", "5", "6", "7"}), New MELLANIAFunction.Parameter("Wasp Total", True)}, {}, "SetTotalWasps({params});", ""))

		'CON
		CONFunctions.Add(New MELLANIAFunction("SetAllowSeatSlide", {New MELLANIAFunction.Parameter("Allow Seat Slide", True, {"0", "1"})}, {}, "SetAllowSeatSlide({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetBrakeScale", {New MELLANIAFunction.Parameter("Brake Scale", True)}, {}, "SetBrakeScale({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetBurnoutRange", {New MELLANIAFunction.Parameter("Burnout Range", True)}, {}, "SetBurnoutRange({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetCMOffsetX", {New MELLANIAFunction.Parameter("CM Offset X", True)}, {}, "SetCMOffsetX({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetCMOffsetY", {New MELLANIAFunction.Parameter("CM Offset Y", True)}, {}, "SetCMOffsetY({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetCMOffsetZ", {New MELLANIAFunction.Parameter("CM Offset Z", True)}, {}, "SetCMOffsetZ({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetCharacterScale", {New MELLANIAFunction.Parameter("Character Scale", True)}, {}, "SetCharacterScale({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetCharactersVisible", {New MELLANIAFunction.Parameter("Characters Visible", True, {"0", "1"})}, {}, "SetCharactersVisible({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetDamperC", {New MELLANIAFunction.Parameter("Damper C", True)}, {}, "SetDamperC({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetDonutTorque", {New MELLANIAFunction.Parameter("Donut Torque", True)}, {}, "SetDonutTorque({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetDriver", {New MELLANIAFunction.Parameter("Driver", True)}, {}, "SetDriver({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetEBrakeEffect", {New MELLANIAFunction.Parameter("E-Brake Effect", True)}, {}, "SetEBrakeEffect({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetGamblingOdds", {New MELLANIAFunction.Parameter("Gambling Odds", True)}, {}, "SetGamblingOdds({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetGasScale", {New MELLANIAFunction.Parameter("Gas Scale", True)}, {}, "SetGasScale({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetGasScaleSpeedThreshold", {New MELLANIAFunction.Parameter("Gas Scale Speed Threshold", True)}, {}, "SetGasScaleSpeedThreshold({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetHasDoors", {New MELLANIAFunction.Parameter("Has Doors", True, {"0", "1"})}, {}, "SetHasDoors({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetHighRoof", {New MELLANIAFunction.Parameter("High Roof", True, {"0", "1"})}, {}, "SetHighRoof({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetHighSpeedGasScale", {New MELLANIAFunction.Parameter("High-Speed Gas Scale", True)}, {}, "SetHighSpeedGasScale({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetHighSpeedSteeringDrop", {New MELLANIAFunction.Parameter("High Speed Steering Drop", True)}, {}, "SetHighSpeedSteeringDrop({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetHitPoints", {New MELLANIAFunction.Parameter("Hit Points", True)}, {}, "SetHitPoints({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetIrisTransition", {New MELLANIAFunction.Parameter("Iris Transition", True, {"0", "1"})}, {}, "SetIrisTransition({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetMass", {New MELLANIAFunction.Parameter("Mass", True)}, {}, "SetMass({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetMaxSpeedBurstTime", {New MELLANIAFunction.Parameter("Max Speed Burst Time", True)}, {}, "SetMaxSpeedBurstTime({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetMaxWheelTurnAngle", {New MELLANIAFunction.Parameter("Max Wheel Turn Angle", True)}, {}, "SetMaxWheelTurnAngle({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetNormalSteering", {New MELLANIAFunction.Parameter("Normal Steering", True)}, {}, "SetNormalSteering({params});", ""))
		' SetShadowAdjustments is the one core CON entry with several parameters: eight, in X and
		' Y pairs from Front to Back.
		CONFunctions.Add(New MELLANIAFunction("SetShadowAdjustments", {New MELLANIAFunction.Parameter("Front X", True), New MELLANIAFunction.Parameter("Front Y", True), New MELLANIAFunction.Parameter("Mid-Front X", True), New MELLANIAFunction.Parameter("Mid-Front Y", True), New MELLANIAFunction.Parameter("Mid-Back X", True), New MELLANIAFunction.Parameter("Mid-Back Y", True), New MELLANIAFunction.Parameter("Back X", True), New MELLANIAFunction.Parameter("Back Y", True)}, {}, "SetShadowAdjustments({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetShininess", {New MELLANIAFunction.Parameter("Shininess", True)}, {}, "SetShininess({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSlipEffectNoEBrake", {New MELLANIAFunction.Parameter("Slip Effect No E-Brake", True)}, {}, "SetSlipEffectNoEBrake({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSlipGasScale", {New MELLANIAFunction.Parameter("Slip Gas Scale", True)}, {}, "SetSlipGasScale({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSlipSteering", {New MELLANIAFunction.Parameter("Slip Steering", True)}, {}, "SetSlipSteering({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSlipSteeringNoEBrake", {New MELLANIAFunction.Parameter("Slip Steering No E-Brake", True)}, {}, "SetSlipSteeringNoEBrake({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSpringK", {New MELLANIAFunction.Parameter("Spring K", True)}, {}, "SetSpringK({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSuspensionLimit", {New MELLANIAFunction.Parameter("Suspension Limit", True)}, {}, "SetSuspensionLimit({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetSuspensionYOffset", {New MELLANIAFunction.Parameter("Suspension Y Offset", True)}, {}, "SetSuspensionYOffset({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetTireGrip", {New MELLANIAFunction.Parameter("Tire Grip", True)}, {}, "SetTireGrip({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetTopSpeedKmh", {New MELLANIAFunction.Parameter("Top Speed Kmh", True)}, {}, "SetTopSpeedKmh({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetWeebleOffset", {New MELLANIAFunction.Parameter("Weeble Offset", True)}, {}, "SetWeebleOffset({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetWheelieOffsetY", {New MELLANIAFunction.Parameter("Wheelie Offset Y", True)}, {}, "SetWheelieOffsetY({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetWheelieOffsetZ", {New MELLANIAFunction.Parameter("Wheelie Offset Z", True)}, {}, "SetWheelieOffsetZ({params});", ""))
		' SetWheelieRange ends the alphabetical core CON block. SetWheelieOffsetX is added later
		' with the uncertain CON entries, apart from its Y and Z siblings.
		CONFunctions.Add(New MELLANIAFunction("SetWheelieRange", {New MELLANIAFunction.Parameter("Wheelie Range", True)}, {}, "SetWheelieRange({params});", ""))

		'Uncertain - Level
		LevelFunctions.Add(New MELLANIAFunction("AddParkedCar", {New MELLANIAFunction.Parameter("Car Name", True)}, {"Additional Script Functionality", "Level Setup"}, "AddParkedCar({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetCarChangeHitAndRunChange", {New MELLANIAFunction.Parameter("Change Amount", True)}, {"Additional Script Functionality", "Level Setup"}, "SetCarChangeHitAndRunChange({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetHitAndRunDecayHitAndRun", {New MELLANIAFunction.Parameter("Decay Rate", True)}, {"Additional Script Functionality", "Level Setup"}, "SetHitAndRunDecayHitAndRun({params});", ""))
		LevelFunctions.Add(New MELLANIAFunction("SetHitAndRunFine", {New MELLANIAFunction.Parameter("Fine Amount", True)}, {"Additional Script Functionality", "Level Setup"}, "SetHitAndRunFine({params});", ""))

		'Uncertain - Mission
		MissionFunctions.Add(New MELLANIAFunction("SetHUDMapDrawable", {New MELLANIAFunction.Parameter("Drawable Name", True)}, {"Additional Script Functionality", "Mission Setup"}, "SetHUDMapDrawable({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetParkedCarsEnabled", {New MELLANIAFunction.Parameter("Parked Cars Enabled", True, {"0", "1"})}, {"Additional Script Functionality", "Mission Setup"}, "SetParkedCarsEnabled({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetPedsEnabled", {New MELLANIAFunction.Parameter("Peds Enabled", True, {"0", "1"})}, {"Additional Script Functionality", "Mission Setup"}, "SetPedsEnabled({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("UseTrafficGroup", {New MELLANIAFunction.Parameter("Group Index", True)}, {"Additional Script Functionality", "Mission Setup"}, "UseTrafficGroup({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("DisableTrigger", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Additional Script Functionality", "Stage"}, "DisableTrigger({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageAllowMissionCancel", {New MELLANIAFunction.Parameter("Allow Mission Cancel", True, {"0", "1"})}, {"Additional Script Functionality", "Stage"}, "SetStageAllowMissionCancel({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageCarChangeHitAndRunChange", {New MELLANIAFunction.Parameter("Change Amount", True)}, {"Additional Script Functionality", "Stage"}, "SetStageCarChangeHitAndRunChange({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageCharacterModel", {New MELLANIAFunction.Parameter("Model Name", True), New MELLANIAFunction.Parameter("Animation Set", False)}, {"Additional Script Functionality", "Stage"}, "SetStageCharacterModel({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStagePayout", {New MELLANIAFunction.Parameter("Coins", True)}, {"Additional Script Functionality", "Stage"}, "SetStagePayout({params});", ""))
		' Checkpoints is a further category label, used only by the checkpoint entries in this
		' block.
		MissionFunctions.Add(New MELLANIAFunction("CHECKPOINT_HERE", {}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "CHECKPOINT_HERE();", ""))
		' IfCurrentCheckpoint is the only block whose text uses braces instead of a closing call.
		' The opening text is IfCurrentCheckpoint(){ followed by a line break and a tab, and the
		' fifth argument is a lone }. It declares no parameters, so there is no {params} token.
		MissionFunctions.Add(New MELLANIAFunction("IfCurrentCheckpoint", {}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "IfCurrentCheckpoint()" & "{" & Environment.NewLine & vbTab, "}"))
		MissionFunctions.Add(New MELLANIAFunction("SetCheckpointResetPlayerInCar", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "SetCheckpointResetPlayerInCar({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCheckpointResetPlayerOutCar", {New MELLANIAFunction.Parameter("Player Locator Name", True), New MELLANIAFunction.Parameter("Car Locator Name", True)}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "SetCheckpointResetPlayerOutCar({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCheckpointDynaLoadData", {New MELLANIAFunction.Parameter("DynaLoad Data", True)}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "SetCheckpointDynaLoadData({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCheckpointPedGroup", {New MELLANIAFunction.Parameter("Group Index", True)}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "SetCheckpointPedGroup({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCheckpointTrafficGroup", {New MELLANIAFunction.Parameter("Group Index", True)}, {"Additional Script Functionality", "Stage", "Checkpoints"}, "SetCheckpointTrafficGroup({params});", ""))
		' SetHitAndRunDecayInterior is filed under Mission Setup and Hit and Run, while the
		' Stage-level decay entries below are filed under Stage and Hit and Run.
		MissionFunctions.Add(New MELLANIAFunction("SetHitAndRunDecayInterior", {New MELLANIAFunction.Parameter("Decay Rate", True)}, {"Additional Script Functionality", "Mission Setup", "Hit and Run"}, "SetHitAndRunDecayInterior({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("ResetStageHitAndRun", {}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "ResetStageHitAndRun();", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetNoHitAndRunMusicForStage", {}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetNoHitAndRunMusicForStage();", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageHitAndRun", {New MELLANIAFunction.Parameter("Value", True)}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetStageHitAndRun({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageHitAndRunDecay", {New MELLANIAFunction.Parameter("Decay Rate", True)}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetStageHitAndRunDecay({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageHitAndRunDecayHitAndRun", {New MELLANIAFunction.Parameter("Decay Rate", True)}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetStageHitAndRunDecayHitAndRun({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageHitAndRunDecayInterior", {New MELLANIAFunction.Parameter("Decay Rate", True)}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetStageHitAndRunDecayInterior({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageHitAndRunFine", {New MELLANIAFunction.Parameter("Fine", True)}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetStageHitAndRunFine({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageNumChaseCars", {New MELLANIAFunction.Parameter("# Cars", True, {"1", "2", "3", "4", "5"})}, {"Additional Script Functionality", "Stage", "Hit and Run"}, "SetStageNumChaseCars({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("ResetStageVehicleAbductable", {New MELLANIAFunction.Parameter("Car Name", True)}, {"Additional Script Functionality", "Stage", "Vehicles"}, "ResetStageVehicleAbductable({params});", ""))
		' The vehicle entries in this block offer true and false for their yes/no parameters,
		' unlike the 0 and 1 used by the uncertain Level and CON entries.
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleAbductable", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Abductable", True, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleAbductable({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleAllowSeatSlide", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Allow Seat Slide", True, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleAllowSeatSlide({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleNoDestroyedJumpOut", {New MELLANIAFunction.Parameter("Car Name", True)}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleNoDestroyedJumpOut({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleReset", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Reset", True, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleReset({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddStageVehicleCharacter", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Joint Name", False), New MELLANIAFunction.Parameter("Rotation", False)}, {"Additional Script Functionality", "Stage", "Vehicles"}, "AddStageVehicleCharacter({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("RemoveStageVehicleCharacter", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True)}, {"Additional Script Functionality", "Stage", "Vehicles"}, "RemoveStageVehicleCharacter({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleCharacterAnimation", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Animation Name", True), New MELLANIAFunction.Parameter("Bobbing", False, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleCharacterAnimation({params});", ""))
		' Direction offers eight strings in steps of 45 from 0 to 315. SetVehicleCharacterJumpOut
		' in the CON list repeats the same array.
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleCharacterJumpOut", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Direction", False, {"0", "45", "90", "135", "180", "225", "270", "315"})}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleCharacterJumpOut({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleCharacterScale", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Scale", True)}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleCharacterScale({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetStageVehicleCharacterVisible", {New MELLANIAFunction.Parameter("Car Name", True), New MELLANIAFunction.Parameter("Character Name", True)}, {"Additional Script Functionality", "Stage", "Vehicles"}, "SetStageVehicleCharacterVisible({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddObjTargetModel", {New MELLANIAFunction.Parameter("Model Name", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "AddObjTargetModel({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCollectibleSoundEffect", {New MELLANIAFunction.Parameter("Sound Name", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetCollectibleSoundEffect({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjCameraName", {New MELLANIAFunction.Parameter("Camera Name", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjCameraName({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjMulticontName", {New MELLANIAFunction.Parameter("Multicontroller Name", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjMulticontName({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjCanSkip", {New MELLANIAFunction.Parameter("Can Skip", True, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjCanSkip({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjDecay", {New MELLANIAFunction.Parameter("Rate", True), New MELLANIAFunction.Parameter("Delay", False)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjDecay({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjExplosion", {New MELLANIAFunction.Parameter("Explosion Index", True), New MELLANIAFunction.Parameter("Scale", True), New MELLANIAFunction.Parameter("Vertical Scale", False)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjExplosion({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjMessageIndex", {New MELLANIAFunction.Parameter("Message Index", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjMessageIndex({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjNoLetterbox", {New MELLANIAFunction.Parameter("No Letterbox", True, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjNoLetterbox({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjSound", {New MELLANIAFunction.Parameter("Sound Name", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjSound({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjSpeedKMH", {New MELLANIAFunction.Parameter("Speed (KMH)", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjSpeedKMH({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondThreshold", {New MELLANIAFunction.Parameter("Threshold", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetCondThreshold({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjTotal", {New MELLANIAFunction.Parameter("Total", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjTotal({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjTrigger", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjTrigger({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetObjUseCameraPosition", {New MELLANIAFunction.Parameter("Use Camera Position", True, {"true", "false"})}, {"Additional Script Functionality", "Stage", "Objective"}, "SetObjUseCameraPosition({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("AddCondTargetModel", {New MELLANIAFunction.Parameter("Model Name", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "AddCondTargetModel({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondDecay", {New MELLANIAFunction.Parameter("Rate", True), New MELLANIAFunction.Parameter("Delay", False)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondDecay({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondDelay", {New MELLANIAFunction.Parameter("Delay", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondDelay({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondDisplay", {New MELLANIAFunction.Parameter("Display Type", True, {"none", "fill", "midpoint"})}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondDisplay({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondMessageIndex", {New MELLANIAFunction.Parameter("Message Index", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondMessageIndex({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondSound", {New MELLANIAFunction.Parameter("Sound Name", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondSound({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondSpeedRangeKMH", {New MELLANIAFunction.Parameter("Lower Limit", True), New MELLANIAFunction.Parameter("Upper Limit", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondSpeedRangeKMH({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondThreshold", {New MELLANIAFunction.Parameter("Threshold", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondThreshold({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondTotal", {New MELLANIAFunction.Parameter("Total", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondTotal({params});", ""))
		MissionFunctions.Add(New MELLANIAFunction("SetCondTrigger", {New MELLANIAFunction.Parameter("Locator Name", True)}, {"Additional Script Functionality", "Stage", "Condition"}, "SetCondTrigger({params});", ""))

		'Uncertain - CON
		CONFunctions.Add(New MELLANIAFunction("AddVehicleCharacter", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Joint Name", False), New MELLANIAFunction.Parameter("Rotation", False)}, {"Additional Script Functionality"}, "AddVehicleCharacter({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("AddVehicleCharacterSuppressionCharacter", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Supression Character Name", True)}, {"Additional Script Functionality"}, "AddVehicleCharacterSuppressionCharacter({params});", ""))
		' SetConditionalParameter's labels use slashes to name two meanings per position. The
		' second and third parameters offer the same two values, level and vehicleHealth.
		CONFunctions.Add(New MELLANIAFunction("SetConditionalParameter", {New MELLANIAFunction.Parameter("Type", True, {"drawableVisibility", "hasDoors", "highRoof"}), New MELLANIAFunction.Parameter("Condition / Drawable Name", True, {"level", "vehicleHealth"}), New MELLANIAFunction.Parameter("Value 1 / Condition", True, {"level", "vehicleHealth"}), New MELLANIAFunction.Parameter("Value 2 / Value 1", False), New MELLANIAFunction.Parameter("Value 2", False)}, {"Additional Script Functionality"}, "SetConditionalParameter({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetVehicleCharacterAnimation", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Animation Name", True), New MELLANIAFunction.Parameter("Bobbing", False, {"false", "true"})}, {"Additional Script Functionality"}, "SetVehicleCharacterAnimation({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetVehicleCharacterJumpOut", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Direction", False, {"0", "45", "90", "135", "180", "225", "270", "315"})}, {"Additional Script Functionality"}, "SetVehicleCharacterJumpOut({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetVehicleCharacterScale", {New MELLANIAFunction.Parameter("Character Name", True), New MELLANIAFunction.Parameter("Scale", False)}, {"Additional Script Functionality"}, "SetVehicleCharacterScale({params});", ""))
		CONFunctions.Add(New MELLANIAFunction("SetVehicleCharacterVisible", {New MELLANIAFunction.Parameter("Character Name", True)}, {"Additional Script Functionality"}, "SetVehicleCharacterVisible({params});", ""))
		' SetWheelieOffsetX is the last entry added, so it ends CONFunctions.
		CONFunctions.Add(New MELLANIAFunction("SetWheelieOffsetX", {New MELLANIAFunction.Parameter("Wheelie Offset X", True)}, {"Additional Script Functionality"}, "SetWheelieOffsetX({params});", ""))
	End Sub

	''' <summary>
	''' Loads the settings from the settings file, or initializes a new instance of the Settings class if an error occurs.
	''' </summary>
	''' <returns>The loaded instance of the Settings class</returns>
	Public Shared Function Load() As Settings
		' s stays Nothing unless every statement in the Try finishes. The code after End Try uses
		' that to tell a good load from a failed one.
		Dim s As Settings = Nothing
		Try
			' sTemp is the object read from SettingsFile. An exception escaping this call skips
			' every repair below and goes straight to the Catch.
			Dim sTemp As Settings = XMLSettings.Load(Of Settings)(SettingsFile, True)
			' Windows reports (-32000, -32000) as the position of a minimized window. That saved
			' position is replaced with FrmMain's current location so the form does not reopen off
			' screen. Only a match on both coordinates triggers the swap.
			If sTemp.Location.X = -32000 AndAlso sTemp.Location.Y = -32000 Then sTemp.Location = FrmMain.Location

			'Patch for previous versions that didn't save with \r\n
			For Each mf As MELLANIAFunction In sTemp.LevelFunctions
				' The first Replace turns each CR LF into LF, and the second turns every LF back
				' into CR LF. This way existing pairs are not doubled into CR CR LF, and bare LFs
				' gain their CR. For example, A CR LF B LF C becomes A LF B LF C and then A CR LF
				' B CR LF C.
				mf.Prefix = mf.Prefix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
				' The Suffix gets the same two-step rewrite. Text already using only CR LF passes
				' through unchanged.
				mf.Suffix = mf.Suffix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
			Next
			' The mission, rewards and CON lists get the identical Prefix and Suffix rewrite, so
			' every definition from the file uses CR LF, as ResetFunctions builds them.
			For Each mf As MELLANIAFunction In sTemp.MissionFunctions
				mf.Prefix = mf.Prefix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
				mf.Suffix = mf.Suffix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
			Next
			For Each mf As MELLANIAFunction In sTemp.RewardsFunctions
				mf.Prefix = mf.Prefix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
				mf.Suffix = mf.Suffix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
			Next
			For Each mf As MELLANIAFunction In sTemp.CONFunctions
				mf.Prefix = mf.Prefix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
				mf.Suffix = mf.Suffix.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
			Next

			' sTemp is handed to s only after all four lists are rewritten. A failure partway
			' through leaves s Nothing, and the partly repaired object is dropped.
			s = sTemp
		Catch ex As Exception
			' The message shows ex.ToString, so the user sees the exception type, its message and
			' the stack trace. Load then carries on with defaults instead of rethrowing.
			MessageBox.Show("There was an error loading your settings:" & Environment.NewLine & ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

		' A failed or empty read is replaced by a fresh instance. Its constructor reads FrmMain
		' again, and its function lists start empty.
		If s Is Nothing Then s = New Settings
		With s
			' The built-in definitions are loaded only when all four lists are empty, for example
			' on first run or after a failed read. If any list holds even one entry, the lists
			' stay as saved, and entries later added to ResetFunctions do not appear in them.
			If .LevelFunctions.Count = 0 AndAlso .MissionFunctions.Count = 0 AndAlso .RewardsFunctions.Count = 0 AndAlso .CONFunctions.Count = 0 Then s.ResetFunctions()
			' List.Sort on strings uses the default culture-aware comparer. The sort runs before
			' the game-path step, so the game path ends up first and the rest stay sorted behind
			' it.
			.FilepathHelperDirectories.Sort()

			'Check if game path is in file path helper as well
			Try
				' OpenSubKey opens the key read-only and returns Nothing when it does not exist.
				' The exception that then follows is absorbed by the empty Catch below, leaving
				' the directory list as sorted.
				Using regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Example Dev Stuff\Example Dev's Simpsons Hit & Run Tools")
					' Enumerable.Contains compares value names exactly, so the name must match
					' Game Path including case.
					If regKey.GetValueNames.Contains("Game Path") Then
						' GetValue returns an Object, which VB converts to String on assignment.
						Dim gamePath As String = regKey.GetValue("Game Path")
						' A trailing separator is added so a stored C:\Game and a registry C:\Game
						' compare equal as C:\Game\. A value that already ends in a separator is
						' left as is.
						If Not gamePath.EndsWith(Path.DirectorySeparatorChar) Then gamePath &= Path.DirectorySeparatorChar
						' The comparison is ordinal and ignores case, so C:\GAME\ matches
						' c:\game\. FindIndex returns the first match's position, or -1 when none
						' matches.
						Dim gamePathIndex As Integer = .FilepathHelperDirectories.FindIndex(Function(x) x.Equals(gamePath, StringComparison.OrdinalIgnoreCase))
						' There are three cases. At -1 the path is new and goes to the front.
						' Above 0 it is moved to the front. At 0 it is already first and nothing
						' changes.
						If gamePathIndex = -1 Then
							.FilepathHelperDirectories.Insert(0, gamePath)
						ElseIf gamePathIndex > 0 Then
							' Worked example: with A\, B\, G\ and a registry value g\, the index
							' is 2. RemoveAt drops G\, and Insert puts g\ first, giving g\, A\,
							' B\. The moved entry takes the registry's spelling and case.
							.FilepathHelperDirectories.RemoveAt(gamePathIndex)
							.FilepathHelperDirectories.Insert(0, gamePath)
						End If
					End If
				End Using
			Catch : End Try
		End With
		' s is always a usable instance here: either the repaired file contents or a fresh New
		' Settings with the built-in functions filled in.
		Return s
	End Function

	''' <summary>
	''' Saves the current settings to file.
	''' </summary>
	''' <returns>A boolean indicating if the save went successful or not.</returns>
	Public Function Save() As Boolean
		Try
			' Returns whatever XMLSettings.Save reports for writing this instance to SettingsFile.
			' The Version and Font values go out through their string twins.
			Return XMLSettings.Save(Of Settings)(Me, SettingsFile, True)
		Catch ex As Exception
			' An exception is shown with its full ToString text, and the method returns False
			' instead of rethrowing, so callers only see the Boolean.
			MessageBox.Show("There was an error saving your settings:" & Environment.NewLine & ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End Try
	End Function
End Class
