Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Online_shopping_scraper
Imports Online_shopping_scraper.BussinessLayer

' The program's state lives in shared modules, so no two tests run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the site stand-in, the program's folder under the scratch HOME, the
''' window message loop, and answers to the dialogs the program opens.
''' </summary>
Friend Module TestSupport
    Private site As Process
    Friend SitePort As Integer

    ''' <summary>
    ''' Starts the site stand-in once and points http_proxy at it, as start.sh does, before the
    ''' first web request of the run reads it.
    ''' </summary>
    Friend Sub StartSite()
        If site IsNot Nothing Then Return
        SitePort = FreePort()
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SiteStandIn.exe") & """ " & SitePort)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        site = Process.Start(info)
        site.BeginOutputReadLine()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() site.Kill()
        WaitForPort(SitePort)
        Environment.SetEnvironmentVariable("http_proxy", "http://localhost:" & SitePort)
    End Sub

    Friend Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    Friend Sub WaitForPort(ByVal port As Integer)
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Do
            Try
                Using client As New TcpClient("localhost", port)
                    Return
                End Using
            Catch ex As SocketException
                If Date.Now > deadline Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' The program's folder, "Amazon Product Scraper" in the home folder. The test command sets
    ''' HOME to a scratch folder, since tests delete what they find there.
    ''' </summary>
    Friend Function AppFolder() As String
        Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If Not home.StartsWith(Path.GetTempPath()) Then Throw New InvalidOperationException("Run the tests with HOME set to a scratch folder under " & Path.GetTempPath() & " (see README.md).")
        Return Path.Combine(home, "Amazon Product Scraper")
    End Function

    ''' <summary>
    ''' Opens the main window as the program does, on default settings unless told to keep
    ''' those saved. The window is never closed: closing it ends the process.
    ''' </summary>
    Friend Function OpenMainWindow(Optional ByVal keepSettings As Boolean = False) As frmscrapping
        ' Disposing the window of the test before stops its timer, which would read the shared
        ' status files; unlike closing, it does not end the process.
        If lastWindow IsNot Nothing Then lastWindow.Dispose()
        Dim settings As String = Path.Combine(AppFolder(), "Status", "AllSettings.xml")
        If Not keepSettings AndAlso File.Exists(settings) Then File.Delete(settings)
        ' A stop of an earlier test is not carried into this start.
        GeneralCrawlingVariable.isStopped = False
        lastWindow = New frmscrapping()
        lastWindow.Show()
        Application.DoEvents()
        Return lastWindow
    End Function

    Private lastWindow As frmscrapping

    ''' <summary>
    ''' A control of a window by the name the designer gave it.
    ''' </summary>
    Friend Function FindControl(Of T As Control)(ByVal window As Form, ByVal name As String) As T
        Return CType(window.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Runs the message loop until the condition holds; False when time runs out first.
    ''' </summary>
    Friend Function PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    Friend Sub Pump(ByVal seconds As Double)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        PumpUntil(Function() Date.Now > deadline)
    End Sub

    ''' <summary>
    ''' Saves settings through the Settings window as a user does; set changes the boxes first.
    ''' </summary>
    Friend Sub SaveSettings(ByVal setBoxes As Action(Of frmsetting))
        Dim window As New frmsetting()
        window.Show()
        Application.DoEvents()
        setBoxes(window)
        FindControl(Of Button)(window, "btnsavesetting").PerformClick()
        Application.DoEvents()
    End Sub

    Friend Function CsvRows(ByVal file As String) As List(Of String())
        Dim rows As New List(Of String())
        If Not IO.File.Exists(file) Then Return rows
        For Each line As String In IO.File.ReadAllLines(file).Skip(1)
            rows.Add(line.Substring(1, line.Length - 2).Split(New String() {""","""}, StringSplitOptions.None))
        Next
        Return rows
    End Function

    ''' <summary>
    ''' Answers the dialogs opened on this thread while it lives: a file dialog gets the next of
    ''' filesToPick (or Cancel when none is left), a message box is closed and its text kept. The
    ''' dialogs are found as Mono's WinForms builds them (DialogForm, MessageBoxForm).
    ''' </summary>
    Friend Class DialogAnswers
        Implements IDisposable
        Private ReadOnly timer As New Timer()
        Private ReadOnly filesToPick As New Queue(Of String)
        Friend ReadOnly Messages As New List(Of String)

        Friend Sub New(ByVal ParamArray files() As String)
            For Each f As String In files
                filesToPick.Enqueue(f)
            Next
            timer.Interval = 200
            AddHandler timer.Tick, AddressOf Answer
            timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If dialog.GetType().Name = "MessageBoxForm" Then
                    Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    Messages.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
                    dialog.Close()
                ElseIf dialog.GetType().Name = "DialogForm" AndAlso dialog.Visible Then
                    If filesToPick.Count > 0 Then
                        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType().Name <> "DirComboBox").Text = filesToPick.Dequeue()
                        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                    Else
                        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                    End If
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            timer.Dispose()
        End Sub
    End Class
End Module
