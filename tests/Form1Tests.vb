Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Windows.Forms
Imports Chaneru_Installer
Imports Microsoft.VisualBasic.ApplicationServices
Imports Xunit

' Each job driven through the form that the program's start creates, each dialog answered as a
' user would. The paths are the ones Form1 builds; MONO_IOMAP=all maps their backslashes.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' These paths sit in real shared folders rather than in work, so each test's leftovers would
    ''' reach the next test; Dispose removes every one of them after each test.
    ''' </summary>
    Private Shared ReadOnly InstallFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Chaneru"
    Private Shared ReadOnly Exe As String = InstallFolder & "\Chaneru.exe"
    ''' <summary>
    ''' The link files record the lower-case file name, so link contents are compared with Target,
    ''' while Exe is the path the tests create and check.
    ''' </summary>
    Private Shared ReadOnly Target As String = InstallFolder & "\chaneru.exe"
    Private Shared ReadOnly DesktopLink As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Chaneru.lnk"
    Private Shared ReadOnly StartupLink As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\Chaneru.lnk"
    Private Shared ReadOnly PersonalRoku As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\My Roku"
    ''' <summary>
    ''' Each test instance gets its own randomly named temporary folder, so zips and copied binaries
    ''' from one test never meet another's.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly form As Form1

    Public Sub New()
        Directory.CreateDirectory(work)
        ' OnCreateMainForm and MainForm are non-public on WindowsFormsApplicationBase, so
        ' reflection builds the form just as the program's start does but never runs the
        ' application's own message loop; Show makes it visible for the dialogs that follow.
        Dim app As New Global.Chaneru_Installer.My.MyApplication()
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        form = CType(GetType(WindowsFormsApplicationBase).GetProperty("MainForm", flags).GetValue(app), Form1)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before the folders are deleted; the file deletes need no existence
        ' check because File.Delete does nothing when the file is missing.
        form.Close()
        For Each folder In {InstallFolder, PersonalRoku, work}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        File.Delete(DesktopLink)
        File.Delete(StartupLink)
        ' Clearing the variables matters only after DeleteMyRoku_FallsBackToHomeDriveAndHomePath,
        ' so no later test resolves its folder through the temporary one.
        Environment.SetEnvironmentVariable("HOMEDRIVE", Nothing)
        Environment.SetEnvironmentVariable("HOMEPATH", Nothing)
    End Sub

    ''' <summary>A zip named name in the test's folder, holding each entry given.</summary>
    Private Function MakeZip(name As String, ParamArray entries As String()) As String
        ' Each entry's content is its own name; a name with a slash, such as
        ' "Chaneru/Chaneru.exe", puts the file inside a folder in the zip rather than at its top
        ' level.
        Dim zipPath = Path.Combine(work, name)
        Using archive = ZipFile.Open(zipPath, ZipArchiveMode.Create)
            For Each entry In entries
                Using writer As New StreamWriter(archive.CreateEntry(entry).Open())
                    writer.Write(entry)
                End Using
            Next
        End Using
        Return zipPath
    End Function

    Private Shared Sub Installed()
        ' An empty file at Exe is all these tests need for the form to treat the program as
        ' installed, as the refusals in the install and recreate tests show.
        Directory.CreateDirectory(InstallFolder)
        File.WriteAllText(Exe, "")
    End Sub

    Private Shared Function AllControls(parent As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth-first, each control followed by all of its descendants,
        ' so controls nested inside panels of a dialog are reached too.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Clicks button, answers each message box that opens with answer and hands any other dialog
    ''' to fileDialog; returns the message boxes' texts.
    ''' </summary>
    Private Function Click(button As Button, Optional answer As DialogResult = DialogResult.OK, Optional fileDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New HashSet(Of Form)
        ' PerformClick runs the handler synchronously, and a modal dialog it opens pumps its own
        ' message loop; this form timer ticks inside that loop, which is how the dialogs get
        ' answered while the click is still in progress.
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick,
                Sub()
                    ' answered.Add returns False for a dialog already seen, so each dialog is
                    ' handled once even if it is still open on a later tick; ToList takes a
                    ' snapshot because answering a dialog changes OpenForms while the loop runs.
                    For Each dialog In Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot form AndAlso answered.Add(f)).ToList()
                        If dialog.GetType().Name = "MessageBoxForm" Then
                            ' The runtime's message box form keeps its text only in a private
                            ' field, so reflection reads it by name.
                            messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)))
                            ' Setting DialogResult on a modal form closes it and hands that value
                            ' back as the message box's result.
                            dialog.DialogResult = answer
                        Else
                            ' Any dialog that is not a message box goes to fileDialog, so callers
                            ' pass one only when the click opens a file dialog.
                            fileDialog(dialog)
                        End If
                    Next
                End Sub
            timer.Start()
            button.PerformClick()
        End Using
        ' Texts are in the order the boxes opened, which is why the delete tests read the
        ' confirmation first and the result with Last.
        Return messages
    End Function

    <Fact>
    Public Sub Start_OpensTheInstallerWindowWithItsIcon()
        Assert.True(form.Visible)
        Assert.Equal("Chaneru Server Installer", form.Text)
        Assert.NotNull(form.Icon)
    End Sub

    <Fact>
    Public Sub Browse_OffersZipFilesAndPutsTheChosenOneInTheBox()
        Dim zip = MakeZip("Chaneru.zip", "Chaneru.exe")
        Dim offered As String = Nothing
        Click(form.Browse1, fileDialog:=
            Sub(dialog)
                ' The open dialog holds two combo boxes: the read-only drop-down list showing the
                ' filter and the editable box for the file name, told apart here by DropDownStyle.
                Dim boxes = AllControls(dialog).Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox)()
                offered = boxes.Single(Function(b) b.DropDownStyle = ComboBoxStyle.DropDownList).Text
                boxes.Single(Function(b) b.DropDownStyle <> ComboBoxStyle.DropDownList).Text = zip
                AllControls(dialog).OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
            End Sub)
        Assert.Equal("ZIP Files (*.zip)", offered)
        Assert.Equal(zip, form.TextBox1.Text)

        ' Cancelling a second browse is expected to empty the box rather than keep the earlier
        ' choice.
        Click(form.Browse1, fileDialog:=Sub(dialog) AllControls(dialog).OfType(Of Button)().Single(Function(b) b.Text = "Cancel").PerformClick())
        Assert.Equal("", form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub Install_LandsTheZipsFilesAndBothLinks()
        form.TextBox1.Text = MakeZip("Chaneru-1.0.zip", "Chaneru.exe", "readme.txt")
        Assert.Equal({"Chaneru has been successfully installed"}, Click(form.Install1))
        Assert.True(File.Exists(Exe))
        Assert.True(File.Exists(InstallFolder & "\readme.txt"))
        ' A link file holds the target on its first line and the arguments on its second, so a
        ' link without arguments reads back as the target and an empty line.
        Assert.Equal({Target, "-sm"}, File.ReadAllLines(StartupLink))
        Assert.Equal({Target, ""}, File.ReadAllLines(DesktopLink))
    End Sub

    <Fact>
    Public Sub Install_RefusesEachBadChoiceAndLeavesNothingBehind()
        form.TextBox1.Text = ""
        Assert.StartsWith("You have not selected any files", Click(form.Install1).Single())
        ' The name differs from an accepted one only in case, so the name check is case-sensitive.
        form.TextBox1.Text = MakeZip("chaneru.zip", "Chaneru.exe")
        Assert.StartsWith("You have not selected a valid zip", Click(form.Install1).Single())
        Assert.False(Directory.Exists(InstallFolder))

        ' Here the executable is one folder down in the zip, so after extraction it is missing
        ' from the install folder's top level and the install is refused and undone.
        form.TextBox1.Text = MakeZip("Chaneru-nested.zip", "Chaneru/Chaneru.exe", "readme.txt")
        Assert.StartsWith("Chaneru.exe does not exsist", Click(form.Install1).Single())
        Assert.False(Directory.Exists(InstallFolder))

        Installed()
        Assert.StartsWith("Chaneru.exe has allready been installed", Click(form.Install1).Single())
        Assert.False(Directory.Exists(InstallFolder & "\Chaneru"))
        Assert.False(File.Exists(DesktopLink))
        Assert.False(File.Exists(StartupLink))
    End Sub

    <Fact>
    Public Sub Install_GivesEachLinkTheLettersOfItsOwnGroupInFixedOrder()
        ' The boxes are checked in a scrambled order, yet startup gets "-tl" and desktop "-smitl",
        ' so each link's letters follow which boxes are set and not the order of checking.
        form.CheckBox1.Checked = False
        form.CheckBox2.Checked = False
        For Each box In {form.CheckBox5, form.CheckBox4, form.CheckBox10, form.CheckBox8, form.CheckBox6, form.CheckBox9, form.CheckBox7}
            box.Checked = True
        Next
        form.TextBox1.Text = MakeZip("Chaneru.zip", "Chaneru.exe")
        Click(form.Install1)
        Assert.Equal({Target, "-tl"}, File.ReadAllLines(StartupLink))
        Assert.Equal({Target, "-smitl"}, File.ReadAllLines(DesktopLink))
    End Sub

    <Fact>
    Public Sub Install_WritesNoLinkWhoseCreateBoxIsClear()
        form.CheckBox11.Checked = False
        form.CheckBox12.Checked = False
        form.TextBox1.Text = MakeZip("Chaneru.zip", "Chaneru.exe")
        Assert.Equal({"Chaneru has been successfully installed"}, Click(form.Install1))
        Assert.False(File.Exists(DesktopLink))
        Assert.False(File.Exists(StartupLink))
    End Sub

    <Fact>
    Public Sub Uninstall_RemovesTheFolderAndBothLinksOnce()
        Installed()
        File.WriteAllText(DesktopLink, "")
        File.WriteAllText(StartupLink, "")
        Assert.Equal({"Chaneru has been uninstalled successfully"}, Click(form.Uninstall1))
        Assert.False(Directory.Exists(InstallFolder))
        Assert.False(File.Exists(DesktopLink))
        Assert.False(File.Exists(StartupLink))
        ' A second click finds nothing to remove and reports so, with one message.
        Assert.Equal({"Chaneru has allready been uninstalled"}, Click(form.Uninstall1))
    End Sub

    <Fact>
    Public Sub Uninstall_RefusesWhileChaneruRuns()
        Installed()
        Dim copy = Path.Combine(work, "chaneru")
        ' A process takes its name from its file, so a copied sleep binary named chaneru looks
        ' like the running program; Kill in Finally keeps the 60-second sleep from outliving a
        ' failed assertion.
        File.Copy("/bin/sleep", copy)
        Using running = Process.Start(copy, "60")
            Try
                Assert.Equal({"Chaneru is still Running. Please Exit and try again."}, Click(form.Uninstall1))
                Assert.True(File.Exists(Exe))
            Finally
                running.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Recreate_WritesEachLinkAgainOnlyWhenInstalled()
        For Each button In {form.ReDeskLnk, form.ReStartLnk}
            Assert.StartsWith("Chaneru is not installed", Click(button).Single())
        Next
        Assert.False(File.Exists(DesktopLink))
        Assert.False(File.Exists(StartupLink))

        Installed()
        File.WriteAllText(DesktopLink, "old")
        ' With both create boxes clear, the recreate buttons still write their links, replacing
        ' the old content, so those boxes govern only the install.
        form.CheckBox11.Checked = False
        form.CheckBox12.Checked = False
        Assert.Equal({"The Desktop Shortcut has been created"}, Click(form.ReDeskLnk))
        Assert.Equal({"The Startup Link has been created"}, Click(form.ReStartLnk))
        Assert.Equal({Target, ""}, File.ReadAllLines(DesktopLink))
        Assert.Equal({Target, "-sm"}, File.ReadAllLines(StartupLink))
    End Sub

    <Fact>
    Public Sub DeleteLink_ReportsAMissingLinkAndDeletesOnlyOnYes()
        For Each pair In {Tuple.Create(form.DelStartLnk, StartupLink, "The Startup Link has been deleted"),
                          Tuple.Create(form.DelDeskLnk, DesktopLink, "The Desktop Shortcut has been deleted")}
            Dim button = pair.Item1, link = pair.Item2
            ' With no link present there is a single message ending in "Cannot Delete"; once the
            ' file exists, No yields only the confirmation and keeps the file, while Yes adds the
            ' result message.
            Assert.EndsWith("Cannot Delete", Click(button).Single())
            File.WriteAllText(link, "")
            Assert.Single(Click(button, DialogResult.No))
            Assert.True(File.Exists(link))
            Assert.Equal(pair.Item3, Click(button, DialogResult.Yes).Last())
            Assert.False(File.Exists(link))
        Next
    End Sub

    <Fact>
    Public Sub DeleteMyRoku_DeletesThePersonalFolderOnlyWhenUninstalledAndOnYes()
        Directory.CreateDirectory(PersonalRoku & "\Settings")
        Installed()
        ' The folder is refused while the install folder exists, and removed only on Yes once it
        ' is gone.
        Assert.StartsWith("Chaneru is still installed", Click(form.DelMyRoku).Single())
        Directory.Delete(InstallFolder, True)
        Assert.Single(Click(form.DelMyRoku, DialogResult.No))
        Assert.True(Directory.Exists(PersonalRoku))
        Assert.Equal("The My Roku Folder has been deleted", Click(form.DelMyRoku, DialogResult.Yes).Last())
        Assert.False(Directory.Exists(PersonalRoku))
    End Sub

    <Fact>
    Public Sub DeleteMyRoku_FallsBackToHomeDriveAndHomePath()
        Assert.StartsWith("My Roku Folder does not exist", Click(form.DelMyRoku).Single())
        ' Joining the two variables rebuilds work's path: for work "/tmp/abc", HOMEDRIVE is "/tmp"
        ' and HOMEPATH is "\abc", giving "/tmp\abc", with the backslash mapped as the class
        ' comment says.
        Environment.SetEnvironmentVariable("HOMEDRIVE", Path.GetDirectoryName(work))
        Environment.SetEnvironmentVariable("HOMEPATH", "\" & Path.GetFileName(work))
        Directory.CreateDirectory(work & "\My Roku")
        Assert.Single(Click(form.DelMyRoku, DialogResult.No))
        Assert.True(Directory.Exists(work & "\My Roku"))
        Assert.Equal("The My Roku Folder has been deleted", Click(form.DelMyRoku, DialogResult.Yes).Last())
        Assert.False(Directory.Exists(work & "\My Roku"))
    End Sub

End Class
