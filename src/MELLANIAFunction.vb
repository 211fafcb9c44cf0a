''' <summary>
''' Holds the description of one script function: its name, an ordered list of parameters, category
''' names and prefix and suffix strings. Parameters and categories are copied into new lists; a
''' Nothing parameter list stays Nothing, while categories must be given. Each Parameter has a
''' required flag and optional suggested values, which the two-argument constructor leaves as
''' Nothing. Parameter.ToString shows, for example, "Count | Required | {1; 2}" or "&lt;No
''' Suggestions&gt;", and the function's ToString is just its name.
''' </summary>
Public Class MELLANIAFunction
    Public Structure Parameter
        Public Property Name As String
        Public Property Required As Boolean
        Public Property SuggestedValues As List(Of String)

        Public Sub New(Name As String, Required As Boolean)
            Me.Name = Name
            Me.Required = Required
        End Sub

        Public Sub New(Name As String, Required As Boolean, SuggestedValues As IEnumerable(Of String))
            Me.Name = Name
            Me.Required = Required
            Me.SuggestedValues = SuggestedValues.ToList
        End Sub

        Public Overrides Function ToString() As String
            Return Name & " | " & If(Required, "Required", "Not required") & " | " &
                   If(SuggestedValues Is Nothing OrElse SuggestedValues.Count = 0, "<No Suggestions>",
                         "{" & String.Join("; ", SuggestedValues) & "}")
        End Function
    End Structure

    Public Property Name As String
    Public Property Parameters As List(Of Parameter) = Nothing
    Public Property Categories As List(Of String) = Nothing
    Public Property Prefix As String
    Public Property Suffix As String

    Public Sub New(Name As String, Parameters As IEnumerable(Of Parameter), Categories As IEnumerable(Of String), Prefix As String, Optional Suffix As String = "")
        Me.Name = Name
        If Not Parameters Is Nothing Then Me.Parameters = Parameters.ToList
        Me.Categories = Categories.ToList
        Me.Prefix = Prefix
        Me.Suffix = Suffix
    End Sub

    Public Sub New()
        'Required for deserialization
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
