Imports AP7Capture

Public Class ProgramTests
    Private ReadOnly Property Main As MainForm
        Get
            Return AP7Capture.My.MyProject.Forms.MainForm
        End Get
    End Property

    Public Sub New()
        Db.EnsureRefDb()
    End Sub

    <Fact>
    Public Sub StartShowsStationListWithNoDatabase()
        Ui.Run(Sub()
                   Main.Show()
                   Ui.Pump()
                   Assert.True(Main.SearchOnlinePart.Visible)
                   Assert.False(Main.ListDetailsPart.Visible)
                   Assert.StartsWith("No database currently open", Main.lbldbname.Text)
                   Assert.False(Main.SearchOnlinePart.btndetails.Visible)
               End Sub)
    End Sub
End Class
