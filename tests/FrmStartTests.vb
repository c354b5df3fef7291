' Runs under stubs/update-server/run: HOME is the work folder, which the update-server stand-in serves from www.
Public Class FrmStartTests
    Private ReadOnly Work As String = Environment.GetEnvironmentVariable("HOME")
    Private ReadOnly Served As String = Path.Combine(Work, "www/AUpdates/MeinTES/Install")
    Private ReadOnly Zip As String = Path.Combine(Served, "MeinTES_Install.zip")

    Public Sub New()
        ' Relative paths such as c:/MeinTES then resolve inside Work, as folders named c: that the
        ' loop below removes, so each test starts without an installation.
        Directory.SetCurrentDirectory(Work)
        Directory.CreateDirectory(Served)
        File.WriteAllText(Path.Combine(Served, "Version.txt"), "7.4.1")
        ' Without the zip, the download fails unless a test first calls Bereitstellen;
        ' MeldetEinenFehlgeschlagenenDownloadUndEndetBeiAbbruch relies on that.
        File.Delete(Zip)
        For Each ordner In Directory.GetDirectories(Work, "c:*")
            Directory.Delete(ordner, True)
        Next
        File.Delete(Path.Combine(Work, "Desktop/MeinTES.lnk"))
    End Sub

    ' Runs frmStart as the program does. Each message box is noted as "caption: text" and answered with antwort;
    ' once no box is open after one was answered, nachBox gets the form.
    Private Function Ausfuehren(antwort As DialogResult, Optional nachBox As Action(Of Form) = Nothing) As List(Of String)
        Dim boxen As New List(Of String)
        Dim form As New frmStart()
        Dim ticks As Integer = 0
        ' The timer polls every 100 ms; after 300 ticks, about 30 seconds, Application.Exit ends a
        ' run that never closes.
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               ticks += 1
                               ' Any open form other than frmStart counts as a message box.
                               Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot form)
                               If box IsNot Nothing Then
                                   ' The box text is read by reflection from its non-public
                                   ' msgbox_text field.
                                   boxen.Add(box.Text & ": " & box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                   ' Setting DialogResult closes the modal box and returns antwort
                                   ' to the code that showed it.
                                   box.DialogResult = antwort
                               ElseIf boxen.Count > 0 AndAlso nachBox IsNot Nothing Then
                                   nachBox(form)
                                   ' Clearing nachBox makes the callback run at most once per run.
                                   nachBox = Nothing
                               ElseIf ticks > 300 Then
                                   Application.Exit()
                               End If
                           End Sub
        ' This blocks until frmStart closes or the timer calls Application.Exit.
        Application.Run(form)
        t.Dispose()
        Return boxen
    End Function

    ''' <summary>
    ''' Each file's content is its own name; the previous package folder and zip are replaced, so
    ''' the zip holds exactly the given files.
    ''' </summary>
    Private Sub Bereitstellen(ParamArray dateien As String())
        Dim paket = Path.Combine(Work, "paket")
        If Directory.Exists(paket) Then Directory.Delete(paket, True)
        Directory.CreateDirectory(paket)
        For Each datei In dateien
            File.WriteAllText(Path.Combine(paket, datei), datei)
        Next
        File.Delete(Zip)
        ZipFile.CreateFromDirectory(paket, Zip)
    End Sub

    <Fact>
    Public Sub ZeigtDieVersionDesUpdateServers()
        Using form As New frmStart()
            form.Show()
            Assert.Equal("Install Version 7.4.1", form.Controls("lblVersion").Text)
        End Using
    End Sub

    <Fact>
    Public Sub OhneVerbindungOeffnetSichDasFensterUndMeldetDenFehler()
        Dim proxy = Net.WebRequest.DefaultWebProxy
        ' A proxy on local port 1 makes every web request fail; the Finally block restores the
        ' original proxy for the other tests.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
        Dim version As String = Nothing
        Try
            Dim boxen = Ausfuehren(DialogResult.OK, Sub(form)
                                                        version = form.Controls("lblVersion").Text
                                                        form.Close()
                                                    End Sub)
            Assert.StartsWith("Update: Fehler:", Assert.Single(boxen))
            ' With no server reachable, lblVersion stays empty.
            Assert.Equal("", version)
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    <Fact>
    Public Sub InstalliertDasPaketUndLegtDieVerknuepfungAn()
        Bereitstellen("Alt.txt")
        ' The first install puts Alt.txt in place; the check below proves that reinstalling
        ' replaces it instead of adding to it.
        Ausfuehren(DialogResult.No)
        Bereitstellen("MeinTES.exe", "Daten.txt")

        Dim boxen = Ausfuehren(DialogResult.No)

        Assert.Equal({"MeinTES Webinstaller: Wollen Sie MeinTES starten?"}, boxen)
        Assert.Equal({"Daten.txt", "MeinTES.exe"}, Directory.GetFiles("c:/MeinTES").Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
        Assert.Contains("TargetPath=c:\MeinTES\MeinTES.exe", File.ReadAllLines(Path.Combine(Work, "Desktop/MeinTES.lnk")))
        ' The downloaded zip in the temp folder must be removed after unpacking.
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "MeinTES_Install.zip")))
    End Sub

    <Fact>
    Public Sub MeldetEinenFehlgeschlagenenDownloadUndEndetBeiAbbruch()
        Dim offen As Boolean = False
        Dim boxen = Ausfuehren(DialogResult.OK, Sub(form)
                                                    offen = form.Visible
                                                    ' Cancelling after the error must end the run, and
                                                    ' no installation folder may be left behind.
                                                    CType(form.Controls("btnAbbruch"), Button).PerformClick()
                                                End Sub)

        Dim box = Assert.Single(boxen)
        Assert.StartsWith("Update: Fehler:", box)
        Assert.EndsWith(" - http://www.updates.example/AUpdates/MeinTES/Install/MeinTES_Install.zip", box)
        Assert.True(offen)
        Assert.False(Directory.Exists("c:/MeinTES"))
    End Sub
End Class
