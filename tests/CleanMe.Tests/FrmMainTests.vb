''' <summary>
''' Each test lays out a drive of its own in the TMPDIR that the test command made, points
''' SystemDrive at it and clicks through frmMain as the program shows it.
''' </summary>
Public Class FrmMainTests

    ''' <summary>
    ''' The profile paths the tests build under the fake drive use this account name.
    ''' </summary>
    Private ReadOnly User As String = Environment.UserName
    Private ReadOnly Home As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    Private ReadOnly Tmp As String = My.Computer.FileSystem.SpecialDirectories.Temp

    Private Function NewDrive(ParamArray folders() As String) As String
        ' The "N" format gives 32 hex digits with no hyphens, so each test gets a fresh folder and
        ' never sees another test's files.
        Dim root = Path.Combine(Tmp, "drive-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(root)
        For Each folder In folders
            Directory.CreateDirectory(Path.Combine(root, folder))
        Next
        ' The variable is process-wide, so the drive from the most recent NewDrive call is the one
        ' frmMain reads.
        Environment.SetEnvironmentVariable("SystemDrive", root)
        Return root
    End Function

    Private Shared Function Put(path As String, bytes As Integer) As String
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ' Byte(bytes - 1) makes an array of exactly bytes zeros, so Put(p, 1000) writes a
        ' 1000-byte file.
        File.WriteAllBytes(path, New Byte(bytes - 1) {})
        Return path
    End Function

    Private Shared Function Show() As frmMain
        ' The name is blanked first so that Start_TakesDriveFromSystemDriveAndFillsName can see
        ' the form fill it in.
        CleanMe.My.MySettings.Default.Name = ""
        Dim form As New frmMain()
        form.Show()
        ' Pending window messages are pumped here so the form has finished showing before any
        ' assertion runs.
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Runs the action and closes each message box it opens; returns how many.</summary>
    Private Shared Function Boxes(action As Action) As Integer
        Dim closed = 0
        ' A WinForms Timer ticks on the UI thread, and a modal message box pumps messages, so the
        ' handler runs while the box is open; disposing the timer stops it once the action
        ' returns.
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        ' ToList copies the forms first because closing one
                                        ' changes Application.OpenForms during the loop.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            ' In a single-line If, both statements after Then run
                                            ' only when the condition holds, so only closed forms
                                            ' are counted.
                                            If Not TypeOf f Is frmMain Then f.Close() : closed += 1
                                        Next
                                    End Sub
            closer.Start()
            action()
        End Using
        Return closed
    End Function

    <Fact>
    Public Sub Start_TakesDriveFromSystemDriveAndFillsName()
        Dim root = NewDrive()
        Using form = Show()
            ' Drive is a non-public instance field, so reflection is the only way to read it.
            Dim drive = GetType(frmMain).GetField("Drive", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' A SystemDrive of C:\tmp\drive-x is expected to become C:\tmp\drive-x\ with a
            ' trailing backslash.
            Assert.Equal(root & "\", drive.GetValue(form))
            Assert.Equal(User, CleanMe.My.MySettings.Default.Name)
        End Using
    End Sub

    <Fact>
    Public Sub ScanButton_DeletesListsAndTotalsTheOtherWindowsCategories()
        Dim root = NewDrive()
        Dim profile = "Documents and Settings\" & User & "\"
        Dim files = {Put(root & "\WINDOWS\setupapi.log", 1000),
                     Put(root & "\WINDOWS\TEMP\setup.log", 200),
                     Put(root & "\WINDOWS\TEMP\mylog1.txt", 300),
                     Put(root & "\WINDOWS\System32\wbem\Logs\wbemcore.log", 400),
                     Put(root & "\" & profile & "Local Settings\Temporary Internet Files\Content.IE5\X1\page.htm", 500),
                     Put(root & "\" & profile & "Application Data\Microsoft\Office\Recent\doc.lnk", 600),
                     Put(Home & "\Downloads\sub\file.zip", 100),
                     Put(Tmp & "\nested\app.log", 400)}
        ' These lie in folders the Scan button must leave alone: a .txt without the log prefix,
        ' Recent and Cookies.
        Dim keep = {Put(root & "\WINDOWS\TEMP\notes.txt", 10),
                    Put(root & "\" & profile & "Recent\a.lnk", 10),
                    Put(root & "\" & profile & "Cookies\c.txt", 10)}
        Using form = Show()
            Assert.Equal(0, Boxes(AddressOf form.cmdScan.PerformClick))
            Assert.All(files, Sub(f) Assert.False(File.Exists(f), f))
            Assert.All(keep, Sub(f) Assert.True(File.Exists(f), f))
            Dim listed = form.lstLog.Items.Cast(Of String)().ToList()
            ' One list entry is expected per deleted file, which is 8 here.
            Assert.Equal(files.Length, listed.Count)
            Assert.Contains(listed, Function(l) l.EndsWith("setupapi.log   Size :      1KB"))
            ' The sizes sum to 3500 bytes, and 3500 / 1024 rounds to 3.42; ToString uses the
            ' current culture's decimal separator, as the label does.
            Assert.Equal(3.42.ToString() & " KB can be deleted", form.lblDone.Text)
            Assert.True(form.PicTempNS.Visible AndAlso form.PicWebNS.Visible AndAlso form.PicDownNS.Visible AndAlso form.picOffNS.Visible)
            Assert.False(form.picRecNS.Visible OrElse form.picCookNS.Visible OrElse form.picTempNo.Visible)
            ' A second scan totals only what it finds itself.
            Boxes(AddressOf form.cmdScan.PerformClick)
            Assert.Equal("0 bytes can be deleted", form.lblDone.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ScanButton_GoesOnPastADeniedLog_AndTotalsPast2GB()
        Dim root = NewDrive("WINDOWS\System32\wbem\Logs")
        Dim denied = Put(Path.Combine(root, "WINDOWS", "setupapi.log"), 1024 * 1024)
        Dim later = Put(root & "\WINDOWS\TEMP\setup.log", 1024)
        ' The file is created small, then SetLength grows it to 3 GiB without writing any data.
        Dim big = Put(Home & "\Downloads\big.iso", 1)
        Using stream = File.OpenWrite(big)
            stream.SetLength(3L * 1024 * 1024 * 1024)
        End Using
        ' Root may delete a read-only file, so the test asks for access to be denied with chattr.
        Process.Start("chattr", "+i " & denied).WaitForExit()
        Try
            Using form = Show()
                Assert.Equal(0, Boxes(AddressOf form.cmdScan.PerformClick))
                Assert.True(File.Exists(denied))
                Assert.False(File.Exists(later) OrElse File.Exists(big))
                ' 3 GiB plus 1 KiB shows as 3072 MB, which needs a total beyond Int32.MaxValue.
                ' The 1 MiB denied log is left out, or it would read 3073.
                Assert.Equal("3072 MB can be deleted", form.lblDone.Text)
                Assert.True(form.PicTempNS.Visible)
            End Using
        Finally
            ' The immutable flag is cleared even if an assertion fails, so the file can be removed
            ' later.
            Process.Start("chattr", "-i " & denied).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub XPScan_AlsoEmptiesRecentAndCookies_AndStopsAtAMissingFolder()
        ' These folders exist so that the earlier categories succeed and the scan reaches Recent
        ' and Cookies.
        Dim root = NewDrive("WINDOWS\TEMP", "WINDOWS\System32\wbem\Logs")
        Dim profile = root & "\Documents and Settings\" & User & "\"
        Dim files = {Put(profile & "Recent\a.lnk", 10), Put(profile & "Cookies\sub\c.txt", 10)}
        ' Scan is non-public, so it is called through reflection instead of through a button.
        Dim scan = GetType(frmMain).GetMethod("Scan", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using form = Show()
            Assert.Equal(0, Boxes(Sub() scan.Invoke(form, Nothing)))
            Assert.All(files, Sub(f) Assert.False(File.Exists(f), f))
            Assert.True(form.picRecNS.Visible AndAlso form.picCookNS.Visible)
        End Using

        ' Without a Recent folder the scan fails there, and Cookies is left as it is.
        Directory.Delete(profile & "Recent")
        Dim cookie = Put(profile & "Cookies\c.txt", 10)
        Using form = Show()
            ' Exactly one message box is expected: the failure at Recent.
            Assert.Equal(1, Boxes(Sub() scan.Invoke(form, Nothing)))
            Assert.True(File.Exists(cookie))
            Assert.True(form.picRecNO.Visible AndAlso form.picCookNO.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DriveWithoutWindows_EndsInFailWithEveryNOBox()
        NewDrive()
        Using form = Show()
            Assert.Equal(1, Boxes(AddressOf form.cmdScan.PerformClick))
            ' With no WINDOWS folder, every category's NO picture is expected to show.
            Dim red = {form.picTempNo, form.PicWebNo, form.picDownNO, form.picOffNO, form.picLogNO, form.picRecNO, form.picBinNO, form.picCookNO, form.picAppNO}
            Assert.All(red, Sub(b) Assert.True(b.Visible))
            Assert.False(form.PicTempNS.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LogButton_ShowsTheList()
        ' The folders let the scan run far enough that the log list is filled before the button is
        ' clicked.
        NewDrive("WINDOWS\TEMP", "WINDOWS\System32\wbem\Logs")
        Using form = Show()
            Boxes(AddressOf form.cmdScan.PerformClick)
            ' The list stays hidden after a scan until cmdLog is clicked.
            Assert.False(form.lstLog.Visible)
            form.cmdLog.PerformClick()
            Assert.True(form.lstLog.Visible)
        End Using
    End Sub
End Class
