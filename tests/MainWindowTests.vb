''' <summary>
''' Checks how the main window starts and closes: demo mode, temp folders, settings saved on close
''' and read at the next start, reopening the last database, the tutorial, About and Register, and
''' Help. A new FormMDI, shown beside the shared Main window, stands in for a restart and reads what
''' the previous window wrote to setup2 or setup3. Tests put back the globals and files they change
''' so that later tests start from the defaults. Messages are checked through Saw and Said.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartsInDemoModeWithItsTempFolders()
        UI.Run(Sub()
                   Assert.True(Main.Visible)
                   Assert.True(demoversion)
                   Assert.Equal("", preregistered)
                   ' The helper points XDG_CONFIG_HOME at UI.Folder before the first window opens,
                   ' and tempfolder is expected below it.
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
                   ' A file left in tempfiles must be gone once the window closes.
                   IO.File.WriteAllText(IO.Path.Combine(tempfiles.Replace("\", "/"), "scan.tif"), "x")
                   Dim window As New FormMDI
                   window.Show()
                   ' Closing writes setup2 with the open setup file, the viewer search option and
                   ' the filter index.
                   window.Close()
                   Assert.Empty(IO.Directory.GetFiles(tempfiles))
                   Dim saved As String = IO.File.ReadAllText(setup2)
                   Assert.Contains("<LastSetupFile>" & xml & "</LastSetupFile>", saved)
                   Assert.Contains("<ViewerSearch>True</ViewerSearch>", saved)
                   Assert.Contains("<Filter>3</Filter>", saved)

                   ' These are cleared before a fresh window opens, so the values asserted next
                   ' can only have come from setup2.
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
                   ' Later tests start from the defaults.
                   IO.File.Delete(setup2)
                   filterix = 1
                   vieweroptionsearch = False
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenLastUsedReopensOrForgetsIt()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("lastused")
                   databaseopened = False
                   ' Opening the file menu names its first item after the last-used database; the
                   ' menu is closed again so that it does not stay open over later steps.
                   Main.ButtonMenuOpen.PerformClick()
                   Main.ContextMenuStripFile.Close()
                   Assert.Equal("Open lastused", Main.ContextMenuStripFile.Items(0).Text)
                   Main.OpenLastusedDatabaseToolStripMenuItem.PerformClick()
                   Assert.True(databaseopened)

                   ' With the .mdb deleted the same item fails, and xmlsetupfile is emptied, so
                   ' the last-used database is forgotten.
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
                   ' The tutorial is copied into tempfolder, and its path is built with a
                   ' backslash.
                   Assert.Equal(tempfolder & "\Tutorial.xml", xmlsetupfile)
                   Main.ButtonMenuSearch.PerformClick()
                   ' "%" in the second criteria box matches every record, and the tutorial holds
                   ' 12.
                   tbCriteria(1).Text = "%"
                   frmSearch.ButtonSearch.PerformClick()
                   Assert.Equal("Records listed: 12", frmSearch.LabelCount.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutAndRegisterKeepTheDemoWithoutAValidCode()
        UI.Run(Sub()
                   Main.AboutToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Version " & Application.ProductVersion))
                   Assert.True(Saw("DEMO VERSION"))

                   ' The code is typed into the input box and confirmed, and "OK" answers the
                   ' restart notice; the stored code is upper-cased.
                   UI.Answer("abcdefgh1234-xyz", "OK")
                   Main.RegisterToolStripMenuItem1.PerformClick()
                   Assert.True(Saw("The program must be restarted"))
                   Assert.Contains("<Lic>ABCDEFGH1234-XYZ</Lic>", IO.File.ReadAllText(setup3))
                   ' The next start checks the code's layout: a wrong one reverts to demo with its message.
                   Dim window As New FormMDI
                   window.Show()
                   Assert.True(Saw("You have entered an incorrect license code. System reverts back to Demo mode**."))
                   Assert.True(demoversion)
                   window.Dispose()

                   ' A code that is too short is stored too, but the next start shows no message
                   ' at all and still runs as demo.
                   UI.Answer("short")
                   Main.RegisterToolStripMenuItem1.PerformClick()
                   Said.Clear()
                   window = New FormMDI
                   window.Show()
                   Assert.Empty(Said)
                   Assert.True(demoversion)
                   window.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpSaysWhereToGetTheMissingUserGuide()
        UI.Run(Sub()
                   ' The test folder holds no user guide, so Help reports where to get it.
                   Main.HelpToolStripMenuItem2.PerformClick()
                   Assert.True(Saw("UserGuide_Infothek_Jet.pdf file, or a PDF viewer is not available. Please download the file from"))
               End Sub)
    End Sub

End Class
