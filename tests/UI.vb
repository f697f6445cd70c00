<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user does: starts frmMain as the program starts it, clicks its toolbar
''' and menus, answers the dialogs it opens, and runs the monitor stand-in beside it.
''' </summary>
Public Class UI
    Implements IDisposable

    Public ReadOnly Main As frmMain
    ''' <summary>
    ''' Caption and text of each dialog that opened, in order, such as "Error: Error Opening Comm Port 9.".
    ''' </summary>
    Public ReadOnly Dialogs As New List(Of String)
    Private ReadOnly m_Answers As New Queue(Of Action(Of Form))
    Private ReadOnly m_Seen As New List(Of Form)
    Private ReadOnly m_Timer As New Timer With {.Interval = 50}
    Private m_Monitor As Process
    Private m_Failure As Exception

    Public Shared ReadOnly ConfigFile As String = IO.Path.Combine(Application.StartupPath, "config.ini")

    ''' <summary>
    ''' Starts the program with this config.ini beside it, or with none.
    ''' </summary>
    Public Sub New(Optional ByVal sConfig As String = Nothing)
        If sConfig Is Nothing Then IO.File.Delete(ConfigFile) Else IO.File.WriteAllText(ConfigFile, sConfig)
        RS_DELAY = 0
        AddHandler m_Timer.Tick, AddressOf AnswerDialogs
        m_Timer.Start()
        Main = New frmMain
        Main.Show()
    End Sub

    Public ReadOnly Property Status As String
        Get
            Return Main.StatusBar.Panels(0).Text
        End Get
    End Property

    ''' <summary>
    ''' The next dialog that opens is handed to this, in place of being closed.
    ''' </summary>
    Public Sub Answer(ByVal oAnswer As Action(Of Form))
        m_Answers.Enqueue(oAnswer)
    End Sub

    ''' <summary>
    ''' The next dialog gets sText in its text box and then its button sButton.
    ''' </summary>
    Public Sub Answer(ByVal sText As String, Optional ByVal sButton As String = "OK")
        Answer(Sub(oForm)
                   Dim oBox As Control = Find(oForm, Function(c) TypeOf c Is TextBox)
                   oBox.Text = sText
                   Press(oForm, sButton)
               End Sub)
    End Sub

    Public Sub AnswerButton(ByVal sButton As String)
        Answer(Sub(oForm) Press(oForm, sButton))
    End Sub

    Public Shared Sub Press(ByVal oForm As Form, ByVal sButton As String)
        CType(Find(oForm, Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = sButton), Button).PerformClick()
    End Sub

    Public Shared Function Find(ByVal oParent As Control, ByVal oMatch As Func(Of Control, Boolean)) As Control
        For Each oControl As Control In oParent.Controls
            If oMatch(oControl) Then Return oControl
            Dim oFound As Control = Find(oControl, oMatch)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Each dialog other than the self-closing port detection is logged, then answered from the
    ''' queue, or closed. The answer runs after this tick, so that a dialog it opens is answered too.
    ''' An answer that fails closes its dialog, and the failure ends the test. A main form is no
    ''' dialog: a test that restarts the program inside another's Using has two, and this timer
    ''' must not close the new one while it loads.
    ''' </summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each oForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf oForm Is frmMain OrElse TypeOf oForm Is frmDetectCOMPort OrElse Not oForm.Visible OrElse m_Seen.Contains(oForm) Then Continue For
            m_Seen.Add(oForm)
            Dim oText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dialogs.Add(oForm.Text & ": " & If(oText Is Nothing, "", CStr(oText.GetValue(oForm))))
            Dim oAnswer As Action(Of Form) = If(m_Answers.Count > 0, m_Answers.Dequeue(), Sub(f) f.Close())
            oForm.BeginInvoke(Sub()
                                  Try
                                      oAnswer(oForm)
                                  Catch ex As Exception
                                      m_Failure = If(m_Failure, ex)
                                      oForm.Close()
                                  End Try
                              End Sub)
        Next
    End Sub

    ''' <summary>
    ''' Clicks a toolbar button, as a user can only while it is enabled.
    ''' </summary>
    Public Sub Click(ByVal oButton As ToolBarButton)
        Assert.True(oButton.Enabled, oButton.Text & " is disabled")
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.ToolBar, {New ToolBarButtonClickEventArgs(oButton)})
    End Sub

    Public Shared Sub WaitFor(ByVal oDone As Func(Of Boolean), Optional ByVal nSeconds As Integer = 120)
        Dim dtEnd As Date = Now.AddSeconds(nSeconds)
        While Not oDone()
            If Now > dtEnd Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Shared Sub Pause(ByVal nMilliseconds As Integer)
        Dim dtEnd As Date = Now.AddMilliseconds(nMilliseconds)
        WaitFor(Function() Now > dtEnd)
    End Sub

    ''' <summary>
    ''' Starts the monitor stand-in on COM&lt;nPort&gt; in the current directory, sending the report file.
    ''' </summary>
    Public Sub StartMonitor(ByVal nPort As Integer, ByVal sReportFile As String)
        Dim sScript As String = IO.Path.Combine(Application.StartupPath, "monitor.sh")
        m_Monitor = Process.Start(New ProcessStartInfo("bash", """" & sScript & """ " & nPort & " """ & sReportFile & """") With {.UseShellExecute = False})
        WaitFor(Function() IO.File.Exists("COM" & nPort), 20)
    End Sub

    Public Shared Function Sample(ByVal sModel As String) As String
        Return IO.Path.Combine(Application.StartupPath, "data", sModel & ".txt")
    End Function

    ''' <summary>
    ''' The sample report as the screen shows it after a download: each line ends in CRLF.
    ''' </summary>
    Public Shared Function SampleAsShown(ByVal sModel As String) As String
        Return IO.File.ReadAllText(Sample(sModel)).Replace(vbLf, vbCrLf).Replace("  Serial Number        ", " Serial Number         ")
    End Function

    ''' <summary>
    ''' Chooses the model and COM3 from the Setup menu, then downloads the model's sample report
    ''' from the monitor stand-in with the toolbar, answering an RS300 delay with nDelay. It returns
    ''' when the download has ended and its messages are closed.
    ''' </summary>
    Public Sub Download(ByVal sModel As String, Optional ByVal nDelay As Integer = 0)
        Main.MenuItem4.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text = sModel).PerformClick()
        Main.mnuCOM3.PerformClick()
        StartMonitor(3, Sample(sModel))
        If sModel = "RS300" Then Answer(nDelay.ToString())
        Click(Main.cmdDownload)
        WaitFor(Function() Not Main.tmrReadData.Enabled AndAlso Application.OpenForms.Cast(Of Form)().All(Function(f) f Is Main Or Not f.Visible))
    End Sub

    Public Sub StopMonitor()
        If m_Monitor Is Nothing Then Exit Sub
        Process.Start("kill", m_Monitor.Id.ToString()).WaitForExit()
        m_Monitor.WaitForExit()
        m_Monitor = Nothing
    End Sub

    ''' <summary>
    ''' Closes the program as File > Exit does, answering Yes if it asks, and stops the monitor.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program closes its dialogs without disposing them. Mono's finalizer of such a form
        ' reaches into its owner, this main form, and fails once that is disposed.
        For Each oForm As Form In m_Seen.Union(Application.OpenForms.Cast(Of Form)())
            GC.SuppressFinalize(oForm)
        Next
        If Not Main.IsDisposed Then
            AnswerButton("Yes")
            Main.Close()
        End If
        StopMonitor()
        m_Timer.Dispose()
        Main.Dispose()
        If m_Failure IsNot Nothing Then Throw New Exception("A dialog's answer failed", m_Failure)
    End Sub

End Class
