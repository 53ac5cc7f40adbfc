Public Class MainWindowTests

    <Fact>
    Public Sub StartsInDemoModeWithItsTempFolders()
        UI.Run(Sub()
                   Assert.True(Main.Visible)
                   Assert.True(demoversion)
                   Assert.Equal("", preregistered)
                   Assert.StartsWith(UI.Folder, tempfolder.Replace("\", "/"))
                   Assert.True(IO.Directory.Exists(tempfiles))
                   Assert.Equal("Select database", Main.LabelDatabase.Text)
                   Assert.NotNull(frmView)
               End Sub)
    End Sub

End Class
