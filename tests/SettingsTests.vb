''' <summary>
''' Jobs 1, 2, 3, 14 and 16: start, model and port kept in config.ini, About, Exit.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' The common tail of every "Current Settings" status line.
    ''' </summary>
    Private Const Setup As String = ".  To change these settings please go to ""Setup""."

    <Fact>
    Public Sub Start_ShowsModelAndPortOfConfigIni()
        ' RSUnit is a number: 1 is RS300, 2 is RS500 and 3 is RS800, as the config checks in these
        ' tests show.
        Using oUI As New UI("[DefaultValues]" & vbCrLf & "RSUnit=3" & vbCrLf & "CommPort=12" & vbCrLf)
            Assert.Equal("Current Settings: RS800 on Com Port 12" & Setup, oUI.Status)
            Assert.True(oUI.Main.mnuRS800.Checked)
            Assert.True(oUI.Main.mnuCOM12.Checked)
            Assert.False(oUI.Main.mnuRS500.Checked Or oUI.Main.mnuCOM1.Checked)
            ' The delay menu item is hidden for RS800 and shown only after RS300 is chosen.
            Assert.False(oUI.Main.mniSetDelay.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Start_FallsBackToRS500OnCom1()
        ' First run: no config.ini; it is written with the defaults.
        Using oUI As New UI()
            ' With no config.ini, the defaults are RS500 on port 1.
            Assert.Equal("Current Settings: RS500 on Com Port 1" & Setup, oUI.Status)
            ' The first run writes the RS500 default as RSUnit=2.
            Assert.Contains("RSUnit=2", IO.File.ReadAllText(UI.ConfigFile))
        End Using
        ' Non-numeric values fall back too.
        Using oUI As New UI("[DefaultValues]" & vbCrLf & "RSUnit=RS800" & vbCrLf & "CommPort=x" & vbCrLf)
            ' A model name instead of a number, and letters instead of a port, both fall back to
            ' RS500 on port 1.
            Assert.Equal("Current Settings: RS500 on Com Port 1" & Setup, oUI.Status)
            Assert.True(oUI.Main.mnuRS500.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ModelAndPortChosenFromMenu_AreKeptAcrossRestart()
        Using oUI As New UI()
            oUI.Main.mnuRS300.PerformClick()
            oUI.Main.mnuCOM14.PerformClick()
            Assert.Equal("Current Settings: RS300 on Com Port 14" & Setup, oUI.Status)
            Assert.True(oUI.Main.mnuRS300.Checked And oUI.Main.mnuCOM14.Checked)
            Assert.False(oUI.Main.mnuRS500.Checked Or oUI.Main.mnuCOM1.Checked)
            Assert.True(oUI.Main.mniSetDelay.Visible)
            ' Exit writes the chosen settings to config.ini, and Dispose then finds the main form
            ' already closed.
            oUI.Main.mnuExit.PerformClick()
        End Using
        Dim sConfig As String = IO.File.ReadAllText(UI.ConfigFile)
        ' RS300 is saved as RSUnit=1 and port 14 as CommPort=14.
        Assert.Contains("RSUnit=1", sConfig)
        Assert.Contains("CommPort=14", sConfig)

        ' The restart reads back exactly the text that Exit wrote.
        Using oUI As New UI(sConfig)
            Assert.True(oUI.Main.mnuRS300.Checked And oUI.Main.mnuCOM14.Checked)
            Assert.Equal("Current Settings: RS300 on Com Port 14" & Setup, oUI.Status)
        End Using
    End Sub

    <Fact>
    Public Sub About_ShowsVersionAndBuild()
        Using oUI As New UI()
            Dim sDescription As String = "", sBuild As String = ""
            ' Queued before the menu click, the answer reads both labels while the About box is
            ' open, and checks that the Close button and the build label lie inside the form.
            oUI.Answer(Sub(oForm)
                           sDescription = CType(oForm, frmAbout).lblDescription.Text
                           sBuild = CType(oForm, frmAbout).lblBuild.Text
                           Assert.True(oForm.ClientRectangle.Contains(CType(oForm, frmAbout).cmdClose.Bounds))
                           ' The build label must start at least 10 pixels above the bottom edge.
                           Assert.InRange(CType(oForm, frmAbout).lblBuild.Top, 0, oForm.ClientSize.Height - 10)
                           UI.Press(oForm, "Close")
                       End Sub)
            oUI.Main.mnuAbout.PerformClick()
            Assert.Contains("Data Capture Utility v" & BuildInfo_Version & vbCrLf, sDescription)
            ' Five pieces means the description has exactly four CRLFs.
            Assert.Equal(5, sDescription.Split({vbCrLf}, StringSplitOptions.None).Length)
            ' The build text is "Build" followed by groups of four, two and two digits and then a
            ' number, separated by dots.
            Assert.Matches("^Build \d{4}\.\d{2}\.\d{2}\.\d+$", sBuild)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_DuringDownload_AsksAndSavesOnYes()
        Using oUI As New UI()
            oUI.Main.mnuCOM3.PerformClick()
            ' /dev/null gives the monitor an empty report, so the download is still in progress
            ' when Exit is chosen.
            oUI.StartMonitor(3, "/dev/null")
            oUI.Click(oUI.Main.cmdDownload)
            ' The model is changed during the download so that Exit's save can be checked
            ' afterwards.
            oUI.Main.mnuRS800.PerformClick()

            oUI.AnswerButton("No")
            oUI.Main.mnuExit.PerformClick()
            ' No keeps the program open with the download still running.
            Assert.Equal("Close Program: Download in process - Are you sure you want to quit?", oUI.Dialogs.Last())
            Assert.True(oUI.Main.Visible)
            Assert.False(oUI.Main.cmdDownload.Enabled)

            oUI.AnswerButton("Yes")
            oUI.Main.mnuExit.PerformClick()
            ' Yes closes the main form and saves the RS800 chosen during the download as RSUnit=3.
            Assert.False(oUI.Main.Visible)
            Assert.Contains("RSUnit=3", IO.File.ReadAllText(UI.ConfigFile))
        End Using
    End Sub

End Class
