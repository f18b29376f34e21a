' A Windows Forms screen that deletes files from a fixed set of temp, log, browser cache,
' download, recent-item and cookie folders when the scan button is clicked, then reports how many
' bytes were removed. frmMain_Load sets the system drive root, the Documents path and the profile
' name that the cleaner methods build their paths from. cmdScan_Click resets Total and picks Scan
' or ScanOther by OS name. Both hand an ordered list of cleaners and matching picture boxes to
' Clean, which drives the progress bar and calls Fail if a cleaner throws. Every cleaner repeats
' the same per-file steps on the shared fields: measure, list in lstLog, append to Log, delete,
' then add to Total.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
    ''' <summary>
    ''' System drive root with a trailing backslash, such as "C:\", set in frmMain_Load. The
    ''' cleaners append paths like "WINDOWS\TEMP\" straight onto it, so the backslash must stay.
    ''' </summary>
    Dim Drive As String
    ''' <summary>
    ''' fln receives each file's length from FileLen and is added to Total. result is that length as
    ''' whole kilobytes plus "KB", used only for list and log text. Both are overwritten for every
    ''' file.
    ''' </summary>
    Dim fln, result As Object
    ''' <summary>
    ''' Path of the file currently being measured; once a cleaner finishes it holds only the last
    ''' one.
    ''' </summary>
    Dim fname As String
    ''' <summary>
    ''' This is the running byte total across every category.
    ''' </summary>
    Dim Total As Double
    ''' <summary>
    ''' Log gains a vbCrLf and then one line per listed file, so its text starts with a line break,
    ''' and nothing here clears it between scans. Exception holds only the most recently caught
    ''' message.
    ''' </summary>
    Dim Log, Exception As String
    ''' <summary>
    ''' Documents folder of the current user, set on load; CleanDownloads looks for a Downloads
    ''' folder beneath it.
    ''' </summary>
    Dim Documents As String
#End Region

    Friend WithEvents lblDone As System.Windows.Forms.Label
    Friend WithEvents progBar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Each category has an NS and an NO picture box. Clean shows the NS box when that category's
    ''' cleaner returns, and Fail hides every NS box and shows every NO box.
    ''' </summary>
    Friend WithEvents picBinNS As System.Windows.Forms.PictureBox
    Friend WithEvents picOffNS As System.Windows.Forms.PictureBox
    Friend WithEvents picRecNS As System.Windows.Forms.PictureBox
    Friend WithEvents picBinNO As System.Windows.Forms.PictureBox
    Friend WithEvents picOffNO As System.Windows.Forms.PictureBox
    Friend WithEvents picRecNO As System.Windows.Forms.PictureBox
    Friend WithEvents PicWebNo As System.Windows.Forms.PictureBox
    Friend WithEvents picDownNO As System.Windows.Forms.PictureBox
    Friend WithEvents picLogNO As System.Windows.Forms.PictureBox
    Friend WithEvents picCookNO As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Receives one entry per file found and one per caught exception message, and stays hidden
    ''' until cmdLog_Click.
    ''' </summary>
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents PicWebNS As System.Windows.Forms.PictureBox
    Friend WithEvents PicTempNS As System.Windows.Forms.PictureBox
    Friend WithEvents picTempNo As System.Windows.Forms.PictureBox
    Friend WithEvents PicDownNS As System.Windows.Forms.PictureBox
    Friend WithEvents picLogNS As System.Windows.Forms.PictureBox
    Friend WithEvents picCookNS As System.Windows.Forms.PictureBox
    Friend WithEvents picAppNS As System.Windows.Forms.PictureBox
    Friend WithEvents picAppNO As System.Windows.Forms.PictureBox
    Friend WithEvents cmdLog As System.Windows.Forms.Button
    Friend WithEvents picWait As System.Windows.Forms.PictureBox

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Environ gives the drive without a backslash, for example "C:", so one is appended to
        ' make "C:\".
        Drive = Environ("SystemDrive") & "\"
        Documents = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' Every Documents and Settings path uses this profile name, so an empty setting is filled
        ' with the logged-in user name before any scan runs.
        If My.Settings.Name = "" Then My.Settings.Name = Environment.UserName
    End Sub

#Region "Temp"
    ''' <summary>
    ''' Deletes every file under Documents\Downloads, subfolders included, and does nothing if that
    ''' folder is absent. A failure on one file is logged and the loop moves on.
    ''' </summary>
    Private Sub CleanDownloads()
        Dim FileName As String
        If IO.Directory.Exists(Documents & "\Downloads") Then
            For Each FileName In My.Computer.FileSystem.GetFiles(Documents & "\Downloads", FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Try
                    fname = FileName
                    ' FileLen returns the size in bytes, and Trim strips only spaces at the ends
                    ' of the path. If the file cannot be read, the Catch runs and nothing is added
                    ' to Total.
                    fln = FileLen(Trim(fname))
                    ' fln / 1024 is a Double, and CInt rounds halves to the even number. So 1536
                    ' bytes gives 1.5 and "2KB", 2560 bytes gives 2.5 and also "2KB", and 300
                    ' bytes gives "0KB".
                    result = CInt(fln / 1024) & "KB"
                    lstLog.Items.Add(FileName & "   Size :      " & result)
                    Log &= vbCrLf & FileName & "   Size :      " & result
                    ' The list entry and Log line are written before this delete, so a file that
                    ' cannot be deleted still appears with its size, followed by the error
                    ' message. Total grows only after the delete succeeds.
                    IO.File.Delete(FileName)
                    Total += fln
                Catch ex As System.Exception
                    Exception = ex.Message
                    lstLog.Items.Add(Exception)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes four named Windows log files, each only if it exists, then every matching log in the
    ''' Windows log folder, Windows TEMP, the Windows folder and the user temp folder. The GetFiles
    ''' calls sit outside any Try, so an error there leaves this method and makes Clean call Fail,
    ''' and the later cleaners then never run.
    ''' </summary>
    Private Sub CleanTmp()
        Dim FileName As String
        ' Each named file gets its own Try, so one failed delete does not prevent the next named
        ' file from being handled.
        If My.Computer.FileSystem.FileExists(Drive & "WINDOWS\setupapi.log") Then
            Try
                fname = Drive & "WINDOWS\setupapi.log"
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(Drive & "WINDOWS\setupapi.log" & "   Size :      " & result)
                Log &= vbCrLf & Drive & "WINDOWS\setupapi.log" & "   Size :      " & result
                IO.File.Delete(Drive & "WINDOWS\setupapi.log")
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        End If
        If My.Computer.FileSystem.FileExists(Drive & "WINDOWS\Debug\UserMode\userenv.log") Then
            Try
                fname = Drive & "WINDOWS\Debug\UserMode\userenv.log"
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(Drive & "WINDOWS\Debug\UserMode\userenv.log" & "   Size :      " & result)
                Log &= vbCrLf & Drive & "WINDOWS\Debug\UserMode\userenv.log" & "   Size :      " & result
                IO.File.Delete(Drive & "WINDOWS\Debug\UserMode\userenv.log")
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        End If
        If My.Computer.FileSystem.FileExists(Drive & "WINDOWS\system32\wbem\Logs\wbemess.log") Then
            Try
                fname = Drive & "WINDOWS\system32\wbem\Logs\wbemess.log"
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(Drive & "WINDOWS\system32\wbem\Logs\wbemess.log" & "   Size :      " & result)
                Log &= vbCrLf & Drive & "WINDOWS\system32\wbem\Logs\wbemess.log" & "   Size :      " & result
                IO.File.Delete(Drive & "WINDOWS\system32\wbem\Logs\wbemess.log")
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        End If
        If My.Computer.FileSystem.FileExists(Drive & "WINDOWS\system32\wbem\Logs\wbemcore.log") Then
            Try
                fname = Drive & "WINDOWS\system32\wbem\Logs\wbemcore.log"
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(Drive & "WINDOWS\system32\wbem\Logs\wbemcore.log" & "   Size :      " & result)
                Log &= vbCrLf & Drive & "WINDOWS\system32\wbem\Logs\wbemcore.log" & "   Size :      " & result
                IO.File.Delete(Drive & "WINDOWS\system32\wbem\Logs\wbemcore.log")
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        End If
        ' wbemess.log and wbemcore.log are gone by this point unless their delete failed, and bytes
        ' are counted only after a delete, so this loop does not count those two twice.
        For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "WINDOWS\System32\wbem\Logs\", FileIO.SearchOption.SearchTopLevelOnly, "*.log")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
        ' Only the top level of Windows TEMP is searched, first for *.log and then for *log*.txt.
        ' Text files whose names contain "log" are removed, and other text files are left.
        For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "WINDOWS\TEMP\", FileIO.SearchOption.SearchTopLevelOnly, "*.log")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
        For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "WINDOWS\TEMP\", FileIO.SearchOption.SearchTopLevelOnly, "*log*.txt")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
        ' setupapi.log matches this pattern too, so if its earlier delete failed it is listed and
        ' tried again here.
        For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "WINDOWS\", FileIO.SearchOption.SearchTopLevelOnly, "*.log")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
        ' Unlike the Windows folders above, the user temp folder is searched through all its
        ' subfolders.
        For Each FileName In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp, FileIO.SearchOption.SearchAllSubDirectories, "*.log")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Shows an error box, then marks every category as not done. This includes categories whose NS
    ''' box Clean had already shown before the failing cleaner.
    ''' </summary>
    Private Sub Fail()
        MsgBox("Clean Failed", MsgBoxStyle.Critical)
        PicTempNS.Visible = False
        PicWebNS.Visible = False
        PicDownNS.Visible = False
        picOffNS.Visible = False
        picLogNS.Visible = False
        picRecNS.Visible = False
        picBinNS.Visible = False
        picCookNS.Visible = False
        picAppNS.Visible = False
        picTempNo.Visible = True
        PicWebNo.Visible = True
        picDownNO.Visible = True
        picOffNO.Visible = True
        picLogNO.Visible = True
        picRecNO.Visible = True
        picBinNO.Visible = True
        picCookNO.Visible = True
        picAppNO.Visible = True
    End Sub

    ''' <summary>
    ''' Deletes the whole Temporary Internet Files cache tree under the profile named by
    ''' My.Settings.Name, and is skipped when that folder does not exist.
    ''' </summary>
    Private Sub CleanWeb()
        Dim FileName As String
        If My.Computer.FileSystem.DirectoryExists(Drive & "Documents and Settings\" & My.Settings.Name & "\Local Settings\Temporary Internet Files\Content.IE5\") Then
            For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "Documents and Settings\" & My.Settings.Name & "\Local Settings\Temporary Internet Files\Content.IE5\", FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Try
                    fname = FileName
                    fln = FileLen(Trim(fname))
                    result = CInt(fln / 1024) & "KB"
                    lstLog.Items.Add(FileName & "   Size :      " & result)
                    Log &= vbCrLf & FileName & "   Size :      " & result
                    IO.File.Delete(FileName)
                    Total += fln
                Catch ex As System.Exception
                    Exception = ex.Message
                    lstLog.Items.Add(Exception)
                End Try
            Next
        End If
    End Sub
#End Region

#Region "Recent"
    ''' <summary>
    ''' Deletes every file in the profile's Recent folder and its subfolders. A per-file failure is
    ''' logged and skipped, but an error from GetFiles itself reaches Clean.
    ''' </summary>
    Private Sub CleanRecent()
        Dim FileName As String
        For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "Documents and Settings\" & My.Settings.Name & "\Recent", FileIO.SearchOption.SearchAllSubDirectories, "*")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
    End Sub
#End Region

#Region "Office"
    ''' <summary>
    ''' Same per-file steps for the recent-documents folder under the profile's Application Data
    ''' path, skipped when that folder is missing.
    ''' </summary>
    Private Sub CleanOffice()
        Dim FileName As String
        If My.Computer.FileSystem.DirectoryExists(Drive & "Documents and Settings\" & My.Settings.Name & "\Application Data\Microsoft\Office\Recent\") Then
            For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "Documents and Settings\" & My.Settings.Name & "\Application Data\Microsoft\Office\Recent\", FileIO.SearchOption.SearchAllSubDirectories, "*")
                Try
                    fname = FileName
                    fln = FileLen(Trim(fname))
                    result = CInt(fln / 1024) & "KB"
                    lstLog.Items.Add(FileName & "   Size :      " & result)
                    Log &= vbCrLf & FileName & "   Size :      " & result
                    IO.File.Delete(FileName)
                    Total += fln
                Catch ex As System.Exception
                    Exception = ex.Message
                    lstLog.Items.Add(Exception)
                End Try
            Next
        End If
    End Sub
#End Region

#Region "Cookies"
    ''' <summary>
    ''' Deletes all files under the profile's Cookies folder, subfolders included. Per-file errors
    ''' are logged and the loop continues.
    ''' </summary>
    Private Sub CleanCook()
        Dim FileName As String
        For Each FileName In My.Computer.FileSystem.GetFiles(Drive & "Documents and Settings\" & My.Settings.Name & "\Cookies\", FileIO.SearchOption.SearchAllSubDirectories, "*")
            Try
                fname = FileName
                fln = FileLen(Trim(fname))
                result = CInt(fln / 1024) & "KB"
                lstLog.Items.Add(FileName & "   Size :      " & result)
                Log &= vbCrLf & FileName & "   Size :      " & result
                IO.File.Delete(FileName)
                Total += fln
            Catch ex As System.Exception
                Exception = ex.Message
                lstLog.Items.Add(Exception)
            End Try
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Total must be reset first because every cleaner only adds to it. After Scan or ScanOther
    ''' returns, the progress bar and wait image are hidden and the result label and log button
    ''' appear, even when Fail was called.
    ''' </summary>
    Private Sub cmdScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScan.Click
        Total = 0
        If My.Computer.Info.OSFullName.Contains("XP") Then
            Scan()
        Else
            ScanOther()
        End If
        progBar.Visible = False
        lblDone.Visible = True
        cmdLog.Visible = True
        picWait.Visible = False
        ' Total holds the byte total here: 3,500,000 bytes is shown as "3.34 MB".
        If Total > 1024 * 1024 Then
            ' Total is replaced by the scaled figure, so after this handler it no longer holds
            ' bytes until the next click resets it. The tests are strict: exactly 1024 bytes shows
            ' as "1024 bytes", while 2048 bytes shows as "2 KB".
            Total = Total / 1024 / 1024
            lblDone.Text = (Math.Round(Total, 2)) & " MB can be deleted"
        ElseIf Total > 1024 Then
            Total = Total / 1024
            lblDone.Text = (Math.Round(Total, 2)) & " KB can be deleted"
        Else
            lblDone.Text = (Math.Round(Total, 2)) & " bytes can be deleted"
        End If
    End Sub

    ''' <summary>
    ''' Scan runs every cleaner, for Windows XP. ScanOther leaves out Recent and Cookies, whose XP
    ''' folders are not checked for before GetFiles.
    ''' </summary>
    Private Sub Scan()
        ' Cleaners and boxes are paired by position, so both arrays must keep the same order and
        ' length.
        Clean(New Action() {AddressOf CleanTmp, AddressOf CleanWeb, AddressOf CleanDownloads, AddressOf CleanOffice, AddressOf CleanRecent, AddressOf CleanCook}, _
              New System.Windows.Forms.PictureBox() {PicTempNS, PicWebNS, PicDownNS, picOffNS, picRecNS, picCookNS})
    End Sub

    Private Sub ScanOther()
        ' Same pairing as Scan but with four cleaners, so the progress bar maximum becomes 4.
        Clean(New Action() {AddressOf CleanTmp, AddressOf CleanWeb, AddressOf CleanDownloads, AddressOf CleanOffice}, _
              New System.Windows.Forms.PictureBox() {PicTempNS, PicWebNS, PicDownNS, picOffNS})
    End Sub

    ''' <summary>
    ''' Runs the cleaners in turn and shows the NS box of each one that returns. An exception out
    ''' of a cleaner stops the scan and calls Fail.
    ''' </summary>
    Private Sub Clean(ByVal Cleaners() As Action, ByVal Done() As System.Windows.Forms.PictureBox)
        ' The bar counts cleaners, not files; with six cleaners, each one that returns moves it
        ' one sixth of the way.
        progBar.Maximum = Cleaners.Length
        progBar.Value = 0
        progBar.Visible = True
        picWait.Visible = True
        Try
            For n As Integer = 0 To Cleaners.Length - 1
                ' If cleaner n throws, the bar stays at n and Done(n) and every later box stay
                ' hidden before Fail runs.
                Cleaners(n)()
                progBar.Value += 1
                Done(n).Visible = True
            Next
        Catch ex As System.Exception
            ' The exception's message is not added to lstLog; only the message box in Fail reports
            ' the failure.
            Fail()
        End Try
    End Sub

    ''' <summary>
    ''' Reveals the list filled during the scan without clearing or reloading it.
    ''' </summary>
    Private Sub cmdLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLog.Click
        lstLog.Visible = True
    End Sub

End Class
