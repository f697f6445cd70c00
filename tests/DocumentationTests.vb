''' <summary>
''' Job 15: each link of the documentation library opens its own PDF from docs beside the program,
''' in the viewer that the system associates with PDFs (README: binfmt_misc and mupdf).
''' </summary>
Public Class DocumentationTests

    ''' <summary>
    ''' The processes whose command line names the file.
    ''' </summary>
    Private Shared Function Viewers(ByVal sFile As String) As Integer()
        ' Process ids are the all-digit directory names under /proc, and each one's cmdline holds
        ' its arguments separated by NUL characters, so a plain substring test finds the file
        ' name.
        Return IO.Directory.GetDirectories("/proc").Select(Function(d) IO.Path.GetFileName(d)).
            Where(Function(p) p.All(AddressOf Char.IsDigit)).
            Where(Function(p)
                      ' A process can exit or refuse access between listing and reading, so any
                      ' read failure counts as no match.
                      Try
                          Return IO.File.ReadAllText("/proc/" & p & "/cmdline").Contains(sFile)
                      Catch ex As Exception
                          Return False
                      End Try
                  End Function).Select(Function(p) CInt(p)).ToArray()
    End Function

    <Fact>
    Public Sub EachLink_OpensItsPdf()
        Dim sOpened As New List(Of String)
        Using oUI As New UI()
            oUI.Answer(Sub(oForm)
                           For Each oLink As LinkLabel In oForm.Controls.OfType(Of LinkLabel)().OrderBy(Function(l) l.Top)
                               ' The files are listed before each click, so the wait below looks
                               ' only for a viewer of a file already in docs.
                               Dim sBefore As String() = IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "docs"))
                               GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).
                                   Invoke(oLink, {New LinkLabelLinkClickedEventArgs(oLink.Links(0))})
                               Dim nViewers As Integer() = {}
                               Dim sFile As String = Nothing
                               ' Polls until some process names a docs file, then kills every such
                               ' process so that the next link's viewer is not taken for this
                               ' one's.
                               UI.WaitFor(Function()
                                              sFile = sBefore.FirstOrDefault(Function(f) Viewers(IO.Path.GetFileName(f)).Length > 0)
                                              Return sFile IsNot Nothing
                                          End Function, 20)
                               sOpened.Add(IO.Path.GetFileName(sFile))
                               For Each nViewer As Integer In Viewers(IO.Path.GetFileName(sFile))
                                   Process.GetProcessById(nViewer).Kill()
                               Next
                           Next
                           oForm.Close()
                       End Sub)
            oUI.Main.mniViewDocLibr.PerformClick()
            Assert.Equal("Belnodor Data Capture Documentation Library: ", oUI.Dialogs.Last())
        End Using
        ' Counting distinct names makes the test fail if two links open the same PDF.
        Assert.Equal(9, sOpened.Distinct().Count())
    End Sub

End Class
