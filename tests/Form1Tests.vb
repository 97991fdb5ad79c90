' Drives Form1 as the program shows it; a Windows Forms Timer answers each dialog that it opens.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own empty temporary folder, and Dispose deletes it with
    ''' everything in it.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' A fixed past time with non-zero seconds, so a repaired file's midnight timestamp can never
    ''' be mistaken for an untouched one.
    ''' </summary>
    Private ReadOnly YearsBack As New Date(2019, 3, 4, 5, 6, 7)
    ''' <summary>
    ''' The shared default settings object; OpenForm1 overwrites its remembered folder before each
    ''' form is built.
    ''' </summary>
    Private ReadOnly Settings As Global.BackupRepairTool.My.MySettings = Global.BackupRepairTool.My.MySettings.Default
    ''' <summary>
    ''' Message texts in the order AnswerDialogs closed them.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread even while a modal dialog runs its own message
    ''' loop, so it can answer dialogs that block Show or PerformClick.
    ''' </summary>
    Private ReadOnly DialogTimer As New Timer With {.Interval = 100}
    Private MainForm As Form1
    ' The folder chosen in the folder dialog.
    Private ChosenFolder As String

    Private Function MakeFile(folderPath As String, name As String, written As Date) As String
        Dim filePath As String = Path.Combine(folderPath, name)
        File.WriteAllText(filePath, "")
        File.SetLastWriteTime(filePath, written)
        Return filePath
    End Function

    ''' <summary>
    ''' The timer is started before the form is created and shown, so dialogs raised while the form
    ''' loads are answered too.
    ''' </summary>
    Private Function OpenForm1(remembered As String) As Form1
        Settings.MyLastSelectedFolder = remembered
        AddHandler DialogTimer.Tick, AddressOf AnswerDialogs
        DialogTimer.Start()
        MainForm = New Form1()
        MainForm.Show()
        Return MainForm
    End Function

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        ' The list is copied first because closing a dialog changes Application.OpenForms during
        ' the loop.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If dialog Is MainForm Then Continue For
            ' A form with a non-public instance field named msgbox_text is treated as a message
            ' box. Any other form besides MainForm is answered as the folder dialog.
            Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text Is Nothing Then
                ' The path is set on the form's FolderBrowserDialog1 before its accept button is
                ' clicked.
                MainForm.FolderBrowserDialog1.SelectedPath = ChosenFolder
                dialog.AcceptButton.PerformClick()
            Else
                Messages.Add(CStr(text.GetValue(dialog)))
                dialog.Close()
            End If
        Next
    End Sub

    Private Function Listed(list As ListBox) As String()
        ' Items are sorted so assertions do not depend on listing order.
        Return list.Items.Cast(Of String)().OrderBy(Function(item) item).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        DialogTimer.Dispose()
        MainForm?.Close()
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub OpeningListsTheRememberedFoldersDatFiles()
        MakeFile(Folder, "a.dat", YearsBack)
        MakeFile(Folder, "b.dat", YearsBack.AddDays(1))
        MakeFile(Folder, "c.txt", YearsBack)

        Dim shown As Form1 = OpenForm1(Folder)

        Assert.Equal("Backup Repair Tool Version " & GetType(Form1).Assembly.GetName().Version.ToString(), shown.Text)
        Assert.Equal(Folder, shown.Label1.Text)
        ' c.txt is left out. Each item is the file name, a space and its last-write time in the
        ' current culture's default format.
        Assert.Equal({"a.dat " & YearsBack.ToString(), "b.dat " & YearsBack.AddDays(1).ToString()}, Listed(shown.ListBox1))
        Assert.Empty(shown.ListBox2.Items)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub OpeningOnAMissingFolderSaysSo()
        OpenForm1(Path.Combine(Folder, "missing"))

        ' The second message is not checked.
        Assert.Equal(3, Messages.Count)
        Assert.Equal("Selected Folder did not exist.", Messages(0))
        Assert.Equal("Unable to list the files in the selected folder", Messages(2))
    End Sub

    <Fact>
    Public Sub SelectFolderListsAndRemembersTheChosenFolder()
        Dim other As String = Directory.CreateDirectory(Path.Combine(Folder, "other")).FullName
        MakeFile(Folder, "a.dat", YearsBack)
        MakeFile(other, "x.dat", YearsBack)
        Dim shown As Form1 = OpenForm1(Folder)
        ' A leftover entry, so the assertion below shows that selecting a folder clears ListBox2.
        shown.ListBox2.Items.Add("an earlier repair")
        ChosenFolder = other

        shown.btnSelectFolder.PerformClick()

        Assert.Equal(other, shown.Label1.Text)
        Assert.Equal({"x.dat " & YearsBack.ToString()}, Listed(shown.ListBox1))
        Assert.Empty(shown.ListBox2.Items)
        ' Reloading reads the saved values, which proves the chosen folder was saved and not just
        ' set in memory.
        Settings.Reload()
        Assert.Equal(other, Settings.MyLastSelectedFolder)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SelectFolderKeepsTheRememberedFolderWhenTheChosenOneIsMissing()
        Dim shown As Form1 = OpenForm1(Folder)
        ' The remembered folder is saved first, so the reload below shows whether the failed
        ' choice overwrote it.
        Settings.Save()
        ChosenFolder = Path.Combine(Folder, "missing")

        shown.btnSelectFolder.PerformClick()

        Assert.Equal({"Selected Folder did not exist."}, Messages)
        Settings.Reload()
        Assert.Equal(Folder, Settings.MyLastSelectedFolder)
    End Sub

    <Fact>
    Public Sub RepairFilesDatesTheDatFilesToday()
        MakeFile(Folder, "a.dat", YearsBack)
        MakeFile(Folder, "b.dat", YearsBack)
        Dim other As String = MakeFile(Folder, "c.txt", YearsBack)
        Dim shown As Form1 = OpenForm1(Folder)
        Dim before As String() = Listed(shown.ListBox1)

        shown.btnRepairFiles.PerformClick()

        Assert.Equal(before, Listed(shown.ListBox1))
        ' The expected time is Date.Today because the tool sets 00:00 of the current day.
        Assert.Equal({"a.dat " & Date.Today.ToString(), "b.dat " & Date.Today.ToString()}, Listed(shown.ListBox2))
        Assert.Equal(YearsBack, File.GetLastWriteTime(other))
    End Sub
End Class
