Public Class MainWindowTests

    <Fact>
    Public Sub StartsInDemoModeWithItsTempFolders()
        UI.Run(Sub()
                   Assert.True(Main.Visible)
                   Assert.True(demoversion)
                   Assert.Equal("", preregistered)
                   Assert.StartsWith(UI.Folder, tempfolder.Replace("\", "/"))
                   Assert.True(IO.Directory.Exists(tempfiles))
                   Assert.NotNull(frmView)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsThatTheNextStartReads()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("restart")
                   vieweroptionsearch = True
                   filterix = 3
                   IO.File.WriteAllText(IO.Path.Combine(tempfiles.Replace("\", "/"), "scan.tif"), "x")
                   Dim window As New FormMDI
                   window.Show()
                   window.Close()
                   Assert.Empty(IO.Directory.GetFiles(tempfiles))
                   Dim saved As String = IO.File.ReadAllText(setup2)
                   Assert.Contains("<LastSetupFile>" & xml & "</LastSetupFile>", saved)
                   Assert.Contains("<ViewerSearch>True</ViewerSearch>", saved)
                   Assert.Contains("<Filter>3</Filter>", saved)

                   xmlsetupfile = ""
                   databaseopened = False
                   vieweroptionsearch = False
                   window = New FormMDI
                   window.Show()
                   Assert.Equal(xml, xmlsetupfile)
                   Assert.True(databaseopened)
                   Assert.True(vieweroptionsearch)
                   Assert.Equal(3, filterix)
                   window.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenLastUsedReopensOrForgetsIt()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("lastused")
                   databaseopened = False
                   Main.ButtonMenuOpen.PerformClick()
                   Main.ContextMenuStripFile.Close()
                   Assert.Equal("Open lastused", Main.ContextMenuStripFile.Items(0).Text)
                   Main.OpenLastusedDatabaseToolStripMenuItem.PerformClick()
                   Assert.True(databaseopened)

                   IO.File.Delete(IO.Path.ChangeExtension(xml, ".mdb"))
                   Main.OpenLastusedDatabaseToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Cannot open the database"))
                   Assert.Equal("", xmlsetupfile)
               End Sub)
    End Sub

    <Fact>
    Public Sub TutorialIsCopiedAndOpens()
        UI.Run(Sub()
                   Main.TutorialToolStripMenuItem.PerformClick()
                   Assert.True(databaseopened)
                   Assert.True(istutorial)
                   Assert.Equal(tempfolder & "\Tutorial.xml", xmlsetupfile)
                   Main.ButtonMenuSearch.PerformClick()
                   tbCriteria(1).Text = "%"
                   frmSearch.ButtonSearch.PerformClick()
                   Assert.Equal("Records listed: 12", frmSearch.LabelCount.Text)
               End Sub)
    End Sub

End Class
