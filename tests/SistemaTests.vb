''' <summary>
''' Checks the main window's start-up with Windows through the registry's Run key, the automatic
''' power-off setting, and the power-off button.
''' </summary>
Public Class SistemaTests
    Inherits Prueba

    <Test> Public Sub IniciarConWindowsEscribeLaRutaEnLaClaveRun()
        ' Opened writable so the value found before can be put back, or removed if there was none.
        Dim run = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
        Dim antes = run.GetValue("CalleLor")
        Try
            Dim frm = Abre()
            StringAssert.StartsWith("Se añadio al registro", Contesta(Sub() frm.btn_startup_windows.PerformClick()).First())
            Assert.AreEqual(Application.ExecutablePath, run.GetValue("CalleLor"))
        Finally
            ' DeleteValue with False does not throw when the value is missing.
            If antes Is Nothing Then run.DeleteValue("CalleLor", False) Else run.SetValue("CalleLor", antes)
        End Try
    End Sub

    <Test> Public Sub AutoGuardaElAutoapagadoYHabilitaLaHora()
        Dim frm = Abre()
        frm.chk_habiltar_apagado.Checked = True
        Assert.IsTrue(frm.txt_hora_apagado.Enabled)
        Assert.AreEqual("True", GetSetting("CalleLor", "Configuraciones", "Autoapagado"))
    End Sub

    ' The power-off ends the process it runs in: this test runs ApagarEnEsteProceso in a runner of its own,
    ' whose home folder is this test's folder, where the shutdown stand-in keeps its record.
    <Test> Public Sub ApagarPcPideElApagadoYTerminaElPrograma()
        ' --inprocess keeps the test in the runner's own process, so the power-off ends the
        ' runner; --noresult writes no result file.
        Dim runner As New ProcessStartInfo("mono", "nunit3-console.exe CalleLor.Tests.dll --inprocess --noresult --test=CalleLor.SistemaTests.ApagarEnEsteProceso") With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False, .RedirectStandardOutput = True}
        runner.EnvironmentVariables("HOME") = carpeta
        Using hijo = Process.Start(runner)
            Dim salida = hijo.StandardOutput.ReadToEnd()
            Assert.IsTrue(hijo.WaitForExit(30000))
            ' The summary is printed at the end of a run, so its absence shows the runner ended
            ' inside the test.
            StringAssert.DoesNotContain("Test Run Summary", salida)
        End Using
        Dim registro = Path.Combine(carpeta, "callelor-shutdown.log")
        ' Waits up to 50 tries of 100 ms for the record to appear.
        For i = 1 To 50
            If File.Exists(registro) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Exactly one command was recorded, ending with the shutdown asked for with a 45-second
        ' delay.
        StringAssert.EndsWith("shutdown -s -t 45", File.ReadAllLines(registro).Single())
    End Sub

    <Test, Explicit("Ends its process: ApagarPcPideElApagadoYTerminaElPrograma runs it in a runner of its own")>
    Public Sub ApagarEnEsteProceso()
        Dim frm = Abre()
        ' Yes confirms the power-off box.
        Contesta(Sub() frm.btn_apagar_pc.PerformClick(), DialogResult.Yes)
    End Sub

End Class
