Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each start of the program, as a user starts it: the program under Mono on the test's display,
''' its windows read from the X server.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Lists every window on the X server through xwininfo's root tree. Its output puts each title
    ''' in double quotes, which is why callers match a title with its quotes, so "Music" does not
    ''' match inside a longer title.
    ''' </summary>
    Private Shared Function WindowNames() As String
        Dim psi As New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Dim text As String = p.StandardOutput.ReadToEnd
            ' The redirected output is read to its end before WaitForExit, so xwininfo cannot
            ' block on a full pipe while the test waits for it to exit.
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Starts the program with Args and waits until windows with all the titles are there.</summary>
    Private Shared Sub AssertStartShows(ByVal Args As String, ByVal ParamArray Titles() As String)
        ' A new, empty home folder for each start, so settings left by an earlier start cannot
        ' change which windows appear.
        Dim home As String = Path.Combine(Path.GetTempPath(), "start-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(home)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & Args) With {.UseShellExecute = False, .RedirectStandardError = True}
        psi.EnvironmentVariables("HOME") = home
        ' MONO_IOMAP=all lets Mono resolve the program's Windows-style paths, with backslashes and
        ' any letter case, on this file system.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Try
                Dim names As String = ""
                ' Polls once a second for at most 60 seconds. It stops early when every title is
                ' listed or when the program has ended.
                Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
                Do
                    Thread.Sleep(1000)
                    names = WindowNames()
                Loop Until Titles.All(Function(t) names.Contains("""" & t & """")) OrElse p.HasExited OrElse DateTime.Now > deadline
                ' If the program ended before its windows appeared, the test fails and shows the
                ' program's error output.
                If p.HasExited Then Assert.True(False, "the program ended: " & p.StandardError.ReadToEnd)
                For Each t As String In Titles
                    Assert.Contains("""" & t & """", names)
                Next
            Finally
                ' Killing the program in Finally means a started program never outlives its test,
                ' whether the test passes or fails.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MediaLibraryStartsWithTheMusicView()
        AssertStartShows("", "SE-Playlist Manager", "Music")
    End Sub

    <Fact>
    Public Sub PartsDatabaseStartsUpToItsLicencePrompt()
        AssertStartShows("/Start Master", "FormMaster", "SE-Playlist Manager")
    End Sub

    <Fact>
    Public Sub DesktopCompanionStarts()
        AssertStartShows("/Start PicView", "Properties")
    End Sub

End Class
