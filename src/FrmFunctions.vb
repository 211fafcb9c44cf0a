''' <summary>
''' On load, puts a FunctionManager filling each of four tab pages, each given one of the function
''' collections held by FrmMain.S.
''' </summary>
Public Class FrmFunctions
    ''' <summary>
    ''' DockStyle.Fill makes each editor resize along with its tab page.
    ''' </summary>
    Private Sub FrmFunctions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' poor mans data-binding
        TPLevel.Controls.Add(New FunctionManager(FrmMain.S.LevelFunctions) With {.Dock = DockStyle.Fill})
        TPMission.Controls.Add(New FunctionManager(FrmMain.S.MissionFunctions) With {.Dock = DockStyle.Fill})
        TPRewards.Controls.Add(New FunctionManager(FrmMain.S.RewardsFunctions) With {.Dock = DockStyle.Fill})
        TPCON.Controls.Add(New FunctionManager(FrmMain.S.CONFunctions) With {.Dock = DockStyle.Fill})
    End Sub
End Class
