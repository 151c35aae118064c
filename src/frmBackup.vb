' Backs up the MEMBERSHIP SQL Server database and every database named in the FinancialYear table
' to a folder the user picks with the drive and directory controls. Clicking Backup saves that
' folder to the registry and runs backup, which first calls getServerPath to decide where SQL
' Server writes the .bak files. If the registry names a different server computer, the files go to
' a per-computer folder shared on that server and are then copied into the chosen folder.
' Otherwise they are written straight to the chosen folder. A settings panel, shown by switching
' the form height between 271 and 425, edits the server name and backup drive values.
Imports System.IO

Public Class frmBackup
    ''' <summary>
    ''' Drive-relative staging path set by getServerPath; an empty value means this computer is the
    ''' server and no staging is used.
    ''' </summary>
    Dim serverPath As String
    ''' <summary>
    ''' UNC form of the staging folder, built only when serverPath is set.
    ''' </summary>
    Dim serverFullPath As String
    ''' <summary>
    ''' Folder that SQL Server writes the .bak files into: either the staging folder or the chosen
    ''' backup folder.
    ''' </summary>
    Dim TempBackupPath As String
    Dim aniFlag As Boolean
    Private Sub init()
        Pos(Me)
        showTitleIcon(Me)
        txtlocation.Text = dirbackup.Path
        dirbackup.Path = txtlocation.Text
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Call init()
            Me.Height = 271
            cmdsettings.Text = "Se&ttings >>"
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cmdsettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsettings.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' 425 is the expanded height that shows the settings panel and 271 the collapsed one,
            ' so each click flips between them. The text boxes are reloaded from the registry on
            ' every click.
            Me.Height = IIf(Me.Height = 425, 271, 425)
            cmdsettings.Text = IIf(Me.Height = 425, "Se&ttings <<", "Se&ttings >>")
            txtServerBackup.Text = getRegistry("SERVERBACKUPDRIVE")
            txtservername.Text = getRegistry("SERVERCOMPUTERNAME")
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub drvbackup_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles drvbackup.DropDownClosed
        ' Moving the directory list to the picked drive raises dirbackup.Change, which copies the
        ' new path into txtlocation.
        dirbackup.Path = drvbackup.SelectedItem.ToString
    End Sub

    Private Sub dirbackup_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles dirbackup.Change
        txtlocation.Text = dirbackup.Path
    End Sub

    Private Sub cmdNewDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewDir.Click
        Dim dr As String
        Dim dirName As String
        Try
            Me.Cursor = Cursors.WaitCursor
            dirName = InputBox("Directory" & vbNewLine & dirbackup.Path, "Enter New Directory Name")
            If dirName <> "" Then
                dr = dirbackup.Path & "\" & dirName
                ' Removes the doubled separator that appears when the current path is a drive
                ' root, e.g. "C:\" & "\" & "Data" gives "C:\\Data", which becomes "C:\Data".
                dr = Replace(dr, "\\", "\")
                Directory.CreateDirectory(dr)
                dirbackup.Path = dr
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The path is stored before the backup runs, so it is kept even if the backup then
            ' fails.
            setRegistry("BACKUP_PATH", txtlocation.Text)
            backup(txtlocation.Text)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub backup(ByVal backuplocation As String)
        Dim Cmd As New SqlClient.SqlCommand
        Dim SQL As String
        Dim db As DataTable
        Dim i As Integer
        ' getServerPath can raise an error when a remote server has no backup drive set; that
        ' error goes to the handler in cmdBackup_Click, and nothing is backed up.
        getServerPath()
        'finds the drive
        If serverPath <> "" Then
            'checks if shared folder is already exist.
            If Dir(serverFullPath, FileAttribute.Directory) <> "" Then
                ' Clearing the staging folder keeps old .bak files from an earlier run from being
                ' copied again. A failed delete is only reported, and CreateDirectory still runs.
                If Directory.Exists(serverFullPath) Then
                    Try
                        System.IO.Directory.Delete(serverFullPath, True)
                    Catch ex As Exception
                        errorTrap(ex.Message, "Item")
                    End Try
                End If
            End If
            Directory.CreateDirectory(serverFullPath)
            TempBackupPath = serverFullPath
        Else
            'if server computer is the current computer;s backup directly in the specified path
            TempBackupPath = backuplocation
        End If
        ' The disk path is resolved by SQL Server itself, so the server must be able to reach
        ' TempBackupPath. WITH INIT overwrites any backup sets already in the file.
        SQL = "BACKUP DATABASE MEMBERSHIP TO DISK=@diskPath WITH INIT"
        Cmd = New SqlClient.SqlCommand(SQL, conReg)
        Cmd.Parameters.AddWithValue("@diskPath", TempBackupPath & "\MEMBERSHIP.bak")
        Cmd.ExecuteNonQuery()
        If Err.Number Then
            MsgBox("Can't Backup MEMBERSHIP. " & Err.Description)
            Err.Clear()
        End If

        SQL = "SELECT DatabaseName FROM FinancialYear"
        db = getDataTable(SQL, conReg, Nothing)
        For i = 0 To db.Rows.Count - 1
            ' The database name is passed as a parameter, which BACKUP DATABASE accepts, and each
            ' database gets its own file named after it.
            SQL = "BACKUP DATABASE @dbName TO DISK=@diskPath WITH INIT"
            Cmd = New SqlClient.SqlCommand(SQL, conReg)
            Cmd.Parameters.AddWithValue("@dbName", db.Rows(i).Item(0).ToString)
            Cmd.Parameters.AddWithValue("@diskPath", TempBackupPath & "\" & db.Rows(i).Item(0).ToString & ".bak")
            Cmd.ExecuteNonQuery()
            If Err.Number Then
                MsgBox("Can't Backup MEMBERSHIP. " & Err.Description)
                Err.Clear()
            End If
        Next i
        ' Only reached when staging on a remote server was used, because otherwise the files are
        ' already in the chosen folder.
        If TempBackupPath <> backuplocation Then
            If Dir(TempBackupPath & "\", FileAttribute.Directory) <> "" Then
                ' When Dir finds nothing, or only ".", for the target, the whole staging tree is
                ' copied recursively and the staged files stay in place until the next run clears
                ' them. Otherwise each top-level staged file is copied over the target and then
                ' deleted from staging.
                If Dir(backuplocation, FileAttribute.Directory) = "" Or Dir(backuplocation, FileAttribute.Directory) = "." Then
                    If Not Directory.Exists(backuplocation) Then Directory.CreateDirectory(backuplocation)
                    CopyDirectory(TempBackupPath, backuplocation, True)
                Else
                    If Directory.Exists(TempBackupPath) Then

                        Dim fileNames() As String = _
                        Directory.GetFiles(TempBackupPath)
                        Dim fileName, sourceFile As String
                        For Each sourceFile In fileNames

                            fileName = Path.GetFileName(sourceFile)

                            File.Copy(sourceFile, _
                                backuplocation & "\" & fileName, True)

                            File.Delete(sourceFile)
                        Next
                    Else
                        MsgBox("Source path does not exist")
                    End If
                End If

            End If
        End If

        MsgBox("Backup Completed Sucessfully ", MsgBoxStyle.Exclamation)

    End Sub

    Private Sub getServerPath()
        Dim currentComputerName As String
        Dim serverComputerName As String
        Dim backupDriveName As String
        serverPath = ""

        ' The host name is stripped of null characters and spaces and uppercased, so the
        ' comparison with the uppercased registry name ignores case.
        currentComputerName = UCase(Trim(Replace(GetComputerName(), Chr(0), "")))
        If getRegistry("SERVERCOMPUTERNAME") <> "" Then
            serverComputerName = getRegistry("SERVERCOMPUTERNAME").ToUpper
        End If
        backupDriveName = getRegistry("SERVERBACKUPDRIVE")
        ' Staging is used only when a server name is set and differs from this computer. Example:
        ' server "SRV1", drive "BAK", computer "PC7" give serverFullPath "\\SRV1\BAK\PC7" and
        ' serverPath "BAK\PC7".
        If serverComputerName <> currentComputerName AndAlso serverComputerName <> "" Then
            If backupDriveName = "" Then
                Err.Raise(-9999, , "Set Temporary Backup Drive in Server Computer")
                Exit Sub
            Else
                serverFullPath = "\\" & serverComputerName & "\" & backupDriveName & "\" & currentComputerName
                serverPath = backupDriveName & "\" & currentComputerName
            End If
        End If
    End Sub

    Function GetComputerName() As String
        Return System.Net.Dns.GetHostName()
    End Function

    Private Sub cmdReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReload.Click
        Dim computerName As String
        computerName = GetComputerName()
        ' Fills in this computer's own name, which marks it as the server, so later backups are
        ' written directly to the chosen folder.
        txtservername.Text = UCase(Trim(Replace(computerName, Chr(0), "")))
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Both values are required because getServerPath raises an error if the backup drive is
        ' empty for a remote server.
        If Trim(txtServerBackup.Text) = "" Then
            MsgBox("Set Temporary Backup Drive in Server Computer", MsgBoxStyle.Exclamation)
            txtServerBackup.Focus()
            Exit Sub
        ElseIf Trim(txtservername.Text) = "" Then
            MsgBox("Set Server Name", MsgBoxStyle.Exclamation)
            cmdReload.Focus()
            Exit Sub
        End If
        setRegistry("SERVERBACKUPDRIVE", Trim(txtServerBackup.Text))
        setRegistry("SERVERCOMPUTERNAME", Trim(txtservername.Text))
        MsgBox("Settings Saved")
        ' The panel is open when Save is clicked, so this toggle collapses it.
        Me.Height = IIf(Me.Height = 425, 271, 425)

        cmdsettings.Text = IIf(Me.Height = 425, "Se&ttings <<", "Se&ttings >>")
    End Sub

    ''' <summary>
    ''' Recursively copies a folder tree. The destination's parent folder must already exist, and
    ''' the destination itself is created if it is missing. With Overwrite set to False, files
    ''' already present in the destination are skipped, not replaced.
    ''' </summary>
    Sub CopyDirectory(ByVal SourcePath As String, ByVal DestPath As String, _
             Optional ByVal Overwrite As Boolean = False)

        Dim SourceDir As New DirectoryInfo(SourcePath)
        Dim DestDir As New DirectoryInfo(DestPath)

        If SourceDir.Exists Then
            If Not DestDir.Parent.Exists Then
                Throw New System.IO.DirectoryNotFoundException _
                    ("Destination directory does not exist: " & _
                    DestDir.Parent.FullName)
            End If

            If Not DestDir.Exists Then
                DestDir.Create()
            End If

            For Each fi As FileInfo In SourceDir.GetFiles()
                If Overwrite Then
                    fi.CopyTo(Path.Combine(DestDir.FullName, _
                        fi.Name), True)
                Else
                    If Not File.Exists(Path.Combine(DestDir.FullName, _
                        fi.Name)) Then

                        fi.CopyTo(Path.Combine(DestDir.FullName, _
                            fi.Name), False)
                    End If
                End If
            Next

            ' Each subfolder is copied by a recursive call with the same Overwrite setting, and
            ' the parent-exists check passes because the destination folder was just created.
            For Each di As DirectoryInfo In SourceDir.GetDirectories()
                Call CopyDirectory(di.FullName, Path.Combine(DestDir.FullName, _
                    di.Name), Overwrite)
            Next
        Else
            Throw New System.IO.DirectoryNotFoundException _
                ("Source directory does not exist: " & SourceDir.FullName)
        End If
    End Sub
End Class
