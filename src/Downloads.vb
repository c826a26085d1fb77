Imports System.ComponentModel
Imports System.Net
Imports System.Reflection
Imports Shell32
Imports System.IO
Imports System.IO.Path
Imports System.Management

Public Class Downloads

    ''' <summary>
    ''' Extracts a zip archive by using the Windows Shell: the archive is opened as a shell folder
    ''' and its items are copied into the target folder.
    ''' </summary>
    Public Class ClassUnzip
        Private _file As String '* Zu entpackende Datei
        Private _folder As String
        Private _towhere As String '* Zielordner
        Private _shell As Shell32.IShellDispatch2
#Region " Konstruktor & Destruktor "
        Public Sub New(ByVal file As String, ByVal towhere As String)
            Me._file = file
            Me._towhere = towhere
            ' If towhere is rooted, Path.Combine returns it unchanged. Otherwise it is taken
            ' relative to the archive's folder. Changing either property later does not recompute
            ' this value.
            Me._folder = Combine(GetDirectoryName(Me._file), Me._towhere)
            '* Creating new Shell.Application Com
            Me._shell = CType(CreateObject("Shell.Application"), Shell32.IShellDispatch2)
        End Sub
#End Region

#Region " Methods "
        Public Function UnzipNow() As Boolean
            '* Create Directory if not Exists
            If Not Directory.Exists(Me._folder) Then
                Directory.CreateDirectory(Me._folder)
            End If
            RaiseEvent Unzipstart()

            ' NameSpace returns Nothing if the folder cannot be opened. In that case nothing is
            ' extracted, yet both events still fire and the method still returns True.
            Dim targetfolder As Shell32.Folder = Me._shell.NameSpace(Me._folder)
            If Not targetfolder Is Nothing Then
                ' Passing Missing.Value leaves the copy options at the Shell defaults.
                targetfolder.CopyHere(Me._shell.NameSpace(Me._file).Items, Missing.Value)
            End If
            RaiseEvent UnzipFinishd()
            Return True
        End Function
#End Region

#Region " Properties "
        Public Property UnZipFile() As String
            Get
                Return Me._file
            End Get
            Set(ByVal value As String)
                Me._file = value
            End Set
        End Property
        Public Property UnzipTo() As String
            Get
                Return Me._towhere
            End Get
            Set(ByVal value As String)
                Me._towhere = value
            End Set
        End Property
#End Region

#Region " Events "
        Public Event Unzipstart()
        Public Event UnzipFinishd()
