''' <summary>
''' The main window's jobs, through CheckPermForm as the program opens it: controls found by name,
''' buttons clicked with PerformClick. One class, so xunit runs the tests one after another.
''' </summary>
Public Class CheckPermFormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh instance from xunit, so Open sets this window anew and Dispose
    ''' releases it after the test.
    ''' </summary>
    Private form As CheckPermForm
    ''' <summary>
    ''' Set only by OnDialog, so it stays Nothing in tests that expect no second window; Dispose
    ''' checks for that.
    ''' </summary>
    Private dialogTimer As Timer

    ''' <summary>Builds and shows the main window on the test's own thread.</summary>
    Private Sub Open()
        form = New CheckPermForm()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If dialogTimer IsNot Nothing Then dialogTimer.Dispose()
        form.Dispose()
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        ' Searches nested controls too and takes the first match; if no control has the name,
        ' indexing the empty array throws and the test fails.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Function Status() As String
        Return Find(Of Label)("lb_Status").Text
    End Function

    ''' <summary>
    ''' Hands the first other window that opens, while the main window waits in a modal dialog, to
    ''' handle, which must close it.
    ''' </summary>
    Private Sub OnDialog(handle As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread's message loop, so it keeps firing while a
        ' modal dialog runs its own loop inside PerformClick.
        dialogTimer = New Timer With {.Interval = 50}
        AddHandler dialogTimer.Tick,
            Sub()
                For Each other As Form In Application.OpenForms
                    ' Skips the main window and hidden forms, so the first visible other window is
                    ' taken.
                    If other IsNot form AndAlso other.Visible Then
                        ' Stopped before handle runs, so a tick during the handler cannot hand the
                        ' same window over twice.
                        dialogTimer.Stop()
                        handle(other)
                        Exit Sub
                    End If
                Next
            End Sub
        dialogTimer.Start()
    End Sub

    <Fact>
    Public Sub StartOpensTheMainWindowReady()
        ' Confirms the program's entry point is declared on CheckPermForm, the class these tests
        ' drive.
        Assert.Same(GetType(CheckPermForm), GetType(CheckPermForm).Assembly.EntryPoint.DeclaringType)
        Open()
        Assert.True(form.Visible)
        Assert.Equal("Ready...", Status())
    End Sub

    <Fact>
    Public Sub PickedDirectoryBecomesTheStartingDirectory()
        Open()
        ' Under Mono the folder dialog is a form with a folder tree: pick the first folder, then OK.
        OnDialog(Sub(dialog)
                     Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().First()
                     tree.SelectedNode = tree.Nodes(0).Nodes(0)
                     dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                 End Sub)
        ' This click returns only after the timer's handler has pressed OK in the folder dialog.
        Find(Of Button)("btnGetStartDir").PerformClick()
        Assert.True(Directory.Exists(Find(Of TextBox)("tb_StartingDir").Text))
    End Sub

    <Theory>
    <InlineData("btnDirSecurityFull")>
    <InlineData("btnCSVSecurity")>
    Public Sub DirectorySecurityOfAMissingDirectoryEndsInError(button As String)
        Open()
        ' A fresh GUID under the temp folder names a directory that does not exist.
        Find(Of TextBox)("tb_StartingDir").Text = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Find(Of Button)(button).PerformClick()
        Assert.Equal("Error.", Status())
        ' After the error the clicked button must be usable again and Stop hidden.
        Assert.True(Find(Of Button)(button).Enabled)
        Assert.False(Find(Of Button)("btnStop").Visible)
    End Sub

    <Fact>
    Public Sub GoWithoutUserIsRefused()
        Open()
        Dim refusal As Form = Nothing
        OnDialog(Sub(dialog)
                     refusal = dialog
                     dialog.Close()
                 End Sub)
        ' With the user box left empty the scan shows a window; the handler records it and closes
        ' it.
        Find(Of Button)("btnFullScan").PerformClick()
        Assert.NotNull(refusal)
        Assert.Equal("Ready...", Status())
        Assert.Equal("", Find(Of TextBox)("txtResults").Text)
    End Sub

    <Fact>
    Public Sub StopCancelsTheScan()
        Open()
        Find(Of TextBox)("tb_user").Text = "Everyone"
        Find(Of TextBox)("tb_StartingDir").Text = Path.GetTempPath()
        ' BeginInvoke queues the Stop click to run once the UI thread processes messages; the test
        ' relies on that happening while the scan below is still running.
        form.BeginInvoke(New Action(AddressOf Find(Of Button)("btnStop").PerformClick))
        Find(Of Button)("btnFullScan").PerformClick()
        Assert.Equal("Canceled", Status())
        Assert.False(Find(Of Button)("btnStop").Visible)
        Assert.True(Find(Of GroupBox)("GroupBox1").Enabled)
    End Sub

    <Fact>
    Public Sub CopyPutsTheResultsOnTheClipboard()
        Open()
        ' The GUID makes the text unique, so older clipboard content cannot match by chance.
        Dim results As String = "C:\Data,Sales," & Guid.NewGuid().ToString() & ",Allow"
        Find(Of TextBox)("txtResults").Text = results
        Find(Of Button)("btnResult2Clip").PerformClick()
        Assert.Equal(results, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersionAndOkClosesIt()
        Open()
        Dim about As Form = Nothing, title As String = Nothing, version As String = Nothing
        OnDialog(Sub(dialog)
                     about = dialog
                     title = dialog.Controls.Find("LabelProductName", True)(0).Text
                     version = dialog.Controls.Find("LabelVersion", True)(0).Text
                     CType(dialog.Controls.Find("OKButton", True)(0), Button).PerformClick()
                 End Sub)
        Find(Of Button)("btnAbout").PerformClick()
        Assert.IsType(Of AboutBox1)(about)
        Assert.Equal("Directory Permission Checker", title)
        ' The expected version is read from the assembly name, the same number the About box
        ' formats from its application info.
        Assert.Equal("Version " & GetType(AboutBox1).Assembly.GetName().Version.ToString(), version)
        ' Pressing OK closed the About box, so it is no longer visible.
        Assert.False(about.Visible)
    End Sub

End Class
