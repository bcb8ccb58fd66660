' Installs, uninstalls and maintains the Chaneru program from a Windows Forms window. Browse picks
' a zip path into TextBox1. Install checks admin rights and the file name, then extracts the zip
' into Program Files\Chaneru, checks that Chaneru.exe arrived, and writes desktop and startup
' shortcuts through DesktopLNK and StartupLNK. Uninstall refuses while a process named chaneru
' runs, then removes the folder and both Chaneru.lnk files. The other buttons recreate or delete
' one shortcut, or delete the My Roku folder once the program is gone. Every handler rebuilds its
' paths from the ProgramFiles, Desktop and Startup folders rather than sharing stored state.
Imports IWshRuntimeLibrary
Imports Shell32


Public Class Form1

    ''' <summary>
    ''' Shell32 opens the zip as a virtual folder through NameSpace, so its Items can be copied like
    ''' the files of an ordinary folder, with no zip library involved.
    ''' </summary>
    Private Sub ExtractZip(ByVal zipFile As String, ByVal destination As String)
        'Function to extract a zip file to disk folder
        Dim shl As New Shell32.Shell()
        Dim zip As Shell32.Folder = shl.NameSpace(zipFile)
        Dim dir As Shell32.Folder = shl.NameSpace(destination)
        dir.CopyHere(zip.Items)
        ' CopyHere returns before the shell has written the items, so wait until they are all there.
        Do While dir.Items.Count < zip.Items.Count
            ' The poll runs on the UI thread every 100 ms and has no time limit, ending only when
            ' the destination holds at least as many top-level items as the zip. Items already in
            ' the destination count toward that total, and files inside subfolders are not
            ' counted.
            Threading.Thread.Sleep(100)
        Loop
        shl = Nothing
    End Sub
    ''' <summary>
    ''' Builds the argument string from the GroupBox2 boxes. A dash is added when any CheckBox in
    ''' GroupBox2 is checked, and then letters are appended in the fixed order s, m, i, t, l. For
    ''' example, with CheckBox6 and CheckBox9 checked, Param becomes "-st". With none checked, Param
    ''' stays Nothing and the shortcut gets no arguments.
    ''' </summary>
    Public Sub DesktopLNK()
        ' CheckBox11 gates the whole method, which is why ReDeskLnk_Click ticks it before calling
        ' here.
        If CheckBox11.Checked = False Then Exit Sub 'Start Parameters
        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim Param As String = Nothing
        If GroupBox2.Controls.OfType(Of CheckBox).Any(Function(cb) cb.Checked = True) = True Then Param = "-"
        If CheckBox6.Checked = True Then Param = Param & "s" 'Automatic Start
        If CheckBox7.Checked = True Then Param = Param & "m" 'Minimize window to task bar
        If CheckBox8.Checked = True Then Param = Param & "i" 'Initialize iTunes tables structures
        If CheckBox9.Checked = True Then Param = Param & "t" 'Build a trace file in "My Roku"\trace.txt
        If CheckBox10.Checked = True Then Param = Param & "l" 'More detailed trace information
        'End Parameters
        ' Using WSH to create a shortcut 
        Dim shell As New IWshRuntimeLibrary.WshShell
        Dim Target As String = strProgramFiles & "\Chaneru\chaneru.exe"
        Dim shortcutPath As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & "Chaneru" & ".lnk"
        ' CreateShortcut loads the .lnk at that path if one exists and otherwise starts a new one.
        ' Save then writes it, so calling again replaces the earlier shortcut with the current
        ' target and arguments.
        Dim shortcut As IWshRuntimeLibrary.WshShortcut = CType(shell.CreateShortcut(shortcutPath), IWshRuntimeLibrary.WshShortcut)
        shortcut.TargetPath = Target
        shortcut.Arguments = Param
        shortcut.Save()
    End Sub
    ''' <summary>
    ''' Mirrors DesktopLNK, but uses GroupBox1 with CheckBox1 to CheckBox5, is gated by CheckBox12,
    ''' and writes into the current user's Startup folder.
    ''' </summary>
    Public Sub StartupLNK()
        If CheckBox12.Checked = False Then Exit Sub 'Start Parameters
        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim Param As String = Nothing
        If GroupBox1.Controls.OfType(Of CheckBox).Any(Function(cb) cb.Checked = True) = True Then Param = "-"
        If CheckBox1.Checked = True Then Param = Param & "s" 'Automatic Start
        If CheckBox2.Checked = True Then Param = Param & "m" 'Minimize window to task bar
        If CheckBox3.Checked = True Then Param = Param & "i" 'Initialize iTunes tables structures
        If CheckBox4.Checked = True Then Param = Param & "t" 'Build a trace file in "My Roku"\trace.txt
        If CheckBox5.Checked = True Then Param = Param & "l" 'More detailed trace information
        'End Parameters
        ' Using Shell to create a shortcut 
        Dim shell As New IWshRuntimeLibrary.WshShell
        Dim Target As String = strProgramFiles & "\Chaneru\chaneru.exe"
        Dim shortcutPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & "Chaneru" & ".lnk"
        Dim shortcut As IWshRuntimeLibrary.WshShortcut = CType(shell.CreateShortcut(shortcutPath), IWshRuntimeLibrary.WshShortcut)
        shortcut.TargetPath = Target
        shortcut.Arguments = Param
        shortcut.Save()
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
    End Sub
    Private Sub Install1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Install1.Click
        ' Install stops here whenever IsAdmin returns False, because writing under Program Files
        ' needs administrator rights.
        If ARPSAUAC.IsAdmin() = False Then 'checks to see if we have admin privaliges
            MsgBox("Error!, you need to elevate the privilege to administrator. Try again.")
            Exit Sub
        End If

        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

        If TextBox1.Text = "" Then 'checks to see if we have selected a zip file
            MessageBox.Show("You have not selected any files to install" & vbCrLf & _
                            "Please select the Chaneru zip file and try again")
            Exit Sub
        End If
        Dim strFileName As String = TextBox1.Text
        ' The file name is tested without its extension, and String.Contains is case-sensitive, so
        ' "Chaneru_1.zip" passes while "chaneru.zip" is rejected.
        Dim strFileNameClean As String = System.IO.Path.GetFileNameWithoutExtension(strFileName)
        ' Label2 shows the cleaned name even when the check below rejects it.
        Label2.Text = strFileNameClean
        If Not strFileNameClean.Contains("Chaneru") Then 'checks to see if we have selected a Chaneru zip file
            MessageBox.Show("You have not selected a valid zip for Chaneru Server" & vbCrLf & _
                            "Please select the corrent Chaneru zip file and try again")
            Exit Sub
        End If

        ' The empty True branch means install continues only when Chaneru.exe is absent.
        If System.IO.File.Exists(strProgramFiles & "\Chaneru\Chaneru.exe") = False Then 'Checks to see if Chaneru is already installed
        Else
            MessageBox.Show("Chaneru.exe has allready been installed." & vbCrLf & _
            "Please uninstall first")
            Exit Sub
        End If

        ' CreateDirectory does nothing if the folder already exists, so extraction can land next
        ' to leftover files.
        My.Computer.FileSystem.CreateDirectory(strProgramFiles & "\Chaneru")
        ExtractZip(strFileName, strProgramFiles & "\Chaneru")

        ' If the extracted zip did not contain Chaneru.exe at its top level, the whole Chaneru
        ' folder is deleted recursively, including anything that was in it before.
        If System.IO.File.Exists(strProgramFiles & "\Chaneru\Chaneru.exe") Then 'tests for a sucessfull zip file and installation
        Else
            System.IO.Directory.Delete(strProgramFiles & "\Chaneru\", True)
            MessageBox.Show("Chaneru.exe does not exsist." & vbCrLf & _
            "Please check that you selected the correct .zip file and try again")
            Exit Sub
        End If

        'Build desktop shortcut
        DesktopLNK()

        'Build Startup shortcut
        StartupLNK()

        ' This message appears even when CheckBox11 and CheckBox12 are unchecked and no shortcut
        ' was written.
        MessageBox.Show("Chaneru has been successfully installed")
    End Sub
    Private Sub Browse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Browse1.Click
        Dim myStream As System.IO.Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = "%:\"
        openFileDialog1.Filter = "ZIP Files (*.zip)|*.zip"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = False

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                ' The selected file is opened only to prove it can be read, and the Finally block
                ' closes it at once.
                myStream = openFileDialog1.OpenFile()
                If (myStream IsNot Nothing) Then
                End If
            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (myStream IsNot Nothing) Then
                    myStream.Close()
                End If
            End Try
        End If
        ' This runs whether or not the dialog was confirmed, so cancelling also overwrites
        ' TextBox1 with the dialog's FileName.
        TextBox1.Text = openFileDialog1.FileName
    End Sub
    Private Sub Uninstall1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Uninstall1.Click
        Dim pArr As Process()
        ' GetProcessesByName matches the process name without ".exe". The loop exits on its first
        ' element, so it acts as a single "any running" test.
        pArr = Process.GetProcessesByName("chaneru")
        If pArr.Length > 0 Then
            For Each startedProcess As Process In pArr
                MessageBox.Show("Chaneru is still Running. Please Exit and try again.")
                Exit Sub
            Next
        Else

        End If

        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

        ' The admin check sits inside this branch, so reporting an absent install needs no
        ' elevation.
        If System.IO.Directory.Exists(strProgramFiles & "\Chaneru") Then
            ' Deleting under Program Files needs administrator rights, as installing does.
            If ARPSAUAC.IsAdmin() = False Then 'checks to see if we have admin privaliges
                MsgBox("Error!, you need to elevate the privilege to administrator. Try again.")
                Exit Sub
            End If
            ' Deleting the folder comes first. If it throws, for example on a locked file, both
            ' shortcuts are left in place. File.Delete below does not throw when a shortcut is
            ' already gone.
            System.IO.Directory.Delete(strProgramFiles & "\Chaneru\", True)
            'Delete Desktop shortcut
            System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & "Chaneru" & ".lnk")

            'Delete Startup shortcut
            System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & "Chaneru" & ".lnk")
            MessageBox.Show("Chaneru has been uninstalled successfully")
        Else
            MessageBox.Show("Chaneru has allready been uninstalled")
        End If
    End Sub
    Private Sub ReDeskLnk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReDeskLnk.Click
        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

        If System.IO.File.Exists(strProgramFiles & "\Chaneru\Chaneru.exe") = False Then 'Checks to see if Chaneru is installed
            MessageBox.Show("Chaneru is not installed" & vbCrLf & _
            "Please install first")
            Exit Sub
        End If

        ' Forcing CheckBox11 on keeps DesktopLNK from exiting early. The box stays checked
        ' afterwards.
        If CheckBox11.Checked = True Then
        Else
            CheckBox11.Checked = True
        End If

        DesktopLNK() 'Recreate the Desktop Shortcut

        MessageBox.Show("The Desktop Shortcut has been created")

    End Sub
    Private Sub ReStartLnk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReStartLnk.Click
        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

        If System.IO.File.Exists(strProgramFiles & "\Chaneru\Chaneru.exe") = False Then 'Checks to see if Chaneru is installed
            MessageBox.Show("Chaneru is not installed" & vbCrLf & _
            "Please install first")
            Exit Sub
        End If

        ' Same as the desktop case: CheckBox12 must be on, or StartupLNK returns without writing.
        If CheckBox12.Checked = True Then
        Else
            CheckBox12.Checked = True
        End If

        StartupLNK()

        MessageBox.Show("The Startup Link has been created")

    End Sub
    Private Sub DelStartLnk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelStartLnk.Click
        ' Checking existence first lets the user get a clear message instead of a confirmation for
        ' nothing.
        If System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & "Chaneru" & ".lnk") = False Then 'Checks to see if the Link exsists
            MessageBox.Show("Startup Link does not exist" & vbCrLf & _
            "Cannot Delete")
            Exit Sub
        End If

        ' Only Yes deletes. Button1 is Yes here, so pressing Enter confirms.
        If MessageBox.Show("Are you sure you want to delete the Startup Link?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = Windows.Forms.DialogResult.Yes Then
            System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\" & "Chaneru" & ".lnk") 'Delete the Startup Link
            MessageBox.Show("The Startup Link has been deleted")
        End If

    End Sub
    Private Sub DelDeskLnk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelDeskLnk.Click
        If System.IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & "Chaneru" & ".lnk") = False Then 'Checks to see if the Shortcut exsists
            MessageBox.Show("Desktop Shortcut does not exist" & vbCrLf & _
            "Cannot Delete")
            Exit Sub
        End If

        ' Same confirmation pattern as the startup link, applied to the desktop shortcut.
        If MessageBox.Show("Are you sure you want to delete the Desktop Shortcut?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = Windows.Forms.DialogResult.Yes Then
            System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & "Chaneru" & ".lnk")
            MessageBox.Show("The Desktop Shortcut has been deleted")
        End If

    End Sub
    ''' <summary>
    ''' Refuses while Chaneru.exe exists, then looks for My Roku under Documents first. Only when
    ''' that folder is absent does it fall back to the home directory.
    ''' </summary>
    Private Sub DelMyRoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelMyRoku.Click
        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim strPersonal As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' Joins the home drive and home path variables into the user profile path used as the
        ' fallback location.
        Dim strHome As String = Environ("HOMEDRIVE") & Environ("HOMEPATH")
        If System.IO.File.Exists(strProgramFiles & "\Chaneru\Chaneru.exe") Then 'Checks to see if Chaneru is installed
            MessageBox.Show("Chaneru is still installed" & vbCrLf & _
            "Please uninstall first")
            Exit Sub
        End If

        'WARNING Delete All of the files from My Roku
        If System.IO.Directory.Exists(strPersonal & "\My Roku") Then
            If MessageBox.Show("You are about to Delete the My Roku Folder." & vbCrLf & "You cannot undo this action." & vbCrLf & _
            " Click NO to STOP." & vbCrLf & " Click YES to DELETE.", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = Windows.Forms.DialogResult.Yes Then
                ' The recursive delete removes every file and subfolder, and nothing is moved to
                ' the Recycle Bin.
                System.IO.Directory.Delete(strPersonal & "\My Roku", True)
                MessageBox.Show("The My Roku Folder has been deleted")
            End If
        Else
            If System.IO.Directory.Exists(strHome & "\My Roku") = False Then 'Checks to see if My Roku exsists
                MessageBox.Show("My Roku Folder does not exist" & vbCrLf & _
                "Cannot Delete")
                Exit Sub
            End If

            If MessageBox.Show("You are about to Delete the My Roku Folder." & vbCrLf & "You cannot undo this action." & vbCrLf & _
            " Click NO to STOP." & vbCrLf & " Click YES to DELETE.", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = Windows.Forms.DialogResult.Yes Then
                ' Reached only when Documents has no My Roku folder, so at most one of the two
                ' locations is deleted per click.
                System.IO.Directory.Delete(strHome & "\My Roku", True)
                MessageBox.Show("The My Roku Folder has been deleted")
            End If
        End If

    End Sub
End Class