#End Region

    End Class
    ''' <summary>
    ''' When cut is True, Downloads_Shown closes the form as soon as it is first displayed.
    ''' </summary>
    Dim eo As Boolean = True
    Dim cut As Boolean = False
    ''' <summary>
    ''' The trailing run of spaces opens a visible gap between the end of the scrolling text and its
    ''' next repetition in PictureBox1_Paint.
    ''' </summary>
    Dim sAnimatedText As String = My.Resources.DownloadsBeschreibung & "                                                                                                     "
    Dim TimerIntervall As Integer = 100
    ''' <summary>
    ''' Current start offset of the marquee text: oTimer_Tick raises it by one, and
    ''' PictureBox1_Paint wraps it back to 1 once it passes the text length.
    ''' </summary>
    Dim nPos As Integer = 0
    WithEvents oTimer As Timer
    Dim Projects() As String
    ''' <summary>
    ''' Download addresses of the selected project, taken from field 3 of its record and split on
    ''' "!!!"; afterclick downloads and unpacks them in this order.
    ''' </summary>
    Dim actuellAdress() As String
    Dim Dateinummer As Integer
    ''' <summary>
    ''' Every project gets its own subfolder named after field 0 of its record inside this temp
    ''' folder.
    ''' </summary>
    Dim VendorPath As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "Demo Works")
    ''' <summary>
    ''' Dcomplete and Dfehler link the asynchronous download to afterclick: the completion handler
    ''' sets them, and the wait loop in afterclick reads them.
    ''' </summary>
    Dim Dcomplete As Boolean
    Dim Dfehler As Exception
    ''' <summary>
    ''' Index of the list entry picked during Load; ListBox1_SelectedIndexChanged always forces the
    ''' selection back to this value.
    ''' </summary>
    Dim sel As Integer
    Private Sub AddInfo(ByVal Project As String, ByVal Version As String, ByVal Description As String)
        Label1.Text = "Projekt: " & Project & vbNewLine & "Version: " & Version & vbNewLine & "Beschreibung: "
        TextBox1.Text = Description
    End Sub

    ''' <summary>
    ''' The Try covers the case where the form closes before Load has created oTimer, which leaves
    ''' it Nothing.
    ''' </summary>
    Private Sub Downloads_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            oTimer.Stop()
            oTimer.Dispose()
        Catch ex As Exception
        End Try
        Login.Close()

    End Sub
    Private Sub Downloads_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If My.Computer.FileSystem.DirectoryExists(VendorPath) = False Then My.Computer.FileSystem.CreateDirectory(VendorPath)
            Dim Web As New WebClient
            Dim infos As String = Web.DownloadString("http://updates.example/projects.txt")
            ' The downloaded text holds one record per project, separated by "/!/". Each record is
            ' itself split on ";" by GetInfo.
            Projects = Split(infos, "/!/")
            For index = 0 To Projects.Length - 1
                ListBox1.Items.Add(GetInfo(index)(0))
            Next
            ' Project 0 is shown first, before the search below picks the entry to install.
            Dim SD() As String = GetInfo(0)
            AddInfo(SD(0), SD(1), SD(2))
            actuellAdress = Split(SD(3), "!!!")
            For index = 0 To ListBox1.Items.Count - 1
                ' The match is a case-insensitive substring test, and the first entry that matches
                ' wins.
                If ListBox1.Items(index).ToString.ToLower.Contains("shutdown-blocker") Then
                    sel = index
                    ListBox1.SelectedIndex = index
                    Exit For
                End If
            Next
            If ListBox1.SelectedItem IsNot Nothing AndAlso ListBox1.SelectedItem.ToString.ToLower.Contains("shutdown-blocker") Then
                ' afterclick runs synchronously inside Load, so the whole download and install
                ' happens before the form is shown, and it ends by closing the form.
                afterclick()
            Else
                If MsgBox("Das Update konnte nicht gestartet werden. Sie können es aber manuell versuchen.", MsgBoxStyle.YesNo, "Update fehlgeschlagen.") = MsgBoxResult.Yes Then
                    MsgBox("Starten Sie dazu einfach den Account Manager und klicken Sie auf <neue Programme von Demo Works installieren>. Dort finden Sie den Download-Blocker und laden einfach die neueste Version herunter.")
                End If
                Try
                    Dim path As String = My.Computer.FileSystem.SpecialDirectories.Programs
                    path += "\Demo Works\"
                    ' Searches every subfolder of the Start menu programs folder and launches each
                    ' file whose path contains the shortcut name.
                    For Each Dat In My.Computer.FileSystem.GetFiles(path, FileIO.SearchOption.SearchAllSubDirectories)
                        If Dat.Contains("Account Manager.appref-ms") Then Process.Start(Dat)
                    Next
                    Me.Close()
                Catch
                End Try
            End If

            ' Both branches above can close the form, so this check keeps the timer from being
            ' created on a disposed form.
            If IsDisposed Then Exit Sub
            oTimer = New Timer
            oTimer.Interval = TimerIntervall
            oTimer.Start()
            Timer1.Start()
        Catch ex As Exception
            handleError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Record fields are 0 name, 1 version, 2 description and 3 addresses. For example
    ''' "A;1.0;text;x/a.ade!!!x/b.exe" yields four fields, and field 3 later gives two addresses.
    ''' </summary>
    Public Function GetInfo(ByVal Element As Integer)
        Return Split(Projects(Element), ";")
    End Function
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Putting sel back also means that the record shown and actuellAdress always belong to the
        ' entry chosen during Load.
        ListBox1.SelectedIndex = sel
        Dim SD() As String = GetInfo(ListBox1.SelectedIndex)
        AddInfo(SD(0), SD(1), SD(2))
        actuellAdress = Split(SD(3), "!!!")
    End Sub
    Private Sub handleError(ByVal exc As Exception)
        Errors.TextBox1.Text = exc.Message
        Errors.Show()
    End Sub
    Public WithEvents downloader As WebClient
    Private Sub Download(ByVal Adresse As String, ByVal SpeicherOrt As String)
        ' A new WebClient is stored in the WithEvents field on each call, so the progress and
        ' completion handlers attach to the current download.
        downloader = New WebClient
        downloader.DownloadFileAsync(New Uri(Adresse), SpeicherOrt)
    End Sub
    Private Sub downloader_DownloadFileCompleted(ByVal sender As Object, _
    ByVal e As System.ComponentModel.AsyncCompletedEventArgs) _
    Handles downloader.DownloadFileCompleted
        Application.DoEvents()
        Threading.Thread.Sleep(800)
        ProgressBar1.Value = 0
        Label2.Text = "Fertig..."
        Label3.Text = "Download abgeschlossen."
        ' Dfehler is set before Dcomplete, so when the wait loop in afterclick exits it already
        ' sees the error, which is Nothing on success.
        Dfehler = e.Error
        Dcomplete = True
    End Sub
    Private Sub downloader_DownloadProgressChanged(ByVal sender As Object, _
    ByVal e As System.Net.DownloadProgressChangedEventArgs) _
    Handles downloader.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        ' Sizes are divided by 1000, not 1024, and rounded to two decimals.
        Label2.Text = Math.Round(e.BytesReceived / 1000, 2) & " von " & Math.Round(e.TotalBytesToReceive / 1000, 2) & " KB"
        Label3.Text = e.ProgressPercentage & "% - Datei " & Dateinummer & " von " & actuellAdress.Length
    End Sub
    Private Sub afterclick()
        If My.Computer.Network.IsAvailable Then
            ListBox1.Enabled = False
            Button1.Enabled = False
            Try
                ' Deleting and recreating the project folder keeps files from an earlier run out
                ' of both the unpack step and the .exe scan below.
                If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.CombinePath(VendorPath, GetInfo(ListBox1.SelectedIndex)(0))) Then
                    My.Computer.FileSystem.DeleteDirectory(My.Computer.FileSystem.CombinePath(VendorPath, GetInfo(ListBox1.SelectedIndex)(0)), FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
                My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.CombinePath(VendorPath, GetInfo(ListBox1.SelectedIndex)(0)))
                ControlBox = False
                Dim file As String
                For index As Integer = 0 To actuellAdress.Length - 1
                    Dcomplete = False
                    Label3.Text = "Ermittle Daten..."
                    Label2.Text = "Download wird vorbereitet."
                    Dateinummer = index + 1
                    ' The local file name is the last "/" segment of the address. For example
                    ' "x/y/setup.ade" is saved as setup.ade in the project folder.
                    file = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.CombinePath(VendorPath, GetInfo(ListBox1.SelectedIndex)(0)), actuellAdress(index).Split("/")(actuellAdress(index).Split("/").Length - 1))
                    Download(actuellAdress(index), file)
                    ' Keeps processing window messages until the completion handler sets
                    ' Dcomplete. This lets the downloads run one after another while the UI still
                    ' updates.
                    While Dcomplete = False
                        Try
                            Application.DoEvents()
                        Catch
                        End Try
                    End While
                    ' Rethrowing the download error skips the remaining downloads and the install,
                    ' and sends control to the Catch, which restores the controls.
                    If Dfehler IsNot Nothing Then Throw Dfehler
                Next
                Label2.Text = "Pakete entpacken..."
                Dim zipfile As String
                For Each Fil In actuellAdress
                    zipfile = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.CombinePath(VendorPath, GetInfo(ListBox1.SelectedIndex)(0)), Fil.Split("/")(Fil.Split("/").Length - 1))
                    ProgressBar1.Value = 50
                    ' Only files with the extension "ade" are treated as archives. Any other
                    ' downloaded file stays as it is.
                    If zipfile.Split(".")(zipfile.Split(".").Length - 1) = "ade" Then
                        ' The new name is the text before the first dot plus ".zip". For example
                        ' "tool.v2.ade" becomes "tool.zip".
                        Dim Entzipdatei As String = Fil.Split("/")(Fil.Split("/").Length - 1).Split(".")(0) & ".zip"
                        Dim Dateiname As String = GetFileName(zipfile)
                        Dim output As String = Replace(zipfile, Dateiname, Entzipdatei, , , CompareMethod.Binary)
                        ' RenameFile raises an error if the target name already exists, so any
                        ' leftover zip is removed first.
                        If My.Computer.FileSystem.FileExists(output) Then My.Computer.FileSystem.DeleteFile(output)
                        My.Computer.FileSystem.RenameFile(zipfile, Entzipdatei)
                        ' The target is the zip's own folder with its trailing separator. Because
                        ' that path is rooted, Path.Combine in ClassUnzip returns it unchanged,
                        ' and the archive is extracted next to itself.
                        Dim uz As New ClassUnzip(output, output.Remove(output.Length - Entzipdatei.Length))
                        uz.UnzipNow()
                    End If
                    ProgressBar1.Value = 100
                    Threading.Thread.Sleep(800)
                    ProgressBar1.Value = 0
                Next
                Label2.Text = ""
                Label3.Text = ""
                Threading.Thread.Sleep(1000)
                Label3.Text = "Installation starten..."
                ' GetFiles lists only the top level of the project folder, so only executables
                ' downloaded or extracted directly there are started.
                For Each Datei In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.CombinePath(VendorPath, GetInfo(ListBox1.SelectedIndex)(0)))
                    If Datei.EndsWith(".exe") Then Process.Start(Datei)
                Next
                Me.Close()
                ControlBox = True
                Label3.Text = ""
                ProgressBar1.Value = 0
                ListBox1.Enabled = True
                Label2.Text = "Erfolgreich abgeschlossen."
                Threading.Thread.Sleep(3000)
                Label2.Text = ""

            Catch ex As Exception
                handleError(ex)
                Try
                    ControlBox = True
                    ListBox1.Enabled = True
                    Button1.Enabled = True
                    Label2.Text = ""
                    Label3.Text = ""
                    ProgressBar1.Value = 0
                    ' Selecting entry 0 raises SelectedIndexChanged, which restores sel and
                    ' reloads that entry's details and addresses.
                    ListBox1.SelectedIndex = 0
                Catch
                End Try

            End Try
        Else
            MsgBox("Es ist momentan keine Internetverbindung vorhanden. Download nicht möglich.")
        End If

    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        afterclick()
    End Sub

    Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles oTimer.Tick
        ' Moving the start position one character per tick scrolls the text, and Invalidate
        ' triggers the redraw.
        nPos += 1
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim sNormedText As String = ""
        Dim sOldText As String = sAnimatedText

        If sOldText.Length > 0 Then
            If nPos < 1 Or nPos > sOldText.Length Then
                nPos = 1
            End If
            ' Rotates the text so it starts at nPos. For example, with "ABCD" and nPos 3 the text
            ' becomes "CD" & "AB" = "CDAB".
            sNormedText = sOldText.Substring(nPos - 1) & IIf(nPos > 1, sOldText.Substring(0, nPos - 1), "")
        End If

        sOldText = Nothing

        Dim sf As New StringFormat
        sf.FormatFlags = StringFormatFlags.NoWrap
        ' Leaves a 5-pixel margin on every side of the clip rectangle, and NoWrap keeps the text
        ' on a single line.
        Dim rc As New Rectangle(5, 5, e.ClipRectangle.Right - 10, e.ClipRectangle.Bottom - 10)

        Dim font As New Font("Comic Sans MS", 12, FontStyle.Regular)
        e.Graphics.DrawString(sNormedText, _
                                    font, _
                                    Brushes.Black, rc, sf)
        font.Dispose()
        sf.Dispose()

    End Sub

    Private Sub Downloads_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.BringToFront()
        If cut = True Then Me.Close()
    End Sub
End Class
