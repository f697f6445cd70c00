''' <summary>
''' Jobs 4 and 5: a port above 15, and auto-detecting the adapter's port.
''' </summary>
Public Class PortTests

    ''' <summary>
    ''' Returns the captions of the checked items in the port menu, MenuItem3.
    ''' </summary>
    Private Shared Function CheckedPorts(ByVal oUI As UI) As String()
        Return oUI.Main.MenuItem3.MenuItems.Cast(Of MenuItem)().Where(Function(m) m.Checked).Select(Function(m) m.Text).ToArray()
    End Function

    <Fact>
    Public Sub OtherCOMPort_SetsPortAbove15_AndRefusesLetters()
        Using oUI As New UI()
            ' The queued answer types 17 into the dialog's text box and presses OK.
            oUI.Answer("17")
            oUI.Main.mnuOtherCOMPort.PerformClick()
            ' A port outside the numbered menu items is marked by checking "Other COM Port".
            Assert.Equal({"Other COM Port"}, CheckedPorts(oUI))
            Assert.Contains("on Com Port 17.", oUI.Status)

            ' The dialog reopens showing 17. Letters are entered and OK is pressed, then the form
            ' is closed because it may stay open after refusing them.
            oUI.Answer(Sub(oForm)
                           Assert.Equal("17", CType(oForm, frmOtherCOMPort).txtCOMPort.Text)
                           CType(oForm, frmOtherCOMPort).txtCOMPort.Text = "COM"
                           UI.Press(oForm, "OK")
                           oForm.Close()
                       End Sub)
            oUI.Main.mnuOtherCOMPort.PerformClick()
            Assert.Equal("Other COM Port: Please enter a COM port number.", oUI.Dialogs.Last())
            ' After the refusal, COMM_PORT still holds 17.
            Assert.Equal(17, COMM_PORT)
            Assert.Equal({"Other COM Port"}, CheckedPorts(oUI))
        End Using
    End Sub

    <Fact>
    Public Sub AutoDetect_ChoosesPortOfAdapter()
        ' With no adapter present the port stays as it was.
        Using oUI As New UI("[DefaultValues]" & vbCrLf & "CommPort=4" & vbCrLf)
            ' With CommPort=4 and no monitor running, detection finds nothing and leaves COM4
            ' checked.
            oUI.Main.mnuAutoDetect.PerformClick()
            Assert.Equal({"COM4"}, CheckedPorts(oUI))

            ' The monitor stand-in on COM7 is found at start and from the menu.
            oUI.StartMonitor(7, "/dev/null")
            ' StartMonitor returns only once the COM7 file exists, so detection can find it.
            oUI.Main.mnuAutoDetect.PerformClick()
            Assert.Equal({"COM7"}, CheckedPorts(oUI))
            Assert.Contains("on Com Port 7.", oUI.Status)
            ' Exit saves COM2, so the restart below showing COM7 proves that detection ran at
            ' start and overrode the saved port.
            oUI.Main.mnuCOM2.PerformClick()
            oUI.Main.mnuExit.PerformClick()
            ' The monitor is still running here, because the outer Using has not yet disposed.
            Using oRestarted As New UI(IO.File.ReadAllText(UI.ConfigFile))
                Assert.Equal({"COM7"}, CheckedPorts(oRestarted))
                Assert.Contains("on Com Port 7.", oRestarted.Status)
            End Using
        End Using
    End Sub

End Class
