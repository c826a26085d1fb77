Imports Microsoft.VisualBasic
Imports System.Management
Imports System.Net
Imports System.Text
Imports System
Imports System.Security.Cryptography

''' <summary>
''' Login form that fingerprints this machine, decrypts each entry of a downloaded (or cached) ID
''' list, and only lets the user continue to Form1 when one entry equals the fingerprint.
''' </summary>
Public Class Login

    ''' <summary>
    ''' Holds the explanations shown in Label1 for the ComboBox choices; Login_Load fills slots 0 to
    ''' 3, so slot 4 stays Nothing.
    ''' </summary>
    Dim Passend(4) As String
    Dim Eingabetext As String
    Dim Ausgabetext As String
    ''' <summary>
    ''' The UTF-8 bytes of this string are hashed with MD5 in Entschlüsseln, giving the 16-byte AES
    ''' key for every list entry.
    ''' </summary>
    Dim schlüssel As String = "hidhehikd"
    ', ausgabetext und eingabetext sind Dim's für das Ver- oder Entschlüsseln des Textes
    Dim Mistake As Boolean = False
    ''' <summary>
    ''' Starts at 1 and is set to 0 after the first disk serial is used; it is never reset, so a
    ''' later GetHash call on the same form adds no serial.
    ''' </summary>
    Dim SerialNumber1 As Integer = 1
    ''' <summary>
    ''' Lowercase fingerprint built by GetHash; Vorbereitung compares each decrypted list entry
    ''' against it.
    ''' </summary>
    Dim IDS As String
    ''' <summary>
    ''' Raw semicolon-separated list, either freshly downloaded or taken from
    ''' My.Settings.IdentificationData.
    ''' </summary>
    Dim Importierte_Lizenz As String
    Dim ComputerID() As String
    ''' <summary>
    ''' Set only by Vorbereitung; OK_Click uses it to decide between continuing and closing.
    ''' </summary>
    Dim Lizensiert As Boolean = False

    Dim Entschlüsselt As String
    ''' <summary>
    ''' Pads on the right, not the left, to at least eight characters, e.g. 255 gives "FF" and then
    ''' "FF000000"; negative values already yield eight digits and are left as they are.
    ''' </summary>
    Public Function Hex(ByVal I As Integer) As String
        Hex = Microsoft.VisualBasic.Hex(I)
        Do Until Hex.Length >= 8
            Hex &= "0"
        Loop
    End Function
    ''' <summary>
    ''' Reads Eingabetext as Base64 laid out as a 16-byte IV followed by ciphertext, decrypts it
    ''' with RijndaelManaged defaults (CBC, PKCS7), and writes UTF-8 text to Ausgabetext; bad Base64
    ''' or padding throws to the caller.
    ''' </summary>
    Private Sub Entschlüsseln()
        Dim rijn As New RijndaelManaged
        Dim Key As Byte()
        Dim IV As Byte() = New Byte(15) {}
        Dim Buffer As Byte()
        Dim bytesRead As Integer
        Dim md5 As New MD5CryptoServiceProvider

        Dim blockSize As Integer = 16

        ' Convert key string to byte array
        Dim KeyArray As Byte() = System.Text.Encoding.UTF8.GetBytes(schlüssel)

        ' Create stream for encrypted buffer
        Dim memoryStream As New System.IO.MemoryStream(Convert.FromBase64String(Eingabetext))

        ' Hash the key
        Key = md5.ComputeHash(KeyArray)
        md5.Clear()

        ' The first 16 bytes are the IV, which also advances the stream so the CryptoStream reads
        ' only the ciphertext after it.
        memoryStream.Read(IV, 0, blockSize)
        rijn.IV = IV
        ' Set key for decryption 
        rijn.Key = Key

        ' The buffer is sized from the ciphertext length, which is at least as large as the
        ' plaintext after padding is removed, so one Read is expected to return all of it;
        ' bytesRead then limits the decoded text.
        Dim cryptoStream As New CryptoStream(memoryStream, rijn.CreateDecryptor(), CryptoStreamMode.Read)

        ' Create a buffer for reading decrypted data
        ReDim Buffer(CInt(memoryStream.Length - blockSize))

        ' Read decrypted data from the stream into the buffer
        bytesRead = cryptoStream.Read(Buffer, 0, Buffer.Length)

        ' Get the decrypted string
        Ausgabetext = System.Text.Encoding.UTF8.GetString(Buffer, 0, bytesRead)

        ' Release all resources
        cryptoStream.Close()
        rijn.Clear()
    End Sub

    ''' <summary>
    ''' Concatenates eight-character hex forms of hash codes from culture, system drive size, OS,
    ''' first disk serial, memory, user name and environment values, appends a hash of that whole
    ''' string, and stores the lowercase result in IDS; the return value is never set.
    ''' </summary>
    Public Function GetHash() As String

        Try
            IDS = ""

            ' --- Konvertieren des Hash-Code zu einer hexadezimalen Zeichenfolge
            Dim strHash As String = ""

            strHash &= Hex(My.Computer.Info.InstalledUICulture.GetHashCode)

            ' Display the Drive Information
            strHash &= Hex(My.Computer.FileSystem.GetDriveInfo(Environ("SYSTEMDRIVE")).TotalSize.GetHashCode)
            strHash &= Hex(My.Computer.Info.OSFullName.GetHashCode)
            ' Display the serial number.
            Dim query As New ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
            For Each disk As ManagementObject In query.Get()
                ' Only the first Win32_PhysicalMedia object contributes, so disk order affects the
                ' fingerprint.
                If SerialNumber1 = 1 Then
                    SerialNumber1 = 0
                    strHash &= Hex(disk("SerialNumber").ToString.GetHashCode)
                End If
            Next

            strHash &= Hex(My.Computer.Info.OSPlatform.GetHashCode)
            strHash &= Hex(My.Computer.Info.OSVersion.GetHashCode)
            strHash &= Hex(My.Computer.Info.TotalPhysicalMemory.GetHashCode)
            strHash &= Hex(My.User.CurrentPrincipal.Identity.Name.GetHashCode)
            strHash &= Hex(Environ("PROCESSOR_ARCHITECTURE").GetHashCode)
            strHash &= Hex(Environ("SYSTEMROOT").GetHashCode)
            strHash &= Hex(Environ("NUMBER_OF_PROCESSORS").GetHashCode)
            ' Appends a checksum of everything gathered so far, e.g. ten 8-character parts (80
            ' characters) become 88.
            strHash &= Hex(strHash.GetHashCode)

            ' --- Hash in kleinbuchstaben umwandeln ---
            IDS = LCase(strHash)
        Catch ex As Exception
            ' Mistake blocks matching in Vorbereitung, and the "Beenden" caption makes OK_Click
            ' just close the form.
            Mistake = True
            Label2.Text = "Sie wurden nicht identifiziert." & vbNewLine & "Aufgrund von Einschrenkungen, die für dieses" & vbNewLine & "Programm gelten, wurde der" & vbNewLine & " Computer nicht überprüft und" & vbNewLine & "deshalb nicht als identifiziert gemeldet."
            OK.Text = "Beenden"
        End Try
    End Function

    ''' <summary>
    ''' The button caption doubles as state: "Beenden" means close; otherwise a licensed machine
    ''' goes on to the optional password check, and an unlicensed one closes.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        If OK.Text = "Beenden" Then
            Me.Close()
        Else


            If Mistake = False Then
                If Lizensiert = True Then
                    Label2.Text = "Sie wurden erfolgreich identifiziert."
                    ' When My.Settings.Lizenz is True the user only gets the terms message and
                    ' stays on this form.
                    If My.Settings.Lizenz = False Then
                        If My.Settings.Password = True Then
                            If PasswordTextBox.Text = My.Settings.Charword Then
                                MsgBox("Passwort wurde akzeptiert.")
                                Me.Hide()
                                Form1.Show()
                            Else
                                MsgBox("Anmeldung ist fehlgeschlagen!")
                                Me.Close()
                            End If

                        Else
                            Me.Hide()
                            Form1.Show()
                        End If
                        ' Runs on every branch, including after Me.Close on a wrong password.
                        Me.Hide()
                    Else
                        MsgBox("Sie müssen zuerst die Nutzungsbestimmungen akzeptieren.")
                    End If
                Else
                    Me.Close()
                End If
            Else
                If Lizensiert = False Then
                    Me.Close()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closing this form ends the whole application, which is why successful paths hide it instead
    ''' of closing it before showing Form1.
    ''' </summary>
    Private Sub Login_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Application.ExitThread()
        Application.Exit()

    End Sub

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ComboBox1.Hide()
        Label2.Text = "Bitte warten..."
        LinkLabel1.Hide()
        ' The order must match the ComboBox items, because ComboBox1_SelectedIndexChanged indexes
        ' this array by SelectedIndex.
        Passend(0) = "Sollte die Anmeldung schon vor über 10 Werktagen stattgefunden" & vbNewLine & "haben, wenden Sie sich bitte an uns."
        Passend(1) = "Benutzen Sie den VellaRen Account Manager zur Anmeldung."
        Passend(2) = "Melden Sie den Computer über den Account Manager erneut an."
        Passend(3) = "Ein Fehler seitens VellaRen. Wenden Sie sich bitte an uns." & vbNewLine & "Führen Sie zur Sicherheit ein Update mit dem Account Manager durch." ' Für das 4.Auswahl
    End Sub

    ''' <summary>
    ''' Requires Importierte_Lizenz and IDS to be set first, so GetHash must run before it; it stops
    ''' at the first decrypted entry equal to IDS.
    ''' </summary>
    Private Sub Vorbereitung()

        ' Each semicolon-separated piece is one encrypted machine ID; an empty piece is decrypted
        ' like any other.
        ComputerID = Importierte_Lizenz.Split(Convert.ToChar(";"))

        Dim index As Integer
        For index = 0 To ComputerID.Length - 1
            Eingabetext = ComputerID(index)
            Entschlüsseln()
            Entschlüsselt = Ausgabetext


            ' After a GetHash failure nothing is compared, so Lizensiert keeps its previous value.
            If Mistake = False Then
                If Entschlüsselt = IDS Then
                    Label2.Text = "Ihr Computer wurde erfolgreich identifiziert."
                    Lizensiert = True
                    Exit For
                Else
                    Lizensiert = False
                End If
            End If
        Next

        ' On failure the link for the explanation ComboBox is offered, and OK turns into an exit
        ' button.
        If Lizensiert = False Then
            Label2.Text = "Ihr Computer wurde nicht identifiziert."
            LinkLabel1.Show()

            OK.Text = "Beenden"

        End If
    End Sub

    Private Sub VellaRenHomepageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VellaRenHomepageToolStripMenuItem.Click

        Process.Start("http://vendor.example/index.html")

    End Sub

    Private Sub VellaRenSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VellaRenSupportToolStripMenuItem.Click

        Process.Start("http://vendor.example/support.html")

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click

        Me.Close()

    End Sub


    Private _tempPath As String = IO.Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "lizenz.txt")
    ''' <summary>
    ''' Runs all network and identification work on the UI thread after the form is first displayed.
    ''' </summary>
    Private Sub Login_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Paints the "Bitte warten..." text before the blocking downloads start.
        Refresh()
        System.Windows.Forms.Application.DoEvents()
        Cursor = Cursors.WaitCursor


        If My.Computer.Network.IsAvailable Then
            Try
                ' Any failure of the update check is ignored so that identification still
                ' proceeds.
                UpdateIt()
            Catch
            End Try
            Refresh()
            System.Windows.Forms.Application.DoEvents()
            Dim Web As New System.Net.WebClient
            Try

                Importierte_Lizenz = Web.DownloadString("http://vendor.example/uploads/id-liste.txt")
                ' A non-empty download replaces the cached list, so the next offline start uses
                ' it.
                If Not Importierte_Lizenz = "" Then
                    My.Settings.IdentificationData = Importierte_Lizenz
                    My.Settings.Save()
                    GetHash()
                    Vorbereitung()
                Else
                    If Not My.Settings.IdentificationData = "" Then
                        Importierte_Lizenz = My.Settings.IdentificationData
                        GetHash()
                        Vorbereitung()
                    Else
                        Label2.Text = "Es konnte keine Verbindung zum Server aufgebaut" & vbNewLine & "werden. Beim ersten Start des Programms muss eine" & vbNewLine & "Verbindung zum Server hergestellt werden können." & vbNewLine & "Bitte veruchen Sie es ein andermal und wenden Sie" & vbNewLine & "sich bitte notfalls an VellaRen."
                        OK.Text = "Beenden"
                    End If
                End If
            Catch ex As Exception
                ' A failed download falls back to the cached list exactly as an empty download
                ' does; without a cache the first start cannot identify the machine.
                If Not My.Settings.IdentificationData = "" Then
                    Importierte_Lizenz = My.Settings.IdentificationData
                    GetHash()
                    Vorbereitung()
                Else
                    Label2.Text = "Es konnte keine Verbindung zum Server aufgebaut" & vbNewLine & "werden. Beim ersten Start des Programms muss eine" & vbNewLine & "Verbindung zum Server hergestellt werden können." & vbNewLine & "Bitte veruchen Sie es ein andermal und wenden Sie" & vbNewLine & "sich bitte notfalls an VellaRen."
                    OK.Text = "Beenden"
                End If
            End Try
        Else

            If Not My.Settings.IdentificationData = "" Then
                Importierte_Lizenz = My.Settings.IdentificationData
                GetHash()
                Vorbereitung()
            Else
                Label2.Text = "Es konnte keine Internetverbindung hergestellt" & vbNewLine & "werden. Beim ersten Start des Programms muss eine" & vbNewLine & "Verbindung zum Server hergestellt werden können." & vbNewLine & "Bitte veruchen Sie es ein andermal und wenden Sie" & vbNewLine & "sich bitte notfalls an VellaRen."
                OK.Text = "Beenden"
            End If

        End If

        Cursor = Cursors.Default
        PictureBox1.Visible = True

    End Sub

    ''' <summary>
    ''' Setting index 0 raises SelectedIndexChanged when the index actually changes, which fills
    ''' Label1 with Passend(0).
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        PictureBox1.Visible = False
        ComboBox1.SelectedIndex = 0
        ComboBox1.Show()

    End Sub

    ''' <summary>
    ''' Shows the explanation that matches the chosen reason and returns focus to the exit button.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        LinkLabel1.Text = "Wieso? - Wählen Sie, welche Option zutrifft."

        Label1.Text = Passend(ComboBox1.SelectedIndex)

        OK.Focus()
    End Sub

    Dim Projects() As String
    ''' <summary>
    ''' Downloads a version list split into projects by "/!/", with fields within each project split
    ''' by ";"; field 0 is a name and field 1 a version.
    ''' </summary>
    Private Sub UpdateIt()
        Dim wc As New System.Net.WebClient
        Dim Versionen As String = wc.DownloadString("http://www.vendor.example/uploads/vicftasam.txt")
        Projects = Split(Versionen, "/!/")
        Dim i As Integer

        For i = 0 To Projects.Length - 1
            ' The name test is case-insensitive, but the version test is an exact string
            ' comparison with "1.0", so any other text, such as "1.00", offers an update.
            If Me.GetInfo(i)(0).ToString.ToLower.Contains("shutdown-blocker") Then
                If Not Me.GetInfo(i)(1).ToString = "1.0" Then
                    If MsgBox("Es ist ein Update verfügbar. Möchten Sie es jetzt installieren?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Downloads.Show()
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the String array from Split typed as Object, so callers index it through late
    ''' binding.
    ''' </summary>
    Public Function GetInfo(ByVal Element As Integer) As Object
        Return Split(Projects(Element), ";")
    End Function

End Class
