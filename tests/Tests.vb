' The tests of Shutdown Blocker: each shows the program's own forms, all on this one thread as Mono's Windows Forms
' wants, with the stand-in for the vendor's web servers serving the test's own files. Prints "N passed, N failed".
Module Tests

    ''' <summary>
    ''' Port for the in-process vendor server, which the program reaches through http_proxy. It must
    ''' be free on the machine.
    ''' </summary>
    Const Port As Integer = 8643
    ''' <summary>
    ''' Folder the server answers from. It is wiped and refilled before every test, so a test may
    ''' change or delete files there freely.
    ''' </summary>
    ReadOnly Served As String = Path.Combine(Path.GetTempPath(), "ShutdownBlocker.Tests")
    ''' <summary>
    ''' Source of the served files, found four folders above the test binary's folder. If that
    ''' layout does not hold, Directory.GetFiles throws in ServeStubFiles.
    ''' </summary>
    ReadOnly StubFiles As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "VendorServer", "files")
    ''' <summary>
    ''' A successful unpack of a Shutdown-Blocker package is detected by this file existing under
    ''' the temp folder.
    ''' </summary>
    ReadOnly Installed As String = Path.Combine(Path.GetTempPath(), "Demo Works", "Shutdown-Blocker", "Liesmich.txt")
    ''' <summary>
    ''' Text that AnswerMessageBox looks for on the button it clicks. It is reset to No before each
    ''' test.
    ''' </summary>
    Dim Answer As String
    ''' <summary>
    ''' Set when a message box was answered, so a test can tell whether the program asked anything.
    ''' </summary>
    Dim Asked As Boolean

    <STAThread()> _
    Function Main() As Integer
        ' Sends the program's web requests to the local server, which answers by path alone,
        ' whatever host was named.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port & "/")
        ' Gives the program the same temp folder that Installed is built from.
        Environment.SetEnvironmentVariable("TEMP", Path.GetTempPath())
        ' A background thread does not keep the process alive once Main returns.
        Dim server As New Threading.Thread(Sub() VendorServer.VendorServer.Serve(Port, Served))
        server.IsBackground = True
        server.Start()
        ' A Windows Forms timer still ticks while a modal MsgBox runs its own message loop on this
        ' thread. That lets it press the box's button instead of the test hanging.
        Dim answerer As New Timer With {.Interval = 300}
        AddHandler answerer.Tick, AddressOf AnswerMessageBox
        answerer.Start()
        Dim passed, failed As Integer
        ' Every public method whose name starts with Test_ is run, in whatever order GetMethods
        ' returns.
        For Each test In GetType(Tests).GetMethods().Where(Function(m) m.Name.StartsWith("Test_"))
            Try
                ServeStubFiles()
                ' Invoke wraps a failed Check in a TargetInvocationException, hence the
                ' InnerException in the report.
                test.Invoke(Nothing, Nothing)
                passed += 1
                Console.WriteLine("PASS " & test.Name)
            Catch ex As Exception
                failed += 1
                Console.WriteLine("FAIL " & test.Name & ": " & If(ex.InnerException, ex).ToString())
            End Try
            ' Open forms are disposed after every test, pass or fail, so the next test gets fresh
            ' default instances. ToList copies the list because disposing changes OpenForms.
            For Each form In Application.OpenForms.Cast(Of Form).ToList()
                form.Dispose()
            Next
            Application.DoEvents() ' takes the quit that Login_FormClosed posts, or the next MsgBox would end at once
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function

    ' Answers the program's MsgBox with the button that the test chose.
    Private Sub AnswerMessageBox(ByVal sender As Object, ByVal e As EventArgs)
        ' First throws when no button's text contains Answer.
        For Each form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
            Asked = True
            form.Controls.OfType(Of Button).First(Function(b) b.Text.Contains(Answer)).PerformClick()
        Next
    End Sub

    Private Sub ServeStubFiles()
        ' Deleting first drops whatever an earlier test moved, renamed or wrote.
        If Directory.Exists(Served) Then Directory.Delete(Served, True)
        For Each file In Directory.GetFiles(StubFiles, "*", SearchOption.AllDirectories)
            Dim target As String = Path.Combine(Served, file.Substring(StubFiles.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            IO.File.Copy(file, target)
        Next
        ' The default list names Shutdown-Blocker at 1.0, so no update is offered unless a test
        ' serves another list.
        Serve("uploads/vicftasam.txt", "Shutdown-Blocker;1.0/!/Account Manager;2.0")
        Global.Shutdown_Blocker.My.MySettings.Default.IdentificationData = ""
        Answer = "No"
        Asked = False
    End Sub

    ' Serves content under the path, or answers 404 there where content is Nothing.
    Private Sub Serve(ByVal file As String, ByVal content As String)
        ' Deleting makes the server answer 404 for the path, while an empty string serves an empty
        ' file.
        If content Is Nothing Then IO.File.Delete(Path.Combine(Served, file)) Else IO.File.WriteAllText(Path.Combine(Served, file), content)
    End Sub

    Private Sub Check(ByVal ok As Boolean, ByVal what As String)
        If Not ok Then Throw New Exception(what)
    End Sub

    ''' <summary>
    ''' Tests check Login right after Show, so they rely on its identification and update check
    ''' having finished by then.
    ''' </summary>
    Private Function ShowLogin() As Login
        Dim login As Login = Global.Shutdown_Blocker.My.MyProject.Forms.Login
        login.Show()
        Return login
    End Function

    Public Sub Test_Identification_refused_saves_the_list()
        Dim login As Login = ShowLogin()
        Check(login.Text = "VellaRen - Identifizieren", "the window Login opens")
        Check(Not Asked, "no update is asked for at version 1.0")
        Check(login.Label2.Text = "Ihr Computer wurde nicht identifiziert.", "Label2: " & login.Label2.Text)
        Check(login.OK.Text = "Beenden", "OK: " & login.OK.Text)
        Check(login.LinkLabel1.Visible, "Wieso? is shown")
        Check(Global.Shutdown_Blocker.My.MySettings.Default.IdentificationData = IO.File.ReadAllText(Path.Combine(Served, "uploads/id-liste.txt")), "the list is saved")
    End Sub

    Public Sub Test_Saved_list_used_and_without_any_no_connection()
        Dim saved As String = IO.File.ReadAllText(Path.Combine(Served, "uploads/id-liste.txt"))
        Global.Shutdown_Blocker.My.MySettings.Default.IdentificationData = saved
        ' With the served list empty, the message can only come from the saved list.
        Serve("uploads/id-liste.txt", "")
        Dim login As Login = ShowLogin()
        Check(login.Label2.Text = "Ihr Computer wurde nicht identifiziert.", "saved list: " & login.Label2.Text)
        Check(Global.Shutdown_Blocker.My.MySettings.Default.IdentificationData = saved, "the saved list stays")
        login.Dispose()
        Global.Shutdown_Blocker.My.MySettings.Default.IdentificationData = ""
        ' Both files now answer 404 and nothing is saved, so the program has no list at all.
        Serve("uploads/id-liste.txt", Nothing)
        Serve("uploads/vicftasam.txt", Nothing)
        login = ShowLogin()
        Check(login.Label2.Text.StartsWith("Es konnte keine Verbindung zum Server aufgebaut"), "no list: " & login.Label2.Text)
        Check(login.OK.Text = "Beenden", "OK: " & login.OK.Text)
    End Sub

    Public Sub Test_Wieso_shows_the_reasons_and_their_explanation()
        Dim login As Login = ShowLogin()
        ' OnLinkClicked is protected, so reflection raises LinkClicked for the first link as a
        ' real click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(login.LinkLabel1, {New LinkLabelLinkClickedEventArgs(login.LinkLabel1.Links(0))})
        Check(login.ComboBox1.Visible AndAlso login.ComboBox1.Items.Count = 4, "the reasons are shown")
        ' Index 2 is the third of the four reasons.
        login.ComboBox1.SelectedIndex = 2
        Check(login.Label1.Text = "Melden Sie den Computer über den Account Manager erneut an.", "Label1: " & login.Label1.Text)
    End Sub

    Public Sub Test_Beenden_closes_the_program()
        Dim login As Login = ShowLogin()
        login.OK.PerformClick()
        Check(login.IsDisposed, "OK Beenden closes Login")
        login = ShowLogin()
        login.BeendenToolStripMenuItem.PerformClick()
        Check(login.IsDisposed, "Anmeldung > Beenden closes Login")
    End Sub

    Public Sub Test_Closing_Form1_ends_the_program()
        Dim login As Login = ShowLogin()
        Global.Shutdown_Blocker.My.MyProject.Forms.Form1.Show()
        ' Closing Form1 runs its FormClosed handler, which closes Login.
        Global.Shutdown_Blocker.My.MyProject.Forms.Form1.Close()
        Check(login.IsDisposed, "Login is closed")
    End Sub

    Public Sub Test_Update_installs_and_closes_the_program()
        ' Shutdown-Blocker comes second at 1.1, so the update must be found anywhere in the list,
        ' not only first.
        Serve("uploads/vicftasam.txt", "Account Manager;2.0/!/Shutdown-Blocker;1.1")
        Answer = "Yes"
        Dim login As Login = ShowLogin()
        Check(Asked, "the update is asked for")
        Check(IO.File.Exists(Installed), "the package is unpacked")
        Check(login.IsDisposed, "the program is closed")
    End Sub

    Public Sub Test_Missing_file_shown_in_Errors_and_DOWNLOAD_installs_again()
        Dim package As String = Path.Combine(Served, "downloads/Shutdown-Blocker.ade")
        ' With the package moved away the server answers 404, which Downloads is expected to show
        ' in Errors.
        IO.File.Move(package, package & ".weg")
        Dim downloads As Downloads = Global.Shutdown_Blocker.My.MyProject.Forms.Downloads
        downloads.Show()
        Check(Global.Shutdown_Blocker.My.MyProject.Forms.Errors.Visible AndAlso Global.Shutdown_Blocker.My.MyProject.Forms.Errors.TextBox1.Text.Contains("404"), "Errors shows the failed download: " & Global.Shutdown_Blocker.My.MyProject.Forms.Errors.TextBox1.Text)
        IO.File.Move(package & ".weg", package)
        ' Button1 downloads again now that the package is back in place.
        downloads.Button1.PerformClick()
        Check(IO.File.Exists(Installed), "the package is unpacked")
        Check(downloads.IsDisposed, "Downloads is closed")
    End Sub

    Public Sub Test_Downloads_says_when_Shutdown_Blocker_is_not_listed()
        ' Removes any earlier install, so a leftover Liesmich.txt cannot satisfy the check below.
        If Directory.Exists(Path.GetDirectoryName(Installed)) Then Directory.Delete(Path.GetDirectoryName(Installed), True)
        ' The project list names only Account Manager, leaving Shutdown-Blocker unlisted.
        Serve("projects.txt", "Account Manager;2.0;Verwaltet die Programme.;http://updates.example/downloads/Account-Manager.ade")
        Dim downloads As Downloads = Global.Shutdown_Blocker.My.MyProject.Forms.Downloads
        downloads.Show()
        Check(Asked, "it says that the update could not be started")
        Check(downloads.ListBox1.Items.Count = 1 AndAlso Not Directory.Exists(Path.GetDirectoryName(Installed)), "nothing is installed")
    End Sub
End Module
