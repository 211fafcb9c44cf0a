''' <summary>
''' Job 1: the program starts with the function toolbox, the folder tree and one editor tab.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormFillsToolboxAndOpensOneTab()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Assert.Equal({"Level Functions", "Mission Functions", "Rewards Functions", "CON Functions"}, Main.TVFunctions.Nodes.Cast(Of TreeNode).Select(Function(x) x.Text).Take(4))
                   Assert.Contains(Main.TVFunctions.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode), Function(x) x.Text = "AddMission")
                   Assert.Equal(1, Main.TCEditor.TabCount)
                   Assert.Equal("new 1", Main.TCEditor.SelectedTab.Text)
               End Sub)
    End Sub
End Class
