Imports System.IO
Imports System.Net


Public Class frmStart
    ''' <summary>
    ''' One WebClient serves the whole form; fVersion sets its credentials before its only download
    ''' call.
    ''' </summary>
    Dim wc As WebClient = New WebClient()
    Private ZipToUnpack As String
    Private Ordnerpfad As String
    Dim sDateiName As String
    ''' <summary>
    ''' Load only shows the version and arms the timer, so the form can be painted before the
    ''' blocking download starts in the first tick.
    ''' </summary>
    Private Sub frmStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.lblVersion.Text = fVersion()
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Returns "Install Version " followed by the raw text of the remote file, or an empty string
    ''' if the request raises a WebException, which leaves the label blank.
    ''' </summary>
    Function fVersion() As String
        Dim rVal As String = ""
        Dim myCredentials As New NetworkCredential("<USERNAME>", "<PASSWORD>")
        wc.Credentials = myCredentials
        Dim str As String = ""
        Try
            str = wc.DownloadString("http://updates.example/AUpdates/MeinTES/Install/Version.txt")
            rVal = "Install Version " & str
        Catch ex As WebException
        End Try

        Return rVal
    End Function
    Private Sub btnAbbruch_Click(sender As Object, e As EventArgs) Handles btnAbbruch.Click
        Application.Exit()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            ' Disabling the timer first means the install runs once, even if it takes longer than
            ' the interval.
            Timer1.Enabled = False
            sDateiName = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
            txtUrl.Text = "http://www.updates.example/AUpdates/MeinTES/Install/MeinTES_Install.zip"

            If txtUrl.Text.Length() = 0 Then
                Return
            End If
            ' The last URL segment is the local file name, here "MeinTES_Install.zip", which is
            ' saved in the user's temp folder.
            Dim sFiles As String() = txtUrl.Text.Split("/")
            Dim sFileName As String = sFiles(sFiles.GetUpperBound(0))
            ' This checks the startup folder for a zip named after the executable, such as
            ' "Setup.zip" for "Setup.exe", not the temp folder where the download goes.
            If File.Exists(Application.StartupPath + "\" + sDateiName + ".zip") = True Then File.Delete(Application.StartupPath + "\" + sDateiName + ".zip")
            DownloadItem(txtUrl.Text, sFileName, My.Computer.FileSystem.SpecialDirectories.Temp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Streams the response to strFolder\strFile in chunks, updating the progress bar, then passes
    ''' the saved file to ZipEntpacken, which finishes or exits the program.
    ''' </summary>
    Private Sub DownloadItem(sURL As String, strFile As String, strFolder As String)
        Dim hwRq As System.Net.HttpWebRequest
        Dim hwRes As System.Net.HttpWebResponse
        Dim brStream As BinaryReader
        Dim fs As FileStream
        Dim bwStream As BinaryWriter
        Dim iBufferSize As Integer = 1024
        Dim iReadCount As Integer
        ' VB array bounds are inclusive, so this holds 1025 bytes, of which each read fills at
        ' most 1024.
        Dim bBuffer(iBufferSize) As Byte


        Me.lblINstallStatus.Text = "Instaliere"
        Application.DoEvents()
        ProgressBarDownload.Value = 0
        Try
            'Connection zum Parent herstellen
            hwRq = System.Net.HttpWebRequest.Create(sURL)
            ' ContentLength is -1 when the server sends no length, so the bar keeps its previous
            ' Maximum and the Math.Min below caps its value.
            hwRes = hwRq.GetResponse()

            'Downloadbar mit maximum wert initialisieren
            If hwRes.ContentLength >= 0 Then Me.ProgressBarDownload.Maximum = hwRes.ContentLength
            'neue Writer und Reader initialisieren
            fs = New FileStream(strFolder & "\" & strFile, FileMode.Create)
            brStream = New BinaryReader(hwRes.GetResponseStream())
            bwStream = New BinaryWriter(fs)

            ' With a length of 5000, five reads of 1024 would total 5120, so the bar is capped at
            ' 5000. The final read returns 0, writes nothing and ends the loop.
            Do
                'Byte-Buffer Puffern
                iReadCount = brStream.Read(bBuffer, 0, iBufferSize)

                'Aus Buffer in Datei schreiben
                bwStream.Write(bBuffer, 0, iReadCount)
                'Value der Downloadbar erhöhen
                Me.ProgressBarDownload.Value = Math.Min(Me.ProgressBarDownload.Value + iReadCount, Me.ProgressBarDownload.Maximum)
                Me.lblINstallStatus.Text = "Installiere ....... "
                Me.ProgressBarDownload.Update()
                ' DoEvents lets the label and bar repaint during the download, which runs on the
                ' UI thread.
                Application.DoEvents()
            Loop While Not iReadCount = 0
            bwStream.Close()
            brStream.Close()
            fs.Close()
            Application.DoEvents()
            Me.ProgressBarDownload.Visible = False
            Application.DoEvents()

            ZipToUnpack = My.Computer.FileSystem.SpecialDirectories.Temp + "\" + sDateiName + ".zip"
            'File entpacken
            Call ZipEntpacken(strFolder & "\" & strFile)
        Catch e As Exception
            If fs IsNot Nothing Then fs.Close()
            If hwRes IsNot Nothing Then hwRes.Close()
            MessageBox.Show("Fehler: " + vbNewLine + e.Message + vbNewLine + vbNewLine + " - " + Me.txtUrl.Text, "Update",
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' A failed delete is ignored, so a leftover temp file cannot stop the install.
    ''' </summary>
    Private Sub TempLoschen(_sDatei As String)
        Try
            My.Computer.FileSystem.DeleteFile(_sDatei)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ZipEntpacken(sZipDateiName As String)
        Try
            Me.lblINstallStatus.Text = "Initialisieren..."
            Application.DoEvents()
            ' An existing folder is emptied and removed. ExtractToDirectory creates the target
            ' folder itself but throws if an extracted file already exists.
            If My.Computer.FileSystem.DirectoryExists("c:\MeinTES") = False Then
                My.Computer.FileSystem.CreateDirectory("c:\MeinTES")
            Else
                My.Computer.FileSystem.DeleteDirectory("c:\MeinTES", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If


            Ordnerpfad = Application.StartupPath


            ' File Entpacken
            System.IO.Compression.ZipFile.ExtractToDirectory(sZipDateiName, "c:\MeinTES")

            ' Desktop Link erzeugen
            MakeShortcut("c:\MeinTES\MeinTES.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "MeinTES", "C:\MeinTES")
            Me.lblINstallStatus.Text = "Abgeschlossen"
            Application.DoEvents()
            ' Temp Dateien löschen
            TempLoschen(sZipDateiName)

            If MessageBox.Show("Wollen Sie MeinTES starten?",
                   "MeinTES Webinstaller", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                System.Diagnostics.Process.Start("C:\MeinTES\MeinTES.exe")

            End If
            ' The program exits whether or not the user starts the installed application.
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.Exit()
        End Try

    End Sub
    Private Function MakeShortcut(ByVal File As String, ByVal ShortcutFolder As String, ByVal _
        Name As String, WorkDirectory As String)
        ' Get a reference to WScript, and create the shortcut
        Dim ws = CreateObject("WScript.Shell")
        ' The shortcut is written as ShortcutFolder\Name.lnk, here "MeinTES.lnk" on the desktop.
        Dim Shortcut = ws.CreateShortcut(ShortcutFolder & "\" & Name & ".lnk")
        Dim iconPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MeinTES.ico")

        ' Change various WScript.Shell object properties
        Shortcut.TargetPath = File
        ' In WScript, 1 opens the target in a normal window.
        Shortcut.WindowStyle = 1
        If System.IO.File.Exists(iconPath) Then
            Shortcut.IconLocation = iconPath
        Else
            ' Without an icon file next to this program, the shortcut uses the first icon in the
            ' target executable.
            Shortcut.IconLocation = File & ",0"
        End If
        Shortcut.WorkingDirectory = WorkDirectory


        ' Update and save changes to the file system
        Shortcut.Save()

        ' Every path that reaches this point returns True. Failures surface only as exceptions,
        ' which ZipEntpacken catches.
        Return True
    End Function
End Class
