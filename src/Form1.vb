''' <summary>
''' Lets the user pick a folder, lists its .dat files with their last-write times, and runs
''' smarttimestamp.exe from the application folder, passing today's date to its three date switches.
''' The chosen folder is kept in My.Settings.MyLastSelectedFolder and Label1. It is restored on load
''' and saved only after the new choice is confirmed to exist. ListBox1 holds the listing from
''' before the repair, and ListBox2 the listing taken after the tool finishes, so the two can be
''' compared. The folder check and both listing functions catch their own exceptions, show the
''' message and return False.
''' </summary>
Public Class Form1
    Dim MyFolder As String

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Backup Repair Tool Version " & My.Application.Info.Version.ToString()
        Label1.Text = My.Settings.MyLastSelectedFolder
        ' A missing folder is only reported, and listing still runs; if it fails, it shows its own
        ' error before the message below.
        If Not CheckIfFolderExists(Label1.Text) Then
            MessageBox.Show("Selected Folder did not exist.")
        End If
        If Not ListDatFiles1(My.Settings.MyLastSelectedFolder) Then
            MessageBox.Show("Unable to list the files in the selected folder")
        End If
    End Sub

    Private Sub btnSelectFolder_Click(sender As Object, e As EventArgs) Handles btnSelectFolder.Click
        Try
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Label1.Text = ""
            With FolderBrowserDialog1
                .SelectedPath = My.Settings.MyLastSelectedFolder
                ' The dialog result is not checked, so on Cancel SelectedPath keeps the preset
                ' last folder, which is then listed again.
                .ShowDialog()
                Label1.Text = .SelectedPath
                If Not CheckIfFolderExists(Label1.Text) Then
                    MessageBox.Show("Selected Folder did not exist.")
                    Exit Sub
                End If
                ' This is saved only after the existence check passes, so an invalid choice never
                ' replaces the remembered folder.
                My.Settings.MyLastSelectedFolder = .SelectedPath
                My.Settings.Save()
            End With
            If Not ListDatFiles1(My.Settings.MyLastSelectedFolder) Then
                MessageBox.Show("Unable to list the files in the selected folder")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Function CheckIfFolderExists(ByVal Folder As String) As Boolean
        Try
            Return My.Computer.FileSystem.DirectoryExists(Folder)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    Private Sub btnRepairFiles_Click(sender As Object, e As EventArgs) Handles btnRepairFiles.Click
        Dim CurrentDateParts As String() = DateString.Split(New Char() {"-"c})
        ' DateString gives "MM-dd-yyyy", so index 1 is the day, 0 the month and 2 the year; each
        ' of the three switches gets "dd:MM:yyyy".
        ' A backslash that ends the folder, as in a drive root, is doubled so it does not escape the closing quote.
        Dim ToolCommand As String = My.Application.Info.DirectoryPath & "\smarttimestamp.exe " & """" & Label1.Text & If(Label1.Text.EndsWith("\"), "\", "") & """" & " *.DAT " & "/md-" & CurrentDateParts(1) & ":" & CurrentDateParts(0) & ":" & CurrentDateParts(2) & " /cd-" & CurrentDateParts(1) & ":" & CurrentDateParts(0) & ":" & CurrentDateParts(2) & " /ad-" & CurrentDateParts(1) & ":" & CurrentDateParts(0) & ":" & CurrentDateParts(2)
        ' Wait is True, so the form blocks until the tool exits and the listing below sees the new
        ' timestamps.
        Shell(ToolCommand, AppWinStyle.Hide, True)
        If Not ListDatFiles2(Label1.Text) Then
            MessageBox.Show("Unable to list the files in the selected folder")
        End If
    End Sub

    Private Function ListDatFiles1(ByVal Folder As String) As Boolean
        Try
            ' The folder comes from the saved setting rather than the argument; both callers pass
            ' that same setting.
            Dim DirInfo As New System.IO.DirectoryInfo(My.Settings.MyLastSelectedFolder)
            ' A pattern with a three-letter extension also matches longer extensions that begin
            ' with it, such as .data.
            Dim Files() As System.IO.FileInfo = DirInfo.GetFiles("*.dat")
            ListBox1.Items.Clear()
            ' Clearing the after-repair list keeps it from showing results left over from an
            ' earlier folder.
            ListBox2.Items.Clear()
            Dim File As System.IO.FileInfo
            For Each File In Files
                ListBox1.Items.Add(File.Name & " " & File.LastWriteTime.ToString())
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    Private Function ListDatFiles2(ByVal Folder As String) As Boolean
        Try
            Dim DirInfo As New System.IO.DirectoryInfo(Folder)
            Dim Files() As System.IO.FileInfo = DirInfo.GetFiles("*.dat")
            ' Only ListBox2 is refreshed, so ListBox1 stays as the snapshot from before the
            ' repair.
            ListBox2.Items.Clear()
            Dim File As System.IO.FileInfo
            For Each File In Files
                ListBox2.Items.Add(File.Name & " " & File.LastWriteTime.ToString())
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
End Class
