' Tests of the jobs through FormAnalizz as the program creates it. The Windows folder is a
' temporary folder named by windir. The registry is Mono's file registry in the tests' own HOME,
' which the test command sets, since Mono reads HOME once, when it starts.
<SetUpFixture>
Public Class TestRegistry
    ''' <summary>
    ''' Runs once before the test fixtures, so every Registry call in these tests reads and writes a
    ''' registry folder under the personal folder.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub PointRegistryAtOwnFolder()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "registry"))
    End Sub
End Class

<TestFixture>
Public Class FormAnalizzTests
    Const RunKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer\Run"
    Const WinlogonKey As String = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon"
    Const ScriptHostKey As String = "SOFTWARE\Microsoft\Windows NT Script Host"
    ''' <summary>
    ''' The tests never create this key themselves, so its absence shows that the form's jobs did
    ''' not create it.
    ''' </summary>
    Const StubKey As String = "SOFTWARE\Microsoft\Active Setup\Installed Components\{5Y99AE78-58TT-11dW-BE53-Y67078979Y}"
    Const SharedAccessKey As String = "SYSTEM\CurrentControlSet\Services\SharedAccess"
    ''' <summary>
    ''' This is the second control set, next to SharedAccessKey; the fix test sets Start in both of
    ''' them.
    ''' </summary>
    Const SharedAccess001Key As String = "SYSTEM\ControlSet001\Services\SharedAccess"

    ''' <summary>
    ''' Each test gets a fresh folder with a system32 subfolder, and teardown deletes it.
    ''' </summary>
    Private windir As String
    Private form As FormAnalizz

    <SetUp>
    Public Sub CreateFormOnCleanSystem()
        ' A random name keeps files planted by one test out of every other test.
        windir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(windir, "system32"))
        ' This is set before the form is created, so the form's jobs look in this folder and not
        ' in a real Windows folder.
        Environment.SetEnvironmentVariable("windir", windir)
        ' With throwOnMissing False, these three deletions clear whatever an earlier test left and
        ' do nothing when the trees are absent.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE", False)
        Registry.LocalMachine.DeleteSubKeyTree("SYSTEM", False)
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE", False)
        ' A clean system has Shell equal to exactly "Explorer.exe". The missing-Shell test deletes
        ' this value, and the fix test expects the repaired value to equal this string.
        Registry.LocalMachine.CreateSubKey(WinlogonKey).SetValue("Shell", "Explorer.exe")
        form = New FormAnalizz()
        form.Show()
    End Sub

    <TearDown>
    Public Sub CloseForm()
        ' The form is disposed before its folder is deleted.
        form.Dispose()
        Directory.Delete(windir, True)
    End Sub

    Private Function Found(name As String) As Control
        ' Searching all children also reaches nested containers. Index 0 throws when no control
        ' has the name, which fails the test.
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Sub Plant(ParamArray names() As String)
        For Each name In names
            ' Names may contain "/" to reach system32. The files are empty because only their
            ' presence counts.
            File.WriteAllText(Path.Combine(windir, name), "")
        Next
    End Sub

    <Test>
    Public Sub StartOpensReadyToScan()
        StringAssert.EndsWith(" 1.9", form.Text)
        Assert.AreEqual("Scansione pronta...", Found("scan").Text)
        Assert.AreEqual("Premere su Analizza per scansionare", Found("stat").Text)
        ' The fix button stays disabled until a scan reports problems.
        Assert.IsFalse(Found("elimina").Enabled)
    End Sub

    <Test>
    Public Sub ScanCountsInfectedFilesAndRegistryValues()
        ' sservice.exe in both folders counts two files.
        Plant("system32/fservice.exe", "system32/sservice.exe", "sservice.exe", "ktd32.atm")
        Registry.LocalMachine.CreateSubKey(RunKey).SetValue("DirectX For Microsoft® Windows", "x")
        Registry.CurrentUser.CreateSubKey(ScriptHostKey & "\Microsoft DxDiag\WinSettings").SetValue("Hata", "x")

        CType(Found("analizz"), Button).PerformClick()

        Assert.AreEqual("4", Found("inffile").Text)
        Assert.AreEqual("2", Found("infkey").Text)
        ' The total is 4 files plus 2 registry values, which makes 6.
        Assert.AreEqual("6", Found("probl").Text)
        Assert.AreEqual(Color.Red, Found("probl").ForeColor)
        Assert.AreEqual("Sono stati rilevati dei problemi", Found("stat").Text)
        Assert.IsTrue(Found("elimina").Enabled)
        ' The scan only reads: it creates no key that was not there.
        Assert.IsNull(Registry.LocalMachine.OpenSubKey(StubKey))
    End Sub

    <Test>
    Public Sub ScanCountsMissingShellAsOneProblem()
        ' The Winlogon key stays, but without its Shell value, and the scan counts that as one
        ' registry problem.
        Registry.LocalMachine.CreateSubKey(WinlogonKey).DeleteValue("Shell")

        CType(Found("analizz"), Button).PerformClick()

        Assert.AreEqual("1", Found("infkey").Text)
        Assert.AreEqual("1", Found("probl").Text)
    End Sub

    <Test>
    Public Sub ScanListsProcessesAndCountsProRatOnes()
        Dim fservice As String = Path.Combine(windir, "fservice")
        ' Copying sleep under the name fservice gives a real process with that name. The argument
        ' "60" keeps it alive long enough for the scan.
        File.Copy("/bin/sleep", fservice)
        Dim running As Process = Process.Start(New ProcessStartInfo(fservice, "60") With {.UseShellExecute = False})
        Try
            ' The loop polls until the new process reports its copied name. A scan taken earlier
            ' could miss it.
            Do Until Process.GetProcessById(running.Id).ProcessName = "fservice"
                Threading.Thread.Sleep(50)
            Loop

            CType(Found("analizz"), Button).PerformClick()

            Dim lista As ListView = Found("Lista")
            ' The file has no extension, yet the assertion expects the list to show the name with
            ' ".exe" added.
            Dim listed As ListViewItem = lista.FindItemWithText("fservice.exe", False, 0, False)
            Assert.AreEqual("fservice.exe", listed.Text)
            Assert.AreEqual(Color.Red, listed.ForeColor)
            Assert.AreEqual("1", Found("procprorat").Text)
            ' The total shown must match the number of rows in the list.
            Assert.AreEqual(lista.Items.Count.ToString(), Found("totproc").Text)
        Finally
            ' The process is killed in Finally, so the sleep process does not outlive a failed
            ' assertion.
            running.Kill()
            running.WaitForExit()
        End Try
    End Sub

    <Test>
    Public Sub FixDeletesFilesAndRepairsRegistryThenRescanFindsNothing()
        Plant("system32/fservice.exe", "system32/sservice.exe", "sservice.exe", "system32/winkey.dll", "system32/reginv.dll", "ktd32.atm")
        Registry.LocalMachine.CreateSubKey(RunKey).SetValue("DirectX For Microsoft® Windows", "x")
        Registry.LocalMachine.CreateSubKey(WinlogonKey).SetValue("Shell", "Explorer.exe sservice.exe")
        Registry.CurrentUser.CreateSubKey(ScriptHostKey & "\Microsoft DxDiag\WinSettings").SetValue("Hata", "x")
        Registry.LocalMachine.CreateSubKey(StubKey).SetValue("StubPath", "x")
        Registry.LocalMachine.CreateSubKey(SharedAccessKey).SetValue("Group", "x")
        Registry.LocalMachine.CreateSubKey(SharedAccessKey).SetValue("Start", 4, RegistryValueKind.DWord)
        Registry.LocalMachine.CreateSubKey(SharedAccess001Key).SetValue("Start", 4, RegistryValueKind.DWord)

        ' Twelve problems are expected: six planted files, plus the Run value, the extended Shell,
        ' the WinSettings value, StubPath, Group, and the pair of Start 4 values.
        CType(Found("analizz"), Button).PerformClick()
        ' Start 4 in both control sets adds one problem.
        Assert.AreEqual("12", Found("probl").Text)
        CType(Found("elimina"), Button).PerformClick()

        ' Empty folders may remain, but no file may.
        Assert.IsEmpty(Directory.GetFiles(windir, "*", SearchOption.AllDirectories))
        Assert.IsNull(Registry.LocalMachine.OpenSubKey(RunKey).GetValue("DirectX For Microsoft® Windows"))
        Assert.AreEqual("Explorer.exe", Registry.LocalMachine.OpenSubKey(WinlogonKey).GetValue("Shell"))
        ' The whole Script Host key is expected to be gone, not just its Hata value.
        Assert.IsNull(Registry.CurrentUser.OpenSubKey(ScriptHostKey))
        Assert.IsNull(Registry.LocalMachine.OpenSubKey(StubKey).GetValue("StubPath"))
        Assert.IsNull(Registry.LocalMachine.OpenSubKey(SharedAccessKey).GetValue("Group"))
        ' Start goes from 4 back to 2 in both control sets.
        Assert.AreEqual(2, Registry.LocalMachine.OpenSubKey(SharedAccessKey).GetValue("Start"))
        Assert.AreEqual(2, Registry.LocalMachine.OpenSubKey(SharedAccess001Key).GetValue("Start"))
        Dim log As String = Found("log").Text
        StringAssert.Contains("ktd32.atm eliminato.", log)
        StringAssert.Contains("Winlogon corretta", log)
        StringAssert.DoesNotContain("[ERRORE", log)

        ' A second scan checks that the fix left nothing for the scan to count.
        CType(Found("analizz"), Button).PerformClick()
        Assert.AreEqual("0", Found("probl").Text)
        Assert.AreEqual("Nessun problema rilevato!", Found("stat").Text)
        Assert.IsFalse(Found("elimina").Enabled)
    End Sub

    Private Sub Chattr(flag As String, path As String)
        ' Waiting for chattr to exit makes sure the flag is set or cleared before the next step
        ' runs.
        Process.Start(New ProcessStartInfo("chattr", flag & " " & path) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    <Test>
    Public Sub FixGoesOnPastAFileItCannotDelete()
        Plant("system32/fservice.exe", "ktd32.atm")
        ' The immutable attribute makes the deletion fail, even for root.
        Dim locked As String = Path.Combine(windir, "system32/fservice.exe")
        Chattr("+i", locked)
        Try
            CType(Found("analizz"), Button).PerformClick()
            CType(Found("elimina"), Button).PerformClick()
        Finally
            ' The flag is cleared in Finally, so teardown can still delete the folder.
            Chattr("-i", locked)
        End Try

        ' The fix goes on after the locked file fails and still deletes the files after it.
        Assert.IsFalse(File.Exists(Path.Combine(windir, "ktd32.atm")))
        StringAssert.Contains("[ERRORE]: ", Found("log").Text)
        ' Neither the scan nor the fix creates a key that was not there.
        Assert.IsNull(Registry.LocalMachine.OpenSubKey(StubKey))
    End Sub
End Class
