' Serves as the main MDI window. On load it creates per-user working folders, reads a stored
' license code and the previous session's settings from small XML files, and reopens the last
' database through opendatabase_init. On closing it writes those settings back and empties the
' temp-file folder. The menu buttons on the top panel either pop up context menus or show child
' forms for search, indexing and setup; each child form is created once, parented to this window,
' and afterwards only hidden or shown. Every menu button reads and writes the one shared menuhover
' flag to choose its border colour. Other menu items edit the XML setup files that hold a
' database's connection string and table name, or open a per-user copy of the bundled tutorial
' database.
Option Explicit On
Imports System
Imports System.Data
Imports System.Text
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Xml


Public Class FormMDI

    ''' <summary>
    ''' When True, Load ends the program if licensing leaves demo mode on. Load resets it to False
    ''' before that check, so that exit path is inactive unless the assignment is changed.
    ''' </summary>
    Dim securityversion As Boolean = False

    ' ----------- ***** Form_Activated command ***** --------------
    Private Sub FormMDI_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires on every return to this window, so firstload limits this block to the
        ' first activation, which comes after Load has filled xmlsetupfile from setup2. DoEvents
        ' lets pending window messages run before the menu is updated.
        If firstload = True Then
            Application.DoEvents()
            firstload = False
            If xmlsetupfile = "" Then
                OpenLastusedDatabaseToolStripMenuItem.Enabled = False
            Else
                ' The menu caption uses only the file name, so C:\Data\Archive.xml shows as "Open
                ' Archive".
                ContextMenuStripFile.Items(0).Text = "Open " & System.IO.Path.GetFileNameWithoutExtension(xmlsetupfile)
                OpenLastusedDatabaseToolStripMenuItem.Enabled = True
            End If
        End If

    End Sub


    ' ---------- ***** Form_unload command ***** ----------
    Private Sub FormMDI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim myWriter As XmlTextWriter
        ' The outer Try swallows every error, so a failed save or an unreadable temp folder never
        ' stops the window from closing.
        Try
            ' Settings are written only when a setup file is known. With an empty xmlsetupfile the
            ' existing setup2 file is left untouched, so it keeps the previous session's values.
            If Not xmlsetupfile = "" Then
                ' setup2 is overwritten whole. The element names must match the column names Load
                ' reads back, because ReadXml turns the children of Setup into the columns of one
                ' row.
                myWriter = New XmlTextWriter(setup2, System.Text.Encoding.UTF8)
                myWriter.WriteStartDocument()
                myWriter.WriteStartElement("Setup")

                myWriter.WriteStartElement("LastSetupFile")
                myWriter.WriteString(xmlsetupfile)
                myWriter.WriteEndElement()

                myWriter.WriteStartElement("ViewerIndexing")
                ' The Boolean options are written as the text True or False, which the CType calls
                ' in Load convert back.
                myWriter.WriteString(vieweroptionindexing)
                myWriter.WriteEndElement()

                myWriter.WriteStartElement("ViewerSearch")
                myWriter.WriteString(vieweroptionsearch)
                myWriter.WriteEndElement()

                myWriter.WriteStartElement("Filter")
                myWriter.WriteString(filterix)
                myWriter.WriteEndElement()

                ' WriteEndDocument also closes the Setup element that is still open.
                myWriter.WriteEndDocument()
                myWriter.Flush()
                myWriter.Close()
            End If

            ' clear tempfiles 
            Dim name As String
            Dim Alldocs() As String
            ' GetFiles lists files only, so subfolders of tempfiles are left alone. Each delete
            ' has its own Try, so a file that is still locked is skipped and the rest are still
            ' removed.
            Alldocs = IO.Directory.GetFiles(tempfiles, "*.*")
            For Each name In Alldocs
                Try
                    IO.File.Delete(name)
                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception
        End Try

    End Sub


    ' --------------- ***** Form_Load ***** --------------------------
    Private Sub FormMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Demo mode is the default. A non-empty preregistered value clears it here, and otherwise
        ' only a successful checklicense call clears it.
        demoversion = True
        If preregistered <> "" Then demoversion = False
        securityversion = False
        applicationname = "Infothek® Archiver"
        Me.Text = applicationname

        ' set  CurrencyDecimalSeparator
        Try
            ' Because the culture is built with useUserOverride False, decsep takes the culture's
            ' default separator and ignores any custom regional setting: for example "," for de-DE
            ' and "." for en-US.
            Dim lc As String = Globalization.CultureInfo.CurrentCulture.ToString
            Dim format As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo(lc, False).NumberFormat
            decsep = format.CurrencyDecimalSeparator
        Catch ex As Exception
        End Try

        ' temp folders
        tempfolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DaldanorApps\InfothekJet"
        ' CreateDirectory also creates any missing parent folders under the roaming
        ' application-data folder.
        If Not IO.Directory.Exists(tempfolder) Then IO.Directory.CreateDirectory(tempfolder)
        setup2 = tempfolder & "\setup2.xml"
        setup3 = tempfolder & "\setup3.xml"
        setup4 = tempfolder & "\setu4.xml"

        ' A setup3.xml beside the executable takes precedence over the per-user copy, so a license
        ' file placed in the install folder is read instead.
        If IO.File.Exists(Application.StartupPath & "\setup3.xml") Then setup3 = Application.StartupPath & "\setup3.xml"

        'tempfiles
        tempfiles = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DaldanorApps\InfothekJet\Tempfiles"
        ' tempfiles is a subfolder of tempfolder. Only its files are cleared at start and close,
        ' so anything kept directly in tempfolder, such as the tutorial copy, survives.
        If Not IO.Directory.Exists(tempfiles) Then IO.Directory.CreateDirectory(tempfiles)

        ' clear temp files
        Dim name As String
        Dim Alldocs() As String
        Alldocs = IO.Directory.GetFiles(tempfiles, "*.*")
        For Each name In Alldocs
            Try
                IO.File.Delete(name)
            Catch ex As Exception
            End Try
        Next

        Me.Width = 552
        ' The window is placed 20 px from the right edge of the primary working area. For a 1920
        ' px wide area, Left = 1920 - 552 - 20 = 1348.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 20


        ' ------------ check registration license 
        If demoversion Then
            ' setup3 is expected to hold a Setup root with a Lic child. If the file is missing or
            ' the column is absent, the error is swallowed and licensecode keeps its prior value,
            ' so demo mode stays on.
            Try
                Dim ds As New DataSet
                Dim xs As New XmlReaderSettings
                xs.DtdProcessing = DtdProcessing.Prohibit
                Using xr As XmlReader = XmlReader.Create(setup3, xs)
                    ds.ReadXml(xr)
                End Using
                Dim dt As DataTable = ds.Tables(0)
                ' The filter expression "True" matches every row. With several rows, the last
                ' row's Lic wins.
                Dim rowArray As DataRow() = dt.Select("True")
                Dim r As DataRow
                For Each r In rowArray
                    licensecode = CType(r("Lic"), String)
                Next
                ds.Clear()
            Catch ex As Exception
            End Try
        End If
        ' A preregistered value longer than three characters overrides any stored code. Otherwise
        ' a non-empty stored code is run through checklicense, which sets demoversion.
        If preregistered.Length > 3 Then
            licensecode = ""
            demoversion = False
        ElseIf licensecode <> "" Then
            checklicense(licensecode)
        End If
        ' End stops the process at once, so FormClosing does not run and neither settings nor temp
        ' files are handled.
        If securityversion Then
            If demoversion Then
                MessageBox.Show("Unauthorized access", "Unauthorized access", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End If

        Me.Top = 4
        ' The height is capped at 688 or at 10 px less than the working height. A 768 px area
        ' gives 688; a 600 px area gives 590.
        Me.Height = Math.Min(Screen.PrimaryScreen.WorkingArea.Height - 10, 688)


        ' ------------- read setup files
        Try
            ' The columns are read in order, and any failed read or conversion abandons the rest
            ' of the row. For example, if LastSetupFile is read but ViewerIndexing is not a valid
            ' Boolean, xmlsetupfile is set while the viewer options and filterix keep their
            ' previous values.
            Dim ds As New DataSet
            Dim xs As New XmlReaderSettings
            xs.DtdProcessing = DtdProcessing.Prohibit
            Using xr As XmlReader = XmlReader.Create(setup2, xs)
                ds.ReadXml(xr)
            End Using
            Dim dt As DataTable = ds.Tables(0)
            Dim rowArray As DataRow() = dt.Select("True")
            Dim r As DataRow
            For Each r In rowArray
                xmlsetupfile = CType(r("LastSetupFile"), String)
                vieweroptionindexing = CType(r("ViewerIndexing"), Boolean)
                vieweroptionsearch = CType(r("ViewerSearch"), Boolean)
                filterix = CType(r("Filter"), Integer)
            Next
            ds.Clear()
        Catch ex As Exception
        End Try


        ' ------------ check system compatibility
        If Not syscompatible Then checksyscompatibility()
        ' Licensed users do not see the tutorial menu item or its separator.
        If Not demoversion Then
            TutorialToolStripMenuItem.Visible = False
            ToolStripSeparator5.Visible = False
        End If


        ' ---------------- open frmviewer; it's called frequentely by other procedures, faster to always keep opened 
        frmView = New FormViewer


        ' ------------ open default database
        Try
            ' Any exception from opendatabase_init is swallowed here, so startup always finishes
            ' and the user can pick a database from the menu.
            If Not xmlsetupfile = "" Then opendatabase_init()
        Catch ex As Exception
        End Try


        Me.Cursor = Cursors.Default

    End Sub


    ' ----------  check license *********
    Public Sub checklicense(ByVal licensecode As String)
        ' checklicense validates the code by arithmetic alone and only sets demoversion; it
        ' neither reads nor writes setup3.
        Dim pw, firstflag As Integer
        Dim xcount As Integer
        Dim lc As String
        lc = licensecode
        Dim sum As Integer
        Dim pwv(9) As Integer
        ' Codes shorter than 12 characters are rejected without a message.
        If lc.Length < 12 Then
            demoversion = True
            licensecode = ""
            Exit Sub
        End If
        firstflag = lc.IndexOf("-")
        ' The code is cut at the first hyphen only when that hyphen is at index 2 or later.
        If firstflag > 1 Then lc = lc.Substring(0, firstflag)
        For pw = 0 To 7
            ' Each of the first eight characters maps to its character code minus 65, so "A" gives
            ' 0 and "C" gives 2. Each value is then weighted by 17 in the sum.
            pwv(pw) = Asc(lc.Substring(pw, 1)) - 65
            sum = sum + pwv(pw) * 17
        Next
        ' Subtracting three times the fourth value leaves that character weighted by 14 instead of
        ' 17.
        sum = sum - pwv(3) * 3
        sum = 1500 + sum
        ' Characters 8 to 11 must match the final sum as text; a weighted sum of 340 requires the
        ' text "1840". A mismatch returns to demo mode and shows a message.
        If lc.Substring(8, 4) <> sum.ToString Then
            demoversion = True
            licensecode = ""
            MessageBox.Show("You have entered an incorrect license code. System reverts back to Demo mode**.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            Dim l4 As Long = CType(lc.Substring(15, 9), Long)
            ' The three digits at 12 to 14 are taken minus 100, so "137" gives 37.
            xcount = CType(lc.Substring(12, 3), Double) - 100
            ' The digits at 15 to 23 form a nine-digit number whose remainder modulo 49 lies
            ' between 0 and 48. The code therefore passes only when the three-digit group is
            ' between 100 and 148 and matches that remainder.
            If l4 Mod 49 <> xcount Then
                demoversion = True
                licensecode = ""
                MessageBox.Show("You have entered an incorrect license code. System reverts back to Demo mode***.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                demoversion = False
            End If
        End If

    End Sub


    ' ------------------- OPEN FILE NAVIGATION ---------------
    Private Sub ButtonMenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuOpen.Click

        ' Focus moves to the panel so the button does not keep a focus outline while its menu is
        ' open.
        PanelMenu.Focus()
        ' menuhover is one hover flag shared by all menu buttons. Clearing it on click drops the
        ' highlight while the menu is open.
        menuhover = False
        ' The "open last used" item is refreshed each time the menu opens, because xmlsetupfile
        ' can change after the first activation.
        If xmlsetupfile = "" Then
            OpenLastusedDatabaseToolStripMenuItem.Enabled = False
        Else
            ContextMenuStripFile.Items(0).Text = "Open " & System.IO.Path.GetFileNameWithoutExtension(xmlsetupfile)
            OpenLastusedDatabaseToolStripMenuItem.Enabled = True
        End If

        ' ContextMenuStrip.Show takes screen coordinates, so the form's own position is added to
        ' the button's offset to drop the menu just below the menu panel.
        ContextMenuStripFile.Show(Me.Left + ButtonMenuOpen.Left + 10, Me.Top + PanelMenu.Height + 30)

        LabelDatabase.Visible = True
        PanelMenu.Focus()

    End Sub

    Private Sub ButtonMenuOpen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuOpen.MouseEnter
        menuhover = True
        ButtonMenuOpen.Refresh()
    End Sub


    Private Sub ButtonMenuOpen_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuOpen.MouseLeave
        menuhover = False
        ButtonMenuOpen.Refresh()
    End Sub


    Private Sub ButtonMenuOpen_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuOpen.Paint

        ' The border is redrawn on each paint. Its colour comes from the shared menuhover flag:
        ' the lighter blue while hovered, the darker blue otherwise.
        Try
            ' A disabled button gets no border at all.
            If ButtonMenuOpen.Enabled = True Then
                If menuhover Then
                    Dim myPen As New Pen(Color.FromArgb(255, 15, 175, 250), 1)
                    ' DrawRectangle with width 83 and height 39 covers pixels 0 to 83 by 0 to 39,
                    ' which outlines an 84 by 40 button.
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                Else
                    Dim myPen As New Pen(Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


    ' ----------------------   SEARCH navigation
    Private Sub ButtonMenuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuSearch.Click

        PanelMenu.Focus()
        menuhover = False
        ' The child forms share the client area and overlap, so the others are hidden before this
        ' one is shown.
        If Not frmIndexing Is Nothing Then frmIndexing.Hide()
        If Not frmSetup Is Nothing Then frmSetup.Hide()

        ' Search needs an open database. Without one the label prompts the user instead of showing
        ' the form.
        If databaseopened = False Then
            MessageBox.Show("Please open a database", "Database", MessageBoxButtons.OK)
            LabelDatabase.Text = "Select database"
            Exit Sub
        End If

        ' The search form is created on first use and reused after that. Top = 68 places it below
        ' the menu panel inside the MDI client area.
        If frmSearch Is Nothing Then
            frmSearch = New FormSearch
            frmSearch.Top = 68
            frmSearch.MdiParent = Me
        End If
        frmSearch.Show()

        LabelDatabase.Visible = True

    End Sub

    Private Sub ButtonMenuSearch_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuSearch.MouseEnter
        menuhover = True
        ButtonMenuSearch.Refresh()
    End Sub


    Private Sub ButtonMenuSearch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuSearch.MouseLeave
        menuhover = False
        ButtonMenuSearch.Refresh()
    End Sub


    Private Sub ButtonMenuSearch_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuSearch.Paint
        Try
            ' Unlike the other menu buttons, this handler draws the border whether or not the
            ' button is enabled.
            If menuhover Then
                Dim myPen As New Pen(Color.FromArgb(255, 15, 175, 250), 1)
                e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
            Else
                Dim myPen As New Pen(Color.FromArgb(255, 12, 95, 161), 1)
                e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
            End If
        Catch ex As Exception
        End Try
    End Sub


    ' ----------------  Archive: file archive navigation
    Private Sub ButtonMenuArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuArchive.Click

        PanelMenu.Focus()
        menuhover = False
        ' Same pattern as search: the other children are hidden, an open database is required, and
        ' the indexing form is created once and then reused.
        If Not frmSearch Is Nothing Then frmSearch.Hide()
        If Not frmSetup Is Nothing Then frmSetup.Hide()

        If databaseopened = False Then
            MessageBox.Show("Please open a database", "Database", MessageBoxButtons.OK)
            LabelDatabase.Text = "Select database"
            Exit Sub
        End If

        If frmIndexing Is Nothing Then
            frmIndexing = New FormIndexing
            frmIndexing.Top = 68
            frmIndexing.MdiParent = Me
        End If
        frmIndexing.Show()

        LabelDatabase.Visible = True

    End Sub

    Private Sub ButtonMenuArchive_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuArchive.MouseEnter
        menuhover = True
        ButtonMenuArchive.Refresh()
    End Sub


    Private Sub ButtonMenuArchive_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuArchive.MouseLeave
        menuhover = False
        ButtonMenuArchive.Refresh()
    End Sub


    Private Sub ButtonMenuArchive_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuArchive.Paint
        Try
            If menuhover Then
                Dim myPen As New Pen(Color.FromArgb(255, 15, 175, 250), 1)
                e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
            Else
                Dim myPen As New Pen(Color.FromArgb(255, 12, 95, 161), 1)
                e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
            End If
        Catch ex As Exception
        End Try
    End Sub


    ' setup ------------------
    Private Sub ButtonMenuSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuSet.Click

        PanelMenu.Focus()
        menuhover = False

        ContextMenuStripSetup.Show(Me.Left + ButtonMenuSet.Left + 10, Me.Top + PanelMenu.Height + 30)

        PanelMenu.Focus()
        ' The database label is hidden while the setup menu is open; the open, search and archive
        ' actions show it again.
        LabelDatabase.Visible = False

    End Sub

    Private Sub ButtonMenuSet_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuSet.MouseEnter
        menuhover = True
        ButtonMenuSet.Refresh()
    End Sub


    Private Sub ButtonMenuSet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuSet.MouseLeave
        menuhover = False
        ButtonMenuSet.Refresh()
    End Sub


    Private Sub ButtonMenuSet_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuSet.Paint
        Try
            If ButtonMenuSet.Enabled = True Then
                If menuhover Then
                    Dim myPen As New Pen(Color.FromArgb(255, 15, 175, 250), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                Else
                    Dim myPen As New Pen(Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ' help navigation 
    Private Sub ButtonMenuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuHelp.Click

        PanelMenu.Focus()
        menuhover = False
        ContextMenuStripHelp.Show(Me.Left + ButtonMenuHelp.Left + 8, Me.Top + PanelMenu.Height + 30)

        PanelMenu.Focus()

    End Sub

    Private Sub ButtonMenuHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuHelp.MouseEnter
        menuhover = True
        ButtonMenuHelp.Refresh()
    End Sub


    Private Sub ButtonMenuHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuHelp.MouseLeave
        menuhover = False
        ButtonMenuHelp.Refresh()
    End Sub


    Private Sub ButtonMenuHelp_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuHelp.Paint
        Try
            If ButtonMenuHelp.Enabled = True Then
                If menuhover Then
                    Dim myPen As New Pen(Color.FromArgb(255, 15, 175, 250), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                Else
                    Dim myPen As New Pen(Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


    Private Sub ButtonMenuOpt_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuOpt.MouseEnter
        menuhover = True
        ButtonMenuOpt.Refresh()
    End Sub

    Private Sub ButtonMenuOpt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMenuOpt.MouseLeave
        menuhover = False
        ButtonMenuOpt.Refresh()
    End Sub

    Private Sub ButtonMenuOpt_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ButtonMenuOpt.Paint
        Try
            If ButtonMenuOpt.Enabled = True Then
                If menuhover Then
                    Dim myPen As New Pen(Color.FromArgb(255, 15, 175, 250), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                Else
                    Dim myPen As New Pen(Color.FromArgb(255, 12, 95, 161), 1)
                    e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, 83, 39))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ' help sub-menu navigation 
    Private Sub HelpToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem2.Click

        Dim pdfpath As String
        ' The user guide is expected beside the executable.
        pdfpath = Application.StartupPath & "\UserGuide_Infothek_Jet.pdf"
        Try
            ' Starting a process with a document path relies on the shell opening it with the
            ' associated viewer. A missing file or a missing viewer both end up in the Catch.
            Dim objprocess As New Process
            objprocess.StartInfo.FileName = pdfpath
            objprocess.Start()
        Catch ex As Exception
            MessageBox.Show("Cannot find " & pdfpath & " file, or a PDF viewer is not available. Please download the file from www.daldanor.example/manuals.html. ", "Help", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub FAQToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAQToolStripMenuItem.Click
        Try
            Dim objprocess As New Process
            objprocess.StartInfo.FileName = "http://daldanor-us.example/faq/infothekJet.html"
            objprocess.Start()
            objprocess.Close()
        Catch ex As Exception
            ' Failure to open the page is signalled only by a beep.
            Beep()
        End Try
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        Try
            Dim objprocess As New Process
            objprocess.StartInfo.FileName = "http://daldanor-us.example/updates/infothekJet.html"
            objprocess.Start()
            objprocess.Close()
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub CompanyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyToolStripMenuItem.Click
        Try
            Dim objprocess As New Process
            objprocess.StartInfo.FileName = "http://www.daldanor.example"
            objprocess.Start()
            objprocess.Close()
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim abouttext As String
        Try
            abouttext = applicationname
            abouttext = abouttext & vbCrLf & vbCrLf & "Version " & Application.ProductVersion
            abouttext = abouttext & vbCrLf & vbCrLf & "Copyright 2006-2017 All Rights Reserved."
            abouttext = abouttext & vbCrLf & vbCrLf & "Supplied AS IS without any warranties and without any liability."
            abouttext = abouttext & vbCrLf & vbCrLf & "Infothek® is a registered trademark of Daldanor Inc"
            abouttext = abouttext & vbCrLf & vbCrLf & "www.daldanor.example daldanor-us.example"

            ' The About text shows the preregistered name if there is one. Otherwise it shows the
            ' license code from index 15 onward, the nine-digit part and anything after it, but
            ' only when the code is longer than 15 characters.
            If demoversion = False Then
                If preregistered <> "" Then
                    abouttext = abouttext & vbCrLf & vbCrLf & "Licensed: " & preregistered
                ElseIf licensecode <> "" Then
                    If licensecode.Length > 15 Then abouttext = abouttext & vbCrLf & vbCrLf & "License: " & licensecode.Substring(15)
                End If
            Else
                abouttext = abouttext & vbCrLf & vbCrLf & "DEMO VERSION"
            End If

            MessageBox.Show(abouttext, "About", MessageBoxButtons.OK)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RegisterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem1.Click

        ' TopMost is turned off so the input box can appear above this window.
        Me.TopMost = False
        Dim Strtext As String = InputBox("Please enter license code. The code is a text string of about 24 characters. To avoid typo errors, it is suggested that you copy/paste the code. ", "Registration", "")
        Dim xcol As Integer = 0
        Try
            ' InputBox returns an empty string on Cancel, so nothing is written in that case.
            If Strtext.Trim <> "" Then
                licensecode = Strtext.Trim.ToUpper
                ' The code is stored trimmed and upper-cased, replacing setup3 entirely. It is not
                ' validated here; checklicense sees it only on the next Load, which is why a
                ' restart is requested.
                Dim myWriter As New XmlTextWriter(setup3, System.Text.Encoding.UTF8)
                myWriter.WriteStartDocument()
                myWriter.WriteStartElement("Setup")
                myWriter.WriteStartElement("Lic")
                myWriter.WriteString(Strtext.Trim.ToUpper)
                myWriter.WriteEndElement()
                myWriter.WriteEndDocument()
                myWriter.Flush()
                myWriter.Close()
                MessageBox.Show("The program must be restarted before the registration becomes effective.", "Registration", MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            MessageBox.Show("Error saving the registration code. Please delete the " & setup3 & " file and try again.", "Registration code", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ToolStripStatusLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim objprocess As New Process
            objprocess.StartInfo.FileName = "http://www.daldanor.example"
            objprocess.Start()
            objprocess.Close()
        Catch ex As Exception
            Beep()
        End Try
    End Sub


    Private Sub ContextMenuStripHelp_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripHelp.Opening

        ' Once licensed, the Register item is disabled. Nothing in this window enables it again.
        If demoversion = False Then
            RegisterToolStripMenuItem1.Enabled = False
        End If

    End Sub


    Private Sub OpenLastusedDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLastusedDatabaseToolStripMenuItem.Click

        ' On failure xmlsetupfile is cleared. That disables the "open last used" item and stops
        ' FormClosing from rewriting setup2, which therefore keeps its earlier content.
        If Not opendatabase_init() Then xmlsetupfile = ""

    End Sub


    Private Sub OpenNewDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenNewDatabaseToolStripMenuItem.Click

        ' The first filter accepts both .xml and .mdb, so picking the database file itself can be
        ' redirected to its setup file.
        OpenFileDialog1.Filter = "XML setup files (*.xml)| *.xml;*.mdb"
        ' The current setup file is remembered so it can be restored if the new one fails to open.
        Dim setupFileTemp As String = xmlsetupfile

        Try
            If Not xmlsetupfile = "" Then OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(xmlsetupfile)
        Catch ex As Exception
        End Try

        Dim chosenfile As String
        Dim xmlfile As String
        Dim msgtext As String

        Do
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                chosenfile = OpenFileDialog1.FileName

                If System.IO.Path.GetExtension(chosenfile).ToLower <> ".xml" Then

                    ' An .mdb choice is redirected to the same-named XML file in the same folder,
                    ' so D:\Arch\Docs.mdb becomes D:\Arch\Docs.xml.
                    xmlfile = IO.Path.GetDirectoryName(chosenfile) & "\" & IO.Path.GetFileNameWithoutExtension(chosenfile) & ".xml"

                    If IO.File.Exists(xmlfile) Then
                        xmlsetupfile = xmlfile
                        Exit Do
                    Else
                        ' If that XML file is missing, the filter is narrowed to .xml only and the
                        ' loop reopens the dialog after the explanation. Cancel leaves the sub
                        ' with xmlsetupfile unchanged.
                        OpenFileDialog1.FileName = ""
                        OpenFileDialog1.Filter = "XML setup files (*.xml)|*.xml"
                        msgtext = "Databases can only be opened via the XML file. The XML file (.xml) has the database information for the connection and the setup specifications. Each database has its own XML file. The XML file was created automatically when you built the database with the Infothek database builder."
                        msgtext = msgtext & vbCrLf & vbCrLf & "If you do not have the XML file for the database, you can create it in Setup / Advanced options / Create blank XML file.  More information in the user guide."
                        MessageBox.Show(msgtext, "Open", MessageBoxButtons.OK)
                    End If
                Else
                    xmlsetupfile = chosenfile
                    Exit Do
                End If
            Else
                Exit Sub
            End If
        Loop


        istutorial = False
        ' The earlier path is restored only if there was one. When no database was open before,
        ' the failed path stays in xmlsetupfile.
        If Not opendatabase_init() Then
            If setupFileTemp <> "" Then xmlsetupfile = setupFileTemp
        End If

    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' End terminates the process without raising FormClosing, so this exit neither saves
        ' setup2 nor clears the temp files.
        Application.DoEvents()
        End

    End Sub


    ' --------------- operations / global / import /export / custom --------
    Private Sub ButtonMenuOpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMenuOpt.Click
        PanelMenu.Focus()
        menuhover = False

        ' The options menu, like search and archive, is offered only while a database is open.
        If databaseopened = False Then
            MessageBox.Show("Please open a database", "Database", MessageBoxButtons.OK)
            LabelDatabase.Text = "Select database"
            Exit Sub
        End If

        ContextMenuStripOpt.Show(Me.Left + ButtonMenuOpt.Left + 10, Me.Top + PanelMenu.Height + 30)
        PanelMenu.Focus()
    End Sub


    Private Sub ImportDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportDatabaseToolStripMenuItem.Click
        ' Each import, export or global-edit request opens a fresh modal dialog, which blocks this
        ' window until it closes.
        Dim inputform As New FormImport
        inputform.ShowDialog()
    End Sub


    Private Sub ExportDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportDatabaseToolStripMenuItem.Click
        Dim inputform As New FormExport
        inputform.ShowDialog()
    End Sub


    Private Sub ContextMenuStripOpt_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripOpt.Opening

    End Sub


    Private Sub GlobalEditingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlobalEditingToolStripMenuItem.Click
        Dim inputform As New FormGlobal
        inputform.ShowDialog()
    End Sub


    ' ------------- SETUP NAVIGATION ---------------------
    Private Sub SetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click

        Try
            If Not frmIndexing Is Nothing Then frmIndexing.Hide()
            If Not frmSearch Is Nothing Then frmSearch.Hide()

            ' The setup form is created once and reused. It sits at Top = 0, unlike the search and
            ' indexing forms at 68.
            If frmSetup Is Nothing Then
                frmSetup = New FormSetup
                frmSetup.Top = 0
                frmSetup.MdiParent = Me
            End If
            frmSetup.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ' --------------- opentutorial.database ------
    Private Sub TutorialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutorialToolStripMenuItem.Click
        opentutorialdatabase()
    End Sub

    Public Sub opentutorialdatabase()
        Dim setupFileTemp As String = xmlsetupfile
        Dim tutorialxml As String = Application.StartupPath & "\Tutorial.xml"
        Dim tutorialmdb As String = Application.StartupPath & "\Tutorial.mdb"

        ' The tutorial database is copied into the per-user folder on first use and reused
        ' afterwards. A reused copy already has its data folder filled in.
        If Not IO.File.Exists(tempfolder & "\Tutorial.mdb") Then
            Try
                IO.File.Copy(tutorialmdb, tempfolder & "\Tutorial.mdb")
                IO.File.Copy(tutorialxml, tempfolder & "\Tutorial.xml")
                tutorialxml = tempfolder & "\Tutorial.xml"
                ' The shipped setup file names the copy's folder as |DataDirectory|.
                IO.File.WriteAllText(tutorialxml, IO.File.ReadAllText(tutorialxml).Replace("|DataDirectory|", tempfolder))
                xmlsetupfile = tutorialxml
            Catch ex As Exception
                MessageBox.Show("Error copying the tutorial database", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        Else
            tutorialxml = tempfolder & "\Tutorial.xml"
            xmlsetupfile = tutorialxml
        End If

        ' This check is on the shipped database beside the executable, not on the per-user copy,
        ' so it runs even when a copy already exists.
        If Not IO.File.Exists(tutorialmdb) Then
            MessageBox.Show(tutorialmdb & " file must be in the " & Application.StartupPath & " folder.", "Missing file", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Paths longer than 80 characters are shortened to the file name in the status bar.
        If tutorialxml.Length > 80 Then
            ToolStripStatusLabel1.Text = "Database link: " & IO.Path.GetFileName(tutorialxml)
        Else
            ToolStripStatusLabel1.Text = "Database link: " & tutorialxml
        End If

        ' istutorial is set before opening so opendatabase_init can see that the tutorial is being
        ' opened. On failure the previous setup file is restored when there was one.
        istutorial = True
        If Not opendatabase_init() Then
            If setupFileTemp <> "" Then
                xmlsetupfile = setupFileTemp
            End If
        End If
    End Sub

    Private Sub TutorialDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutorialDBToolStripMenuItem.Click
        opentutorialdatabase()
    End Sub

    Private Sub AdvancedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedToolStripMenuItem.Click
        menuhover = False
        ' The advanced menu is placed under the setup button, the same spot where the setup menu
        ' appears.
        AdvancedContextMenuStrip.Show(Me.Left + ButtonMenuSet.Left + 8, Me.Top + PanelMenu.Height + 30)
        PanelMenu.Focus()
    End Sub


    Private Sub CustomOperationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomOperationToolStripMenuItem.Click
        Dim Msgtext As String = "Custom operations must be run only by users who are familiar with the SQL language. Back up database. Test procedure. Proceed with care. "

        ' Only Cancel aborts. Closing the message box also returns Cancel for an OK/Cancel box.
        If MessageBox.Show(Msgtext, "Custom operations", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub

        Dim inputform As New FormCustom
        inputform.ShowDialog()

    End Sub


    ' -------------- check syscompatibility ---
    Public Sub checksyscompatibility()
        Try
            ' The probe saves a 20 by 20 bitmap as a CCITT4-compressed TIFF. If the system lacks a
            ' TIFF encoder or cannot apply that compression, Save throws and syscompatible becomes
            ' False.
            Dim myTiffEncoderParams As New System.Drawing.Imaging.EncoderParameters(1)
            Dim myTiffImageEncoder As System.Drawing.Imaging.ImageCodecInfo = Nothing
            myTiffEncoderParams.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Compression, System.Drawing.Imaging.EncoderValue.CompressionCCITT4)
            Dim encoders() As System.Drawing.Imaging.ImageCodecInfo = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders
            Dim ix As System.Drawing.Imaging.ImageCodecInfo
            ' The last encoder with the image/tiff MIME type is used. If none exists, the encoder
            ' stays Nothing and Save fails.
            For Each ix In encoders
                If ix.MimeType = "image/tiff" Then myTiffImageEncoder = ix
            Next ix

            ' The test image is left in the application-data folder and overwritten on each later
            ' probe.
            Dim testfile As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\compatibilitytest.tif"
            Dim tiffTemp As New System.Drawing.Bitmap(20, 20, Imaging.PixelFormat.Format24bppRgb)
            myTiffEncoderParams.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Compression, System.Drawing.Imaging.EncoderValue.CompressionCCITT4)
            tiffTemp.Save(testfile, myTiffImageEncoder, myTiffEncoderParams)

            syscompatible = True
        Catch ex As Exception
            syscompatible = False
        End Try

    End Sub


    Private Sub ContextMenuStripFile_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripFile.Opening

    End Sub


    Private Sub AddLinkedApplicationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddLinkedApplicationsToolStripMenuItem.Click
        Dim SetupApps As New FormApps
        SetupApps.ShowDialog()
    End Sub


    Public Sub changeconnectionstring()

        Dim connectionstring As String = ""
        Dim xmlTablename As String = ""
        Dim idName As String = ""
        Dim imgName As String = ""
        Dim filedir As String = ""
        Dim Msgtext As String
        Dim searchline As String = ""
        Dim queryline As String = ""
        Dim patterns As String = ""
        Dim mask As String = ""
        Dim block As String = ""
        Dim dropdownlist As String = ""
        Dim defaults As String = ""
        Dim orderby As String = ""
        Dim fn As String = ""

        Msgtext = "The XML file holds the connection string for the database. The connection string includes the all-important path to the database file name (.mdb). All databases are opened via the XML file and connection string stored therein. "
        Msgtext = Msgtext & "This option is typically used if you have moved the database and the XML file is no longer holds the correct path to the database file, and you cannot therefore open the database via the XML file. "
        Msgtext = Msgtext & "Use this option only if you need to change the file path to the database file; for all other changes use the Setup option."

        ' Only Yes continues. No and Cancel both leave without changes.
        If MessageBox.Show(Msgtext, "Connection string", MessageBoxButtons.YesNoCancel) <> DialogResult.Yes Then
            Exit Sub
        End If

        OpenFileDialog1.Filter = "XML files (*.xml)|*.xml"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            fn = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        ' Every field of the chosen setup file is read so the file can be rewritten with only the
        ' connection string and table name changed.
        Try
            Dim ds As New DataSet
            Dim xs As New XmlReaderSettings
            xs.DtdProcessing = DtdProcessing.Prohibit
            Using xr As XmlReader = XmlReader.Create(fn, xs)
                ds.ReadXml(xr)
            End Using
            Dim dt As DataTable = ds.Tables(0)
            Dim rowArray As DataRow() = dt.Select("True")
            Dim r As DataRow
            For Each r In rowArray
                ' All thirteen reads share one Try, so the first missing column ends reading for
                ' that row. For example, a file with only Connection and Tablename leaves IdName
                ' and every later field as empty strings.
                Try
                    connectionstring = CType(r("Connection"), String)
                    xmlTablename = CType(r("Tablename"), String)
                    idName = CType(r("IdName"), String)
                    imgName = CType(r("ImgName"), String)
                    filedir = CType(r("DirSubstitution"), String)
                    searchline = CType(r("SearchLineup"), String)
                    patterns = CType(r("Patterns"), String)
                    dropdownlist = CType(r("DropdownList"), String)
                    mask = CType(r("Mask"), String)
                    block = CType(r("Block"), String)
                    defaults = CType(r("Default"), String)
                    orderby = CType(r("OrderBy"), String)
                    queryline = CType(r("QueryLineup"), String)
                Catch ex As Exception
                End Try
            Next
            ds.Clear()
        Catch ex As Exception
            ' If the file cannot be parsed, a placeholder Jet connection string is offered for
            ' editing instead, and the table name starts empty.
            connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=xxxxxxxx;Persist Security Info=False"
            MessageBox.Show("XML file has errors. Continue and edit the connection string.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Dim frmFix As New FormFixXML
        frmFix.LabelHeader.Text = "Advanced operation! Please change the database path " & vbCrLf & "(.mdb file) of the connection string, and verify the Table name."
        frmFix.TextBoxConnectionString.Text = connectionstring
        frmFix.TextBoxTablename.Text = xmlTablename
        frmFix.Left = 20
        frmFix.Top = 20
        frmFix.TextBoxConnectionString.Focus()
        frmFix.ButtonOK.Focus()
        frmFix.ShowDialog()
        ' FormFixXML reports acceptance by setting its Tag to "OK". Any other Tag, including
        ' Nothing, means the user backed out.
        If frmFix.Tag <> "OK" Then Exit Sub

        Dim newconnectionstring As String = frmFix.TextBoxConnectionString.Text
        Dim Newtablename As String = frmFix.TextBoxTablename.Text
        ' If both values are unchanged, the file is not rewritten.
        If newconnectionstring = connectionstring And Newtablename = xmlTablename Then
            Exit Sub
        End If
        ' A value cleared in the dialog keeps the old one instead of being saved as empty.
        If Not newconnectionstring = "" Then connectionstring = newconnectionstring
        If Not Newtablename = "" Then xmlTablename = Newtablename

        Try
            ' The file is rewritten whole with all thirteen elements. Fields that were missing
            ' come back as empty elements, and any elements not listed here are dropped.
            Dim myWriter As New XmlTextWriter(fn, System.Text.Encoding.UTF8)
            myWriter.WriteStartDocument()
            myWriter.WriteStartElement("Setup")

            myWriter.WriteStartElement("Connection")
            myWriter.WriteString(connectionstring)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Tablename")
            myWriter.WriteString(xmlTablename)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("IdName")
            myWriter.WriteString(idName)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("ImgName")
            myWriter.WriteString(imgName)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("DirSubstitution")
            myWriter.WriteString(filedir)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("SearchLineup")
            myWriter.WriteString(searchline)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("QueryLineup")
            myWriter.WriteString(queryline)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Patterns")
            myWriter.WriteString(patterns)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Mask")
            myWriter.WriteString(mask)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Block")
            myWriter.WriteString(block)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("DropdownList")
            myWriter.WriteString(dropdownlist)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Default")
            myWriter.WriteString(defaults)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("OrderBy")
            myWriter.WriteString(orderby)
            myWriter.WriteEndElement()

            ' This closes Setup explicitly; WriteEndDocument then has nothing left to close.
            myWriter.WriteEndElement()
            myWriter.WriteEndDocument()
            myWriter.Flush()
            myWriter.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error *", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        MessageBox.Show("Done", "Connection string", MessageBoxButtons.OK)

    End Sub

    Private Sub ChangeConnectionStringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeConnectionStringToolStripMenuItem.Click
        changeconnectionstring()
    End Sub

    Private Sub NewDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewDatabaseToolStripMenuItem.Click
        Dim newdbform As FormCreateDB
        newdbform = New FormCreateDB
        newdbform.Show()
    End Sub

    Private Sub CreateBlankXMLFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateBlankXMLFileToolStripMenuItem.Click
        Dim connectionstring As String = ""
        Dim tablename As String = ""
        Dim fn As String = ""
        Dim msgtext As String
        msgtext = "The XML file holds the connection string for the database. The connection string includes the all-important path to the database file name (.mdb) and the database table name. All databases are opened via the XML file and connection string stored therein. "
        msgtext = msgtext & "Use this option only to create a basic blank XML file. Normally, the XML file is created by the system, when you create the database. Once the XML file exists, the specifications are posted in Setup."
        msgtext = msgtext & vbCrLf & vbCrLf & "Next, you will be asked to selecty the database file name."
        ' Only Yes continues to the database file dialog.
        If MessageBox.Show(msgtext, "XML file", MessageBoxButtons.YesNoCancel) <> DialogResult.Yes Then
            Exit Sub
        End If
        OpenFileDialog1.Filter = "MDB files (*.mdb)|*.mdb"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            fn = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        ' The connection string is built from the chosen .mdb path with the Jet 4.0 OLE DB
        ' provider.
        connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fn & ";Persist Security Info=False"

        Try
            ' The database is opened only to suggest a table name. If it cannot be opened, the
            ' error is ignored and the user types the name in the dialog.
            Dim myConnection As New System.Data.OleDb.OleDbConnection(connectionstring)
            myConnection.Open()
            Dim myTables As DataTable = myConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
            Dim Value As String
            For i As Integer = 0 To myTables.Rows.Count - 1
                ' Column 2 of the OLE DB Tables schema is TABLE_NAME. The first name not starting
                ' with MSys is taken, which skips the Access system tables.
                Value = myTables.Rows(i)(myTables.Columns(2).ColumnName).ToString()
                If Mid(Value, 1, 4) <> "MSys" Then
                    tablename = Value
                    Exit For
                End If
            Next
            myConnection.Close()
        Catch ex As Exception
        End Try

        Dim frmFix As New FormFixXML
        If Not tablename = "" Then frmFix.TextBoxTablename.Text = tablename
        frmFix.LabelHeader.Text = "Please verify the database file path in the connection string " & vbCrLf & "and enter the database Table name."
        frmFix.TextBoxConnectionString.Text = connectionstring
        frmFix.Left = 20
        frmFix.Top = 20
        frmFix.TextBoxConnectionString.Focus()
        frmFix.TextBoxTablename.Focus()
        frmFix.ShowDialog()
        ' As in changeconnectionstring, only a Tag of "OK" continues.
        If frmFix.Tag <> "OK" Then Exit Sub

        SaveFileDialog1.Filter = "XML files (*.xml)|*.xml"
        SaveFileDialog1.FilterIndex = 1
        ' The suggested file name is the database path with an .xml extension, so D:\Arch\Docs.mdb
        ' suggests D:\Arch\Docs.xml. That is the file the open dialog looks for when an .mdb is
        ' picked.
        SaveFileDialog1.FileName = IO.Path.ChangeExtension(fn, ".xml")
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                ' The new file holds only Connection and Tablename, taken from the dialog as the
                ' user left them. The remaining fields are meant to be filled in later through
                ' Setup.
                Dim myWriter As New XmlTextWriter(SaveFileDialog1.FileName, System.Text.Encoding.UTF8)
                myWriter.WriteStartDocument()
                myWriter.WriteStartElement("Setup")

                myWriter.WriteStartElement("Connection")
                myWriter.WriteString(frmFix.TextBoxConnectionString.Text)
                myWriter.WriteEndElement()

                myWriter.WriteStartElement("Tablename")
                myWriter.WriteString(frmFix.TextBoxTablename.Text)
                myWriter.WriteEndElement()

                myWriter.WriteEndDocument()
                myWriter.Flush()
                myWriter.Close()
            Catch ex As Exception
                MessageBox.Show("Unspecified error creating XML file", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
        Else
            Exit Sub
        End If

        MessageBox.Show("Done", "Connection string", MessageBoxButtons.OK)

    End Sub


End Class
