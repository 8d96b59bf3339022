' Provides Windows file, folder, process, network-share and permission helpers that report
' problems as Boolean results, ByRef error strings or fallback values rather than exceptions.
' Existence checks, copies and last-write lookups use one retry pattern: when retry is set, a loop
' makes up to maxAttempts tries, sleeps attempts × baseDelayInSeconds between them, and consults
' FileSystem_Stub_StopImmediately to end early. Tree copies and archive-flag backups walk folders
' recursively and hand each file to FileSystem_CopyFile. Drive mapping, DLL registration and ACL
' grants build command lines and run them through FileSystem_ExecuteCommand. The Stub routines at
' the end supply the sleep, stop and message hooks the other routines call, and as written only
' the sleep has any effect.
Imports Microsoft.VisualBasic.FileIO

Module modNDFileSystem

    ''' <summary>
    ''' Selects how the recursive folder walk treats the Windows archive attribute. None copies
    ''' every file. ActionOnArchiveAndClear copies only files whose archive flag is set and clears
    ''' the flag after each successful copy. ClearArchiveFlagOnly clears the flag on flagged files
    ''' without copying anything or creating destination folders.
    ''' </summary>
    Public Enum ArchiveFlagActionType
        None = 0
        ActionOnArchiveAndClear = 1
        ClearArchiveFlagOnly = 2
    End Enum

    ''' <summary>
    ''' Attempt/delay pairs for the retry loops. Waits grow linearly as attempts × base, so the
    ''' worst-case total wait is base × (1 + 2 + … + (max − 1)). For this pair that is 1 + 2 + 3 = 6
    ''' seconds, and for the one-minute pair (10 attempts, 1 second) it is 45 seconds.
    ''' </summary>
    Public Const MAX_ATTEMPTS_TENSECONDSMAX As Integer = 4
    Public Const BASEDELAY_IN_SECONDS_TENSECONDSMAX As Single = 1.0!
    Public Const MAX_ATTEMPTS_ONEMINUTEMAX As Integer = 10
    Public Const BASEDELAY_IN_SECONDS_ONEMINUTEMAX As Single = 1.0!
    ''' <summary>
    ''' With a 1.5 second base, each product is converted to a whole-second Integer before sleeping.
    ''' VB rounds halves to even, so attempts 1, 2, 3 wait 2, 3 and 4 seconds, and the 19 waits of a
    ''' 20-attempt run add up to about 285 seconds.
    ''' </summary>
    Public Const MAX_ATTEMPTS_FIVEMINUTEMAX As Integer = 20
    Public Const BASEDELAY_IN_SECONDS_FIVEMINUTEMAX As Single = 1.5!
    ''' <summary>
    ''' Caps how many Exception.Data entries FileSystem_HandleCopyException writes into a copy error
    ''' message before it only reports the total count.
    ''' </summary>
    Public Const MAX_DATA_ENTRY_REPORT As Integer = 3

    Private Const MAX_MINUTES_COPY_FILEORFOLDER As Integer = 30
    Private Const MAX_ZIP_TIME_IN_MINUTES As Integer = 15
    ''' <summary>
    ''' Drive letter that FileSystem_FreeDiskSpaceOfNetworkDriveInBytes maps temporarily to query a
    ''' share. It is mapped and then unmapped around a single query.
    ''' </summary>
    Private Const TEMP_DRIVE_MAP_LETTER As String = "T"
    ''' <summary>
    ''' Retrying is off by default, so existence checks, copies and removals make exactly one
    ''' attempt unless the caller passes retry = True.
    ''' </summary>
    Private Const DEFAULT_RETRY_CHECKS As Boolean = False
    Private Const DEFAULT_RETRY_COPIES As Boolean = False
    Private Const DEFAULT_RETRY_REMOVE_EXISTS As Boolean = False
    Public l_FileSystem_LastErrorMessage As String

    ''' <summary>
    ''' ANSI entry point: the caller supplies a preallocated string buffer and its size, and the API
    ''' writes a NUL-terminated name into it.
    ''' </summary>
    Private Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal sBuffer As String, ByRef lSize As Integer) As Integer

    ''' <summary>
    ''' The three ByRef Long arguments receive 64-bit byte counts, so drives larger than 4 GB are
    ''' reported correctly.
    ''' </summary>
    Private Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Long

    ''' <summary>
    ''' Same instant as Date.FromOADate(0). The date lookups below return it to mean "no date
    ''' found".
    ''' </summary>
    Public Const DATE_ZERO As Date = #12/30/1899#
    Public Const TIME_ZERO As Date = #12:00:00 AM#
    ''' <summary>
    ''' Returns the server part of a UNC path, or this machine's name for anything else. For example
    ''' "\\srv\share\x": the search for "\" starts at index 3 and finds index 5, so Substring(2, 3)
    ''' gives "srv". A bare "\\srv" with no further backslash also falls back to the local name.
    ''' </summary>
    Public Function FileSystem_ComputerNameOfPath(ByVal dirPath As String) As String

        Dim result As String = FileSystem_GetComputerName()

        If dirPath.Length > 2 AndAlso
            dirPath.Substring(0, 2) = "\\" Then

            Dim indexOfFirstSlash As Integer = dirPath.IndexOf("\", 3)

            If indexOfFirstSlash > -1 Then _
                result = dirPath.Substring(2, indexOfFirstSlash - 2)

        End If

        Return result

    End Function
    ''' <summary>
    ''' Uses binary gigabytes. For example, 5,368,709,120 bytes / 1024 / 1024 / 1024 = 5.0.
    ''' </summary>
    Public Function FileSystem_ConvertBytesToGigabytes(ByVal sizeInBytes As Double) As Double

        Return (sizeInBytes / 1024) / 1024 / 1024

    End Function
    ''' <summary>
    ''' Copies one file, overwriting the destination, and judges success by the destination existing
    ''' afterwards. On failure errorMessage describes the last attempt, including whether the source
    ''' or destination parent folder was reachable. The destination's parent folder must already
    ''' exist, because nothing here creates it.
    ''' </summary>
    Public Function FileSystem_CopyFile(fromPath As String, toPath As String, Optional ByRef errorMessage As String = "", Optional ByVal retry As Boolean = DEFAULT_RETRY_COPIES,
                                        Optional ByVal maxAttempts As Integer = MAX_ATTEMPTS_ONEMINUTEMAX, Optional ByVal baseDelayInSeconds As Single = BASEDELAY_IN_SECONDS_ONEMINUTEMAX,
                                        Optional ByVal ignoreStop As Boolean = False, Optional ByVal requestDelinquencyExtensionNow As Boolean = False) As Boolean

        Dim returnValue As Boolean = False
        Dim fromFolder As String = ""
        Dim toFolder As String = ""
        Dim abortForMissingFolder As Boolean = False

        errorMessage = ""

        ' With retry off, the caller's maxAttempts is ignored and only one try is made.
        If Not retry Then _
            maxAttempts = 1

        ' Only textually identical paths are rejected as a same-path copy. Two different spellings
        ' of one file are not caught here.
        If fromPath = "" Then
            returnValue = False
            errorMessage = "From path unset."

        ElseIf toPath = "" Then
            returnValue = False
            errorMessage = "To path unset."

        ElseIf fromPath = toPath Then
            returnValue = False
            errorMessage = "Copy from/to same path."

        Else

            Dim reportedRemoveOfExisting As Boolean = False
            Dim attempts As Integer = 0
            Dim tryDuration As Date = Now
            Dim removingExisting As Boolean = False

            Dim sourceExistsOnCopy As Boolean = False
            ' Each pass tries the copy once. The loop ends on success, when attempts reach
            ' maxAttempts, or when a stop request lowers maxAttempts to the current count.
            While Not returnValue And attempts < maxAttempts
                attempts += 1

                Try
                    sourceExistsOnCopy = False
                    If System.IO.File.Exists(fromPath) Then
                        ' The flag is raised before File.Copy runs. If the copy throws, the flag
                        ' stays True, which sends exception cases into the destination-folder
                        ' check below.
                        sourceExistsOnCopy = True
                        ' Intentional rollover of copy file.  If the file PATH has not changed.
                        System.IO.File.Copy(fromPath, toPath, True)

                        ' After a copy without exceptions, the destination is checked again. The
                        ' flag is cleared only when that check finds the file.
                        returnValue = System.IO.File.Exists(toPath)
                        sourceExistsOnCopy = Not returnValue

                    Else
                        ' Assigned rather than appended, so each missing-source attempt starts a
                        ' fresh message instead of piling up text from earlier attempts.
                        errorMessage = "Source file missing: " & fromPath

                        Dim sourcePathExists As Boolean = False
                        ' The parent path is computed on the first miss and reused by later
                        ' attempts.
                        If fromFolder = "" Then fromFolder = FileSystem_ParentPathOfPath(fromPath)
                        Try
                            sourcePathExists = System.IO.Directory.Exists(fromFolder)
                        Catch ex As Exception
                            'NOP
                        End Try

                        If Not sourcePathExists Then
                            errorMessage &= " and cannot access 'from' parent path: " & fromFolder
                            abortForMissingFolder = True
                        End If

                    End If
                Catch ex As Exception
                    ' Replaces errorMessage with the exception text, plus any Data entries that
                    ' helper lists.
                    FileSystem_HandleCopyException(ex, fromPath, errorMessage)
                End Try

                ' Runs only when the source existed but no destination file resulted. This is
                ' where an unreachable destination folder is detected and reported.
                If Not returnValue And sourceExistsOnCopy Then
                    Dim destinationPathExists As Boolean = False
                    If toFolder = "" Then toFolder = FileSystem_ParentPathOfPath(toPath)
                    Try
                        destinationPathExists = System.IO.Directory.Exists(toFolder)
                    Catch ex As Exception
                        'NOP
                    End Try

                    If Not destinationPathExists Then
                        errorMessage &= " and cannot access 'to' parent path: " & toFolder
                        abortForMissingFolder = True
                    ElseIf IO.File.Exists(toPath) And (attempts = 1) And (Not reportedRemoveOfExisting) Then
                        Dim fileInfo As New System.IO.FileInfo(toPath)
                        If fileInfo.Attributes And System.IO.FileAttributes.ReadOnly Then
                            fileInfo.Attributes = fileInfo.Attributes And Not System.IO.FileAttributes.ReadOnly
                            ' Resetting attempts to 0 grants one extra try even when retry is off.
                            ' With maxAttempts = 1 the loop test 0 < 1 passes again, and
                            ' reportedRemoveOfExisting keeps this from happening twice.
                            attempts = 0
                            reportedRemoveOfExisting = True
                        End If
                    End If
                End If

                ' A suffix is added after each failed attempt. Because the earlier text is
                ' reassigned on later attempts, the final message normally carries the count and
                ' elapsed seconds of the last attempt.
                If Not returnValue Then
                    errorMessage &= " (With " & attempts & " attempts over " &
                        DateDiff(DateInterval.Second, tryDuration, Now) & " seconds.)"
                End If


                If (Not returnValue) And (attempts < maxAttempts) Then

                    ' A stop request ends retrying by lowering maxAttempts to the current count.
                    ' ignoreStop lets a caller finish its retries regardless.
                    If FileSystem_Stub_StopImmediately() And Not ignoreStop Then
                        maxAttempts = attempts
                        errorMessage &= " (Stopping retries on hard stop.)"
                    Else

                        ' Skips the wait when attempts was just reset to 0 by the read-only
                        ' handling, so the extra try happens at once. Otherwise, with a 1 second
                        ' base, the waits are 1, 2, 3… seconds.
                        If attempts > 0 Then
                            Dim delayInSeconds As Integer = attempts * baseDelayInSeconds
                            FileSystem_Stub_Sleep(delayInSeconds, "Waiting " & delayInSeconds & " seconds to retry copy...", ignoreStop, True)
                        End If

                    End If

                End If

            End While

        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' Copies a whole directory tree with My.Computer.FileSystem.CopyDirectory, overwriting files
    ''' that already exist, using the same retry, stop and error-message pattern as
    ''' FileSystem_CopyFile. Success only means the destination folder exists afterwards.
    ''' </summary>
    Public Function FileSystem_CopyFolder(fromFolder As String, toFolder As String, ByRef errorMessage As String, Optional ByVal retry As Boolean = DEFAULT_RETRY_COPIES,
                                        Optional ByVal maxAttempts As Integer = MAX_ATTEMPTS_FIVEMINUTEMAX, Optional ByVal baseDelayInSeconds As Single = BASEDELAY_IN_SECONDS_FIVEMINUTEMAX,
                                        Optional ByVal ignoreStop As Boolean = False, Optional ByVal requestDelinquencyExtensionNow As Boolean = False) As Boolean

        Dim returnValue As Boolean = False

        Dim parentFolder As String = ""
        Dim destinationParentFolder As String = ""
        Dim abortForMissingFolder As Boolean = False

        errorMessage = ""

        If Not retry Then _
            maxAttempts = 1

        If fromFolder = "" Then
            returnValue = False
            errorMessage = "From folder unset."

        ElseIf toFolder = "" Then
            returnValue = False
            errorMessage = "To folder unset."

        ElseIf fromFolder = toFolder Then
            returnValue = False
            errorMessage = "Copy from/to same folder."

        Else

            Dim attempts As Integer = 0
            Dim tryDuration As Date = Now
            Dim removingExisting As Boolean = False

            Dim sourceExistsOnCopy As Boolean = False
            While Not returnValue And attempts < maxAttempts
                attempts += 1

                Try
                    sourceExistsOnCopy = False
                    If System.IO.Directory.Exists(fromFolder) Then
                        sourceExistsOnCopy = True

                        ' Overwrite = True merges into an existing destination. Destination files
                        ' with no counterpart in the source are kept.
                        My.Computer.FileSystem.CopyDirectory(fromFolder, toFolder, True)
                        returnValue = System.IO.Directory.Exists(toFolder)
                        sourceExistsOnCopy = Not returnValue

                    Else
                        errorMessage = "Source folder missing: " & fromFolder

                        Dim sourcePathExists As Boolean = False
                        If parentFolder = "" Then parentFolder = FileSystem_ParentPathOfPath(fromFolder)
                        Try
                            sourcePathExists = System.IO.Directory.Exists(parentFolder)
                        Catch ex As Exception
                            'NOP
                        End Try

                        If Not sourcePathExists Then
                            errorMessage &= " and cannot access 'from' parent path: " & parentFolder
                            abortForMissingFolder = True
                        End If

                    End If
                Catch ex As Exception
                    FileSystem_HandleCopyException(ex, fromFolder, errorMessage)
                End Try

                If Not returnValue And sourceExistsOnCopy Then
                    Dim destinationPathExists As Boolean = False
                    If destinationParentFolder = "" Then destinationParentFolder = FileSystem_ParentPathOfPath(toFolder)
                    Try
                        destinationPathExists = System.IO.Directory.Exists(destinationParentFolder)
                    Catch ex As Exception
                        'NOP
                    End Try

                    If Not destinationPathExists Then
                        errorMessage &= " and cannot access 'to' parent path: " & destinationParentFolder
                        abortForMissingFolder = True
                    End If

                End If

                If Not returnValue Then
                    errorMessage &= " (With " & attempts & " attempts over " &
                        DateDiff(DateInterval.Second, tryDuration, Now) & " seconds.)"
                End If

                If (Not returnValue) And (attempts < maxAttempts) Then

                    If FileSystem_Stub_StopImmediately() And Not ignoreStop Then
                        maxAttempts = attempts
                        errorMessage &= " (Stopping retries on hard stop.)"
                    Else
                        ' Here attempts is at least 1 whenever a wait happens. With the default
                        ' 1.5 second base, the waits run 2, 3, 4, 6… seconds after the Integer
                        ' rounding.
                        Dim delayInSeconds As Integer = attempts * baseDelayInSeconds
                        FileSystem_Stub_Sleep(delayInSeconds, "Waiting " & delayInSeconds & " seconds to retry copy...", ignoreStop, True)

                    End If

                End If

            End While

        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' Makes two passes through the recursive walker. The first only counts the files that would be
    ''' processed, and the second copies them or clears their archive flags. subtaskName and the
    ''' subtask number are passed along but have no effect here.
    ''' </summary>
    Public Function FileSystem_CopyFolderWithSubtaskStatus(fromFolder As String, toFolder As String, Optional ByVal subtaskName As String = "Copying folders...", Optional archiveActionType As ArchiveFlagActionType = ArchiveFlagActionType.None) As Boolean

        Dim returnValue As Boolean = True

        Try
            Dim directoryCount As Integer = 0
            returnValue = FileSystem_CopyFolderWithSubtaskStatus_Recursive(fromFolder, toFolder, 0, directoryCount, True, archiveActionType)

            ' If the counting pass finds nothing to process, the copy pass is skipped. An empty
            ' source tree, or one with no archive-flagged files, returns True without creating
            ' toFolder.
            If directoryCount > 0 Then
                Dim subtaskNumber As Integer = 0
                If returnValue Then
                    directoryCount = 0
                    returnValue = FileSystem_CopyFolderWithSubtaskStatus_Recursive(fromFolder, toFolder, subtaskNumber, directoryCount, False, archiveActionType)
                End If
            End If


        Catch ex As Exception
            returnValue = False
            FileSystem_Stub_GenerateMessage("FileSystem_CopyFolderWithSubtaskStatus(" & fromFolder & "," & toFolder & " exception: " & ex.Message)

        End Try

        Return returnValue

    End Function
    ''' <summary>
    ''' Walks fromFolder depth-first, handling subfolders before this folder's files. fileCount is
    ''' shared by reference across the whole recursion. The first failure, or a stop request, stops
    ''' the walk and returns False.
    ''' </summary>
    Private Function FileSystem_CopyFolderWithSubtaskStatus_Recursive(fromFolder As String, toFolder As String, ByVal SubtaskNumber As Integer, ByRef fileCount As Integer, ByVal countOnly As Boolean, ByVal archiveActionType As ArchiveFlagActionType) As Boolean

        Dim returnValue As Boolean = True

        Try
            ' No folders are created during a counting pass or a clear-only pass, so those passes
            ' can run with a destination that does not exist, or is empty.
            If (Not System.IO.Directory.Exists(toFolder)) And Not countOnly And
                Not (archiveActionType = ArchiveFlagActionType.ClearArchiveFlagOnly) Then _
                System.IO.Directory.CreateDirectory(toFolder)

            If returnValue Then

                Dim directoryList() As String
                directoryList = System.IO.Directory.GetDirectories(fromFolder)
                If directoryList.Length > 0 Then
                    Dim index As Integer = LBound(directoryList)
                    While index <= UBound(directoryList) And returnValue

                        ' The destination path is toFolder plus the part of the source path after
                        ' fromFolder. For "C:\Data" → "D:\Bak", the subfolder "C:\Data\Logs" maps
                        ' to "D:\Bak\Logs". Both roots therefore need the same trailing-backslash
                        ' form; "C:\Data\" with "D:\Bak" would give "D:\BakLogs".
                        returnValue = FileSystem_CopyFolderWithSubtaskStatus_Recursive(directoryList(index),
                                        toFolder & directoryList(index).Substring(fromFolder.Length), SubtaskNumber, fileCount, countOnly, archiveActionType)
                        index += 1

                        ' Checked after each subfolder, so a stop request ends the walk between
                        ' folders.
                        If FileSystem_Stub_StopImmediately() Then _
                            returnValue = False

                    End While
                End If

            End If

            If returnValue Then

                Dim fileList() As String
                fileList = System.IO.Directory.GetFiles(fromFolder)
                If fileList.Length > 0 Then
                    ' A plain count adds the whole folder in one step. Archive modes must look at
                    ' each file's attributes, so they fall through to the per-file loop even when
                    ' countOnly is set.
                    If countOnly And archiveActionType = ArchiveFlagActionType.None Then
                        fileCount += fileList.Length

                    Else
                        Dim index As Integer = LBound(fileList)
                        Dim functionError As String = ""
                        Dim matched As Boolean = True
                        Dim fileInfo As System.IO.FileInfo = Nothing

                        While index <= UBound(fileList) And returnValue
                            ' matched starts as True and is only recomputed in archive modes,
                            ' where a nonzero Archive bit converts to True. fileInfo is created
                            ' only in these modes.
                            If archiveActionType <> ArchiveFlagActionType.None Then
                                fileInfo = New System.IO.FileInfo(fileList(index))
                                matched = (fileInfo.Attributes And System.IO.FileAttributes.Archive)
                            End If

                            If matched Then
                                If Not countOnly Then

                                    If Not archiveActionType = ArchiveFlagActionType.ClearArchiveFlagOnly Then
                                        ' Each file is copied once, with retry off, into the same
                                        ' relative position under toFolder.
                                        returnValue = FileSystem_CopyFile(fileList(index),
                                                toFolder & fileList(index).Substring(fromFolder.Length),
                                                functionError, False)
                                    End If

                                    If returnValue Then
                                        ' The archive flag is cleared only after a successful
                                        ' copy, so a file that fails to copy stays flagged for the
                                        ' next run. In ClearArchiveFlagOnly no copy runs and
                                        ' returnValue stays True, so the flag is simply cleared.
                                        If archiveActionType <> ArchiveFlagActionType.None Then _
                                            fileInfo.Attributes = fileInfo.Attributes And Not System.IO.FileAttributes.Archive
                                    Else
                                        FileSystem_Stub_GenerateMessage("FileSystem_CopyFolderWithSubtaskStatus_Recursive(" & fromFolder & "," & toFolder & ") error: " & functionError)
                                    End If
                                End If

                                ' Counts every matched file in both the counting and the working
                                ' pass. For a plain None count, the bulk addition above is used
                                ' instead.
                                fileCount += 1
                            End If

                            fileInfo = Nothing
                            index += 1
                            If FileSystem_Stub_StopImmediately() Then _
                                returnValue = False

                        End While
                    End If
                End If

            End If

        Catch ex As Exception
            returnValue = False
            FileSystem_Stub_GenerateMessage("FileSystem_CopyFolderWithSubtaskStatus_Recursive(" & fromFolder & "," & toFolder & ") exception: " & ex.Message)

        End Try

        Return returnValue

    End Function
    ''' <summary>
    ''' Hands the URL to the shell's registered protocol handler through rundll32. True only means
    ''' the launcher process started, not that a page opened.
    ''' </summary>
    Public Function FileSystem_DisplayURLInBrowser(ByVal url As String, Optional ByVal displayMessageOnFail As Boolean = True) As Boolean
        Dim returnValue As Boolean = True

        Try
            Process.Start("rundll32", "url.dll,FileProtocolHandler " & url)
        Catch ex As Exception
            If displayMessageOnFail Then
                MessageBox.Show("Could not launch browser to open the following URL: " & Chr(13) & url,
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            returnValue = False
        End Try

        Return returnValue
    End Function
    ''' <summary>
    ''' Translates the well-known World SID into an account name, so the localized name of the
    ''' Everyone group is returned on non-English Windows. Any failure falls back to the English
    ''' "Everyone".
    ''' </summary>
    Public Function FileSystem_EveryoneGroup() As String

        Dim everyoneGroup As String
        Try
            With New System.Security.Principal.
                    SecurityIdentifier(System.Security.Principal.WellKnownSidType.WorldSid, Nothing)

                Dim everyone As System.Security.Principal.NTAccount
                everyone = DirectCast(.Translate(Type.GetType("System.Security.Principal.NTAccount")),
                                    System.Security.Principal.NTAccount)

                everyoneGroup = everyone.ToString
            End With

        Catch ex As Exception
            everyoneGroup = "Everyone"
        End Try

        Return everyoneGroup
    End Function
    Public Function FileSystem_ExecutableDate() As Date
        ' retry is left at its default of False, so the maxAttempts and delay passed here are
        ' overridden and a single lookup is made. A missing file yields DATE_ZERO.
        Return FileSystem_GetLastWriteTime(FileSystem_ExecutablePath, , MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX)
    End Function
    Public Function FileSystem_ExecutableName() As String
        Return FileSystem_ExtractFileNameFromFilePath(FileSystem_ExecutablePath)
    End Function
    Public Function FileSystem_ExecutablePath() As String
        Return Application.ExecutablePath
    End Function
    ''' <summary>
    ''' Starts a program and blocks until it exits. It returns False on a start exception, or, when
    ''' checkNonZeroExitCode is set, on a nonzero exit code. errorMessage is cleared on entry and
    ''' carries the command line on failure.
    ''' </summary>
    Public Function FileSystem_ExecuteCommand(ByVal fileName As String, ByVal arguments As String, Optional ByRef errorMessage As String = "",
                                              Optional ByVal runAsAdministrator As Boolean = False,
                                              Optional ByVal checkNonZeroExitCode As Boolean = False) As Boolean

        Dim returnValue As Boolean = True
        errorMessage = ""

        Dim exitCode As Integer
        Dim process As System.Diagnostics.Process = Nothing
        Dim processInfo As System.Diagnostics.ProcessStartInfo
        Try
            processInfo = New System.Diagnostics.ProcessStartInfo
            processInfo.FileName = fileName
            If runAsAdministrator Then
                ' Elevation through the "runas" verb only works with shell execution. A declined
                ' elevation prompt surfaces as an exception and is reported through the Catch.
                processInfo.Verb = "runas"         ' "open" default.
                processInfo.UseShellExecute = True ' Required for runas.
                processInfo.CreateNoWindow = False
                processInfo.WindowStyle = ProcessWindowStyle.Hidden ' Change to hidden from normal.
            Else
                processInfo.UseShellExecute = False
                processInfo.CreateNoWindow = True
            End If
            processInfo.Arguments = arguments

            process = System.Diagnostics.Process.Start(processInfo)

            ' Waits with no timeout, so a program that never exits blocks the caller indefinitely.
            ' After that wait HasExited is True, which makes the −1 default only a fallback.
            process.WaitForExit()
            exitCode = -1
            If process.HasExited Then
                exitCode = process.ExitCode
            End If

            ' Without checkNonZeroExitCode any exit code counts as success. NET, regsvr32 and
            ' icacls callers rely on this flag to detect failures.
            If checkNonZeroExitCode AndAlso Not exitCode = 0 Then
                returnValue = False
                errorMessage = "Failed executing " & fileName & " " & arguments & ": RC=" & exitCode
            End If

        Catch ex As Exception
            returnValue = False
            errorMessage = "Exception executing " & fileName & " " & arguments & ": " & ex.Message
        Finally
            If process IsNot Nothing Then process.Dispose()
        End Try

        Return returnValue

    End Function
    ''' <summary>
    ''' Returns only the last path segment. For "C:\A\b.txt" that is "b.txt", or "b" with
    ''' removeExtension.
    ''' </summary>
    Public Function FileSystem_ExtractFileNameFromFilePath(ByVal filePath As String, Optional ByVal removeExtension As Boolean = False) As String

        If removeExtension Then
            Return System.IO.Path.GetFileNameWithoutExtension(filePath)
        Else
            Return System.IO.Path.GetFileName(filePath)
        End If

    End Function
    ''' <summary>
    ''' Returns the folder without a trailing backslash ("C:\A\b.txt" → "C:\A"), unlike
    ''' FileSystem_ParentPathOfPath, which keeps it.
    ''' </summary>
    Public Function FileSystem_ExtractFilePathFromFileName(ByVal filename As String) As String
        Return System.IO.Path.GetDirectoryName(filename)
    End Function
    ''' <summary>
    ''' Checks whether a file exists, optionally retrying with growing waits. Unlike the copy
    ''' routines, ignoreStop defaults to True here, so stop requests are normally ignored.
    ''' </summary>
    Public Function FileSystem_FileExists(filePath As String, Optional ByVal retry As Boolean = DEFAULT_RETRY_CHECKS,
        Optional ByVal maxAttempts As Integer = MAX_ATTEMPTS_ONEMINUTEMAX, Optional baseDelayInSeconds As Single = BASEDELAY_IN_SECONDS_ONEMINUTEMAX, Optional ByVal ignoreStop As Boolean = True) As Boolean

        Dim returnValue As Boolean = False

        If Not retry Then _
            maxAttempts = 1

        Dim attempts As Integer = 0
        ' When ignoreStop is False, a stop request is checked before every attempt, including the
        ' first, so the result can be False without any check having been made.
        While Not returnValue AndAlso attempts < maxAttempts AndAlso (ignoreStop OrElse Not FileSystem_Stub_StopImmediately())
            attempts += 1

            Try
                ' An exception, for example from a path that cannot be reached, counts as "not
                ' found" and is retried like a missing file.
                returnValue = System.IO.File.Exists(filePath)

            Catch ex As Exception
                'Exceptions passed back for permission errors could be similar to the DirectoryNotFoundException.
            End Try

            If (Not returnValue And attempts < maxAttempts) Then

                If FileSystem_Stub_StopImmediately() And Not ignoreStop Then
                    maxAttempts = attempts
                Else

                    Dim delayInSeconds As Integer = attempts * baseDelayInSeconds
                    FileSystem_Stub_Sleep(delayInSeconds, "Waiting " & delayInSeconds & " seconds to locate file...", ignoreStop, True)

                End If

            End If
        End While

        Return returnValue
    End Function

    ''' <summary>
    ''' Checks for a folder, optionally creating it and any missing parents, with the shared retry
    ''' pattern. An empty path returns False at once.
    ''' </summary>
    Public Function FileSystem_FolderExists(folderPath As String, Optional ByVal createIfNotFound As Boolean = False,
        Optional ByVal retry As Boolean = DEFAULT_RETRY_CHECKS, Optional ByVal maxAttempts As Integer = MAX_ATTEMPTS_ONEMINUTEMAX, Optional baseDelayInSeconds As Single = BASEDELAY_IN_SECONDS_ONEMINUTEMAX, Optional ByVal ignoreStop As Boolean = True) As Boolean

        Dim returnValue As Boolean = False

        If folderPath <> "" Then

            ' One trailing backslash is removed, so "D:\A\" and "D:\A" behave the same.
            If folderPath.Substring(folderPath.Length - 1) = "\" Then
                folderPath = folderPath.Substring(0, folderPath.Length - 1)
            End If

            Dim messageOnFail As String = ""
            Dim abortForMissingFolder As Boolean = False
            Dim attempts As Integer = 0
            Dim parentPath As String = ""

            If Not retry Then _
                maxAttempts = 1

            ' attempts = 0 guarantees at least one check even when a stop is pending and
            ' ignoreStop is False.
            While Not returnValue AndAlso attempts < maxAttempts AndAlso (attempts = 0 OrElse ignoreStop OrElse Not FileSystem_Stub_StopImmediately())
                attempts += 1

                Try
                    returnValue = System.IO.Directory.Exists(folderPath)
                Catch ex As Exception
                    messageOnFail = "Exception during Directory.Exists: " & ex.Message
                End Try

                If Not returnValue AndAlso createIfNotFound Then

                    If parentPath = "" Then
                        ' The parent keeps its trailing backslash, for example "D:\A\B" → "D:\A\".
                        ' The recursive call strips that backslash again before checking it.
                        parentPath = folderPath.Substring(0,
                                                        folderPath.LastIndexOf("\") + 1)
                    End If

                    ' Creates missing ancestors from the top down through recursion. Each level
                    ' runs its own retry loop with the same settings, so waits can add up across
                    ' levels when retry is on.
                    If FileSystem_FolderExists(parentPath, True, retry, maxAttempts, baseDelayInSeconds, ignoreStop) Then

                        Try
                            System.IO.Directory.CreateDirectory(folderPath)
                            returnValue = True
                        Catch ex As Exception
                            messageOnFail = "Exception during create directory: " & ex.Message
                        End Try

                    Else
                        messageOnFail = "Could not access parent directory."
                        abortForMissingFolder = True
                    End If

                End If

                If (Not returnValue) AndAlso (attempts < maxAttempts) Then

                    If FileSystem_Stub_StopImmediately() AndAlso Not ignoreStop Then
                        maxAttempts = attempts
                    Else

                        Dim delayInSeconds As Integer = attempts * baseDelayInSeconds
                        FileSystem_Stub_Sleep(delayInSeconds, "Waiting " & delayInSeconds & " seconds to locate folder...", ignoreStop, True)

                    End If

                End If

            End While

            ' A failure is reported only when creation was requested. A plain existence check
            ' fails silently.
            If createIfNotFound AndAlso Not returnValue AndAlso (ignoreStop OrElse Not FileSystem_Stub_StopImmediately()) Then _
                FileSystem_Stub_GenerateMessage("Failed to locate/create " & folderPath & ": " & messageOnFail)

        End If

        Return returnValue
    End Function
    ''' <summary>
    ''' Reports whether any file under checkFolder, at any depth, still has its archive flag set. It
    ''' runs the walker in counting mode, which neither copies nor creates folders, so the empty
    ''' destination is never used. A failure partway keeps the count reached so far.
    ''' </summary>
    Public Function FileSystem_FolderHasFilesRequiringBackup(checkFolder As String) As Boolean

        Dim fileCount As Integer = 0
        Dim backupFolder As String = "" 'Folder doesn't matter for count only.

        Dim returnValue As Boolean = FileSystem_CopyFolderWithSubtaskStatus_Recursive(
                        checkFolder, backupFolder, 0, fileCount, True, ArchiveFlagActionType.ActionOnArchiveAndClear)

        Return fileCount > 0
    End Function

    ''' <summary>
    ''' Returns the drive's total free bytes rather than the per-user quota figure. If the call
    ''' fails, the outputs stay 0 and 0 is returned.
    ''' </summary>
    Public Function FileSystem_FreeDiskSpaceInBytes(ByVal driveLetter As String) As Double

        ' Get the free bytes of information for a given hard drive.

        Dim FreeBytesAvailableToCaller As Long = 0
        Dim TotalNumberOfBytes As Long = 0
        Dim TotalNumberOfFreeBytes As Long = 0
        Try
            Dim driveAndSlashLetter As String = driveLetter & ":\"
            Call GetDiskFreeSpaceEx(driveAndSlashLetter,
                FreeBytesAvailableToCaller, TotalNumberOfBytes,
                TotalNumberOfFreeBytes)
        Catch ex As Exception
        End Try

        Return CDbl(TotalNumberOfFreeBytes)

    End Function

    ''' <summary>
    ''' Maps the share to the temporary drive letter, reads its free space, then unmaps it. Map and
    ''' unmap results are not checked, so the value comes from whatever the letter points at during
    ''' the query.
    ''' </summary>
    Public Function FileSystem_FreeDiskSpaceOfNetworkDriveInBytes(ByVal networkPath As String,
                                                                  Optional ByVal userName As String = "",
                                                                  Optional ByVal password As String = "") As Double

        Dim returnValue As Double = 0
        Try

            FileSystem_MapDrive(TEMP_DRIVE_MAP_LETTER, networkPath, userName, password)

            returnValue = FileSystem_FreeDiskSpaceInBytes(TEMP_DRIVE_MAP_LETTER)

            FileSystem_UnmapDrive(TEMP_DRIVE_MAP_LETTER)

        Catch ex As Exception
        End Try

        Return returnValue

    End Function
    Public Function FileSystem_FreeDiskSpaceInGigabytes(ByVal driveLetter As String) As Double

        Return FileSystem_ConvertBytesToGigabytes(FileSystem_FreeDiskSpaceInBytes(driveLetter))

    End Function
    Public Function FileSystem_FullPathFromRelativePath(ByVal relativePath As String) As String
        Dim absolutePath As String

        Try
            absolutePath = System.IO.Path.GetFullPath(relativePath)
        Catch ex As Exception
            absolutePath = ""
        End Try

        Return absolutePath
    End Function
    ''' <summary>
    ''' The 255-character NUL-filled buffer is handed to the ANSI API, which writes the name and its
    ''' terminator into it.
    ''' </summary>
    Public Function FileSystem_GetComputerName() As String

        Dim tempBuffer As String = New String(Chr(0), 255)
        Dim lTempBuffer As String
        Dim lSize As Integer = 255
        Call GetComputerName(tempBuffer, lSize)
        ' Keeps everything before the first NUL, which strips the unused remainder of the buffer.
        lTempBuffer = (Microsoft.VisualBasic.Left(tempBuffer, InStr(1, tempBuffer, Chr(0)) - 1))

        Return lTempBuffer

    End Function

    ''' <summary>
    ''' Returns 0 for a missing or unreadable file, the same value an empty file gives.
    ''' </summary>
    Public Function FileSystem_GetFileSize(ByVal filePath As String) As Long

        Dim returnValue As Long = 0

        Try
            Dim fileObj As New System.IO.FileInfo(filePath)
            returnValue = fileObj.Length
        Catch ex As Exception
        End Try

        Return returnValue

    End Function

    ''' <summary>
    ''' Sums file sizes under dirPath, recursing when includeSubFolders is set. An exception at any
    ''' point stops this folder's scan and returns the total gathered so far.
    ''' </summary>
    Public Function FileSystem_GetFolderSize(dirPath As String, Optional ByVal includeSubFolders As Boolean = True, Optional ByVal archiveOnly As Boolean = False) As Long

        Dim totalSize As Long = 0
        Dim dirinfo As New IO.DirectoryInfo(dirPath)
        Dim fileObj As IO.FileInfo
        Dim dirObj As IO.DirectoryInfo

        Try

            ' archiveOnly filters only this folder's own files, since the recursive call always
            ' passes False.
            For Each fileObj In dirinfo.GetFiles

                If Not archiveOnly OrElse (fileObj.Attributes And System.IO.FileAttributes.Archive) Then _
                    totalSize += fileObj.Length

            Next

            If includeSubFolders Then

                For Each dirObj In dirinfo.GetDirectories()
                    totalSize += FileSystem_GetFolderSize(dirObj.FullName, includeSubFolders, False) 'Always include all files in the subfolders, not just 'archiveonly' files.
                Next

            End If
        Catch ex As Exception

        End Try

        Return totalSize

    End Function

    Public Function FileSystem_GetLastWriteTime(ByVal filePath As String,
        Optional ByVal retry As Boolean = DEFAULT_RETRY_CHECKS, Optional ByVal maxAttempts As Integer = MAX_ATTEMPTS_ONEMINUTEMAX, Optional baseDelayInSeconds As Single = BASEDELAY_IN_SECONDS_ONEMINUTEMAX,
                                                Optional ByVal ignoreStop As Boolean = True) As DateTime

        ' Date.FromOADate(0) equals DATE_ZERO, so callers can test the result against that
        ' constant to detect "not found".
        Dim result As Date = Date.FromOADate(0)
        Dim returnValue As Boolean = False

        If Not retry Then _
            maxAttempts = 1

        Dim attempts As Integer = 0
        While Not returnValue AndAlso attempts < maxAttempts AndAlso (ignoreStop OrElse Not FileSystem_Stub_StopImmediately())
            attempts += 1

            Try
                ' A missing file is not an exception. It leaves returnValue False, which makes it
                ' eligible for retry.
                If IO.File.Exists(filePath) Then
                    result = IO.File.GetLastWriteTime(filePath)
                    returnValue = True
                End If
            Catch ex As Exception
            End Try

            If (Not returnValue And attempts < maxAttempts) Then

                If FileSystem_Stub_StopImmediately() And Not ignoreStop Then
                    maxAttempts = attempts
                Else

                    Dim delayInSeconds As Integer = attempts * baseDelayInSeconds
                    FileSystem_Stub_Sleep(delayInSeconds, "Waiting " & delayInSeconds & " seconds to get last write time...", ignoreStop, True)

                End If

            End If
        End While

        Return result

    End Function

    ''' <summary>
    ''' Returns the newest LastWriteTime among files in dirPath and all its subfolders, optionally
    ''' limited to one extension given without the dot. DATE_ZERO means no matching file was found,
    ''' or this folder could not be read.
    ''' </summary>
    Public Function FileSystem_GetLastWriteTime_FilteredSearch(ByVal dirPath As String,
                                                    Optional ByVal extension As String = "") As DateTime

        Dim returnDate, tempDate As Date

        Dim dirinfo As New IO.DirectoryInfo(dirPath)

        returnDate = DATE_ZERO

        Dim fileObj As IO.FileInfo
        Dim dirObj As IO.DirectoryInfo

        Try
            ' Check the files
            For Each fileObj In dirinfo.GetFiles
                ' For extension "log", a file is compared as fileObj.Extension = ".log". An empty
                ' extension matches every file.
                If extension = "" OrElse
                    fileObj.Extension = "." & extension Then

                    tempDate = fileObj.LastWriteTime
                    If tempDate > returnDate Then _
                        returnDate = tempDate

                End If
            Next

            ' Check this folder's sub-folders.
            For Each dirObj In dirinfo.GetDirectories()
                tempDate = FileSystem_GetLastWriteTime_FilteredSearch(dirObj.FullName, extension)
                If tempDate > returnDate Then _
                    returnDate = tempDate
            Next

        Catch ex As Exception
            ' An exception in this folder discards any newer date already found here or in its
            ' subfolders. Subfolder calls catch their own errors and return their own results.
            returnDate = DATE_ZERO

        End Try

        Return returnDate

    End Function

    ' This function is written to simulate Application.UserApplicationDataPath
    ' This gets a folder from the path location but does not require that
    ' Application.StartupPath is a valid path at all.
    Public Function FileSystem_GetUserAppDataPath(Optional ByVal companyName As String = "", Optional ByVal programName As String = "") As String

        Dim appDataPath As String = ""
        Try
            ' "\" is defined by the system.
            appDataPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dim tempPath As String = appDataPath
            If companyName <> "" Then
                tempPath = IO.Path.Combine(tempPath, companyName)
            End If
            If programName <> "" Then
                tempPath = IO.Path.Combine(tempPath, programName)
            End If
            ' Creates the company/program folder when it is missing. If creation throws, the bare
            ' LocalApplicationData path set above is returned instead of the combined path.
            If Not System.IO.Directory.Exists(tempPath) Then
                System.IO.Directory.CreateDirectory(tempPath)
            End If
            appDataPath = tempPath

        Catch ex As Exception
        End Try

        ' Return folder that may be empty if exception happened on access or path creation.
        Return appDataPath

    End Function
    ''' <summary>
    ''' Sets errorMessage to the exception text. When the message mentions its Data property, up to
    ''' MAX_DATA_ENTRY_REPORT key=value pairs are appended.
    ''' </summary>
    Private Sub FileSystem_HandleCopyException(ByVal ex As Exception, ByVal fromPath As String, ByRef errorMessage As String)

        errorMessage = "Exception copying " & fromPath & ": " & ex.Message

        Dim entry As DictionaryEntry
        Dim index As Integer
        Dim myEnum As System.Collections.IDictionaryEnumerator

        If ex.Message.Contains("Data property") Then

            index = 0
            myEnum = ex.Data.GetEnumerator()

            While myEnum.MoveNext()
                entry = myEnum.Current

                If index < MAX_DATA_ENTRY_REPORT Then _
                    errorMessage += ", " & entry.Key & "=" & entry.Value

                index += 1
            End While

            ' Adds the total only when some entries were left out. With 5 entries, 3 are listed
            ' followed by ", (5 total)"; with exactly 3, no total is added.
            If index > MAX_DATA_ENTRY_REPORT Then _
                errorMessage &= ", (" & index & " total)"

        End If

    End Sub
    ''' <summary>
    ''' True for non-NT platforms and for NT versions below 5.1, which is Windows XP.
    ''' </summary>
    Public Function FileSystem_IsPreWindowsXP() As Boolean

        Dim returnValue As Boolean

        ' And binds tighter than Or, so the last clause reads (Major = 5 And Minor < 1). Windows
        ' 2000 (5.0) gives True and XP (5.1) gives False.
        If Not Environment.OSVersion.Platform = PlatformID.Win32NT Or
            Environment.OSVersion.Version.Major < 5 Or
            Environment.OSVersion.Version.Major = 5 And Environment.OSVersion.Version.Minor < 1 Then

            returnValue = True

        Else
            returnValue = False

        End If

        Return returnValue
    End Function
    ''' <summary>
    ''' Strips build-output folder names in a fixed order: \Debug, \Release, \x86, \x64, then \bin.
    ''' "C:\Proj\bin\x86\Debug" becomes "C:\Proj". An install folder that simply ends in "\bin" is
    ''' stripped too.
    ''' </summary>
    Public Function FileSystem_LocalPath(Optional ByVal removeCompilerDirectories As Boolean = True) As String

        Dim result As String

        result = My.Application.Info.DirectoryPath

        If removeCompilerDirectories Then
            If UCase(Right(result, 6)) = "\DEBUG" Then
                result = Left(result, Len(result) - 6)
            End If
            If UCase(Right(result, 8)) = "\RELEASE" Then
                result = Left(result, Len(result) - 8)
            End If
            If UCase(Right(result, 4)) = "\X86" Then
                result = Left(result, Len(result) - 4)
            End If
            If UCase(Right(result, 4)) = "\X64" Then
                result = Left(result, Len(result) - 4)
            End If
            If UCase(Right(result, 4)) = "\BIN" Then
                result = Left(result, Len(result) - 4)
            End If
        End If

        Return result

    End Function
    ''' <summary>
    ''' Builds a command of the form USE T: "\\srv\share" password /USER:name. Without a username,
    ''' no credentials are sent and the current logon is used.
    ''' </summary>
    Public Function FileSystem_MapDrive(ByVal driveLetter As String,
                                        ByVal shareName As String,
                                        Optional ByVal username As String = "",
                                        Optional ByVal password As String = "") As Boolean

        ' Maps a network drive using the net command

        Dim net_string As String

        net_string = "USE " & driveLetter & ": """ & shareName & """"

        If username <> "" Then _
            net_string &= " " & password & " /USER:" & username

        Return FileSystem_ExecuteCommand("NET", net_string)

    End Function
    ''' <summary>
    ''' Converts a local path into a UNC path through a share defined on its drive root. With share
    ''' "DShare" on "D:\", "D:\Data\X" → "\\PC\DShare\Data\X". Shares on subfolders are not
    ''' searched, and the result is "" when the root is not shared.
    ''' </summary>
    Public Function FileSystem_NetworkNameOfPath(ByVal dirPath As String) As String

        Dim mappedShare, relativeSubFolders As String
        Dim result As String = ""

        If dirPath.Length <= 3 Then
            mappedShare = dirPath
            relativeSubFolders = ""
        Else
            mappedShare = dirPath.Substring(0, 3)
            relativeSubFolders = dirPath.Substring(3)
        End If

        Dim networkShare As String = FileSystem_ShareNameOfPath(mappedShare)

        If networkShare <> "" Then _
            result = "\\" & FileSystem_GetComputerName() & "\" & networkShare & "\" & relativeSubFolders

        Return result

    End Function
    ''' <summary>
    ''' Returns the parent with its trailing backslash: "C:\A\B\" → "C:\A\". A path with no
    ''' backslash comes back unchanged, so "C:\" yields "C:". A lone "\" is also returned as is.
    ''' </summary>
    Public Function FileSystem_ParentPathOfPath(ByVal childPath As String) As String

        If childPath.Length > 1 And Right(childPath, 1) = "\" Then _
            childPath = childPath.Substring(0, childPath.Length - 1)

        Dim result As String

        If childPath.Contains("\") Then
            result = childPath.Substring(0, childPath.LastIndexOf("\") + 1)
        Else
            result = childPath
        End If

        Return result
    End Function
    ''' <summary>
    ''' The parameters are untyped, so both arguments reach Path.Combine through late binding.
    ''' </summary>
    Public Function FileSystem_PathNameOfFileInFolder(ByVal folderName, ByVal fileName) As String
        Return System.IO.Path.Combine(folderName, fileName)
    End Function
    ''' <summary>
    ''' InStrRev gives the 1-based position of the last "\", which used as a length keeps that
    ''' backslash. "C:\App\x.exe" (position 7) → "C:\App\".
    ''' </summary>
    Public Function FileSystem_ProgramLocation() As String
        ' Gets the assembly information object for this 
        ' executing piece of code.
        Dim executingAssembly As System.Reflection.Assembly =
          System.Reflection.Assembly.GetExecutingAssembly()
        ' Get the location of this assembly or called executing code.
        ' Return only the directory the executing code is in.
        Return executingAssembly.Location.Substring(0,
                 InStrRev(executingAssembly.Location, "\"))
    End Function
    ''' <summary>
    ''' Runs regsvr32 silently (/s) on the quoted DLL path, elevated by default, and treats a
    ''' nonzero exit code as failure. The register tool's path is checked before running, so a
    ''' missing tool yields a clear message instead of a start exception.
    ''' </summary>
    Public Function FileSystem_RegisterDLL(ByVal dllPath As String,
                                           ByRef errorMessage As String,
                                           Optional ByVal runAsAdministrator As Boolean = True,
                                           Optional ByVal for32BitDLL As Boolean = False) As Boolean
        Dim returnValue As Boolean = True
        Dim commandArgument As String

        errorMessage = ""

        Try
            Dim registerExeFullPath As String = FileSystem_RegsvrPath(for32BitDLL)

            If FileSystem_FileExists(registerExeFullPath) Then

                commandArgument = """" & dllPath & """"

                returnValue = FileSystem_ExecuteCommand(registerExeFullPath,
                                                        " /s " & commandArgument,
                                                        errorMessage,
                                          runAsAdministrator, True)

            Else
                returnValue = False
                errorMessage = "Regsvr32 not found: " & registerExeFullPath

            End If

        Catch ex As Exception
            returnValue = False
            errorMessage = "FileSystem_RegisterDLL exception: " & ex.Message
        End Try

        Return returnValue

    End Function

    ''' <summary>
    ''' Picks the regsvr32 folder under %SystemDrive%. For 32-bit DLLs it prefers SysWOW64, which
    ''' holds the 32-bit tools on 64-bit Windows, then WINNT\System32, and otherwise
    ''' WINDOWS\System32. Example: "C:\WINDOWS\SysWOW64\REGSVR32.EXE".
    ''' </summary>
    Public Function FileSystem_RegsvrPath(Optional ByVal for32BitDLL As Boolean = False) As String

        Dim sysdrive As String
        Dim regsvrPath As String

        sysdrive = System.Environment.GetEnvironmentVariable("SystemDrive")

        If for32BitDLL AndAlso
            FileSystem_FolderExists(sysdrive & "\WINDOWS\SysWOW64",
                                    ignoreStop:=True) Then
            regsvrPath = sysdrive & "\WINDOWS\SysWOW64\"

        ElseIf for32BitDLL AndAlso
            FileSystem_FolderExists(sysdrive & "\WINNT",
                                    ignoreStop:=True) Then
            regsvrPath = sysdrive & "\WINNT\System32\"

        Else
            regsvrPath = sysdrive & "\WINDOWS\System32\"

        End If
        regsvrPath &= "REGSVR32.EXE"

        Return regsvrPath

    End Function

    ''' <summary>
    ''' Succeeds when the file is absent or was deleted. errorMessage is written only on failure, so
    ''' any earlier content remains after success.
    ''' </summary>
    Public Function FileSystem_RemoveFile(ByVal removeFile As String, Optional ByRef errorMessage As String = "",
                                            Optional ByVal retryExistsCheck As Boolean = DEFAULT_RETRY_REMOVE_EXISTS) As Boolean
        Dim returnValue As Boolean = True

        If FileSystem_FileExists(removeFile, retryExistsCheck) Then
            Try
                System.IO.File.Delete(removeFile)
            Catch ex As Exception
                errorMessage = "Exception trying to delete '" & removeFile & "': " & ex.Message
                returnValue = False
            End Try
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Deletes the folder and everything under it, then checks again, because a delete that raises
    ''' no exception can still leave the folder behind. An absent folder counts as success.
    ''' </summary>
    Public Function FileSystem_RemoveFolder(ByVal removeFolder As String, ByRef errorMessage As String,
                                            Optional ByVal retryExistsCheck As Boolean = DEFAULT_RETRY_REMOVE_EXISTS) As Boolean
        Dim returnValue As Boolean = True

        If FileSystem_FolderExists(removeFolder, retry:=retryExistsCheck) Then
            Try
                System.IO.Directory.Delete(removeFolder, True)
                If FileSystem_FolderExists(removeFolder) Then
                    errorMessage = "Delete failed without exception for '" & removeFolder & "'"
                    returnValue = False
                End If
            Catch ex As Exception
                errorMessage = "Exception trying to delete '" & removeFolder & "': " & ex.Message
                returnValue = False
            End Try
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Deletes "&lt;name&gt;.lnk" from the Programs\Startup folder, with a trailing ".exe" on the
    ''' name removed first. A shortcut that does not exist is not an error.
    ''' </summary>
    Public Function FileSystem_RemoveFromStartupMenu(exeName As String) As Boolean

        ' To remove from the startup menu, look at the startup folder under the programs menu.

        Dim returnValue As Boolean = True
        Try
            ' Legacy title filter to remove the ".exe"
            ' MyExe.exe becomes MyExe.lnk
            If Right(exeName, 4).ToUpper = ".EXE" Then _
                exeName = exeName.Substring(0, exeName.Length - 4)

            Dim fullShortcutPathName As String = My.Computer.FileSystem.SpecialDirectories.Programs &
                "\Startup\" & exeName & ".lnk"

            If System.IO.File.Exists(fullShortcutPathName) Then _
                System.IO.File.Delete(fullShortcutPathName)

        Catch ex As Exception
            returnValue = False
        End Try
        Return returnValue

    End Function

    ''' <summary>
    ''' Renames a file only when the source exists and the target does not, so an existing file is
    ''' never overwritten.
    ''' </summary>
    Public Function FileSystem_RenameFile(fromName As String, toName As String, ByRef errorMessage As String,
                   Optional ByVal retryExistsCheck As Boolean = DEFAULT_RETRY_CHECKS) As Boolean
        Dim returnValue As Boolean = False

        If Not FileSystem_FileExists(fromName, retryExistsCheck) Then
            errorMessage = "File not found: " & fromName
        ElseIf FileSystem_FileExists(toName, retryExistsCheck) Then
            errorMessage = "File already exists: " & toName

        Else
            Try
                Rename(fromName, toName)
                returnValue = True
            Catch ex As Exception
                errorMessage = "Rename exception: " & ex.Message
            End Try

        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Moves or renames a folder under the same rules: the source must exist and the target must
    ''' not.
    ''' </summary>
    Public Function FileSystem_RenameFolder(fromName As String, toName As String, ByRef errorMessage As String,
                   Optional ByVal retryExistsCheck As Boolean = DEFAULT_RETRY_CHECKS) As Boolean
        Dim returnValue As Boolean = False

        If Not FileSystem_FolderExists(fromName, retry:=retryExistsCheck) Then
            errorMessage = "File not found: " & fromName
        ElseIf FileSystem_FolderExists(toName, retry:=retryExistsCheck) Then
            errorMessage = "File already exists: " & toName

        Else
            Try
                System.IO.Directory.Move(fromName, toName)
                returnValue = True
            Catch ex As Exception
                errorMessage = "Rename exception: " & ex.Message
            End Try

        End If

        Return returnValue
    End Function

    ' Creates a connection to the share with the supplied credentials.
    Public Function FileSystem_SetNetworkDriveCredentials(ByVal shareName As String,
                                        ByVal username As String,
                                        ByVal password As String) As Boolean

        ' Maps a network drive using the net command and a share-creds pair.

        Dim net_string As String

        ' A NET USE with no drive letter opens an authenticated connection to the share, which
        ' later UNC access in the same logon session can use.
        net_string = "USE " & """" & shareName & """" & " " & password & " /USER:" & username

        Return FileSystem_ExecuteCommand("NET", net_string)

    End Function

    ''' <summary>
    ''' Sets or clears the ReadOnly attribute, writing the attributes only when they need to change.
    ''' Returns False when the file is missing or the change throws.
    ''' </summary>
    Public Function FileSystem_SetFileReadOnlyAttribute(ByVal filePath As String, ByVal readOnlyValue As Boolean) As Boolean

        Dim returnValue As Boolean = True
        Try

            If FileSystem_FileExists(filePath) Then

                Dim fileInformation As New System.IO.FileInfo(filePath)
                If readOnlyValue Then
                    If Not (fileInformation.Attributes And System.IO.FileAttributes.ReadOnly) Then
                        fileInformation.Attributes = fileInformation.Attributes Or System.IO.FileAttributes.ReadOnly
                    End If
                Else
                    If fileInformation.Attributes And System.IO.FileAttributes.ReadOnly Then
                        fileInformation.Attributes = fileInformation.Attributes And Not System.IO.FileAttributes.ReadOnly
                    End If
                End If
            Else
                returnValue = False
            End If

        Catch ex As Exception
            returnValue = False
        End Try

        Return returnValue
    End Function
    ''' <summary>
    ''' Grants a permission on a file or folder through icacls, defaulting to the localized Everyone
    ''' group and "M" rights. It tries without elevation first, then once more through runas if that
    ''' attempt fails. Returns False when the path does not exist.
    ''' </summary>
    Public Function FileSystem_GrantPermissions(ByVal pathName As String,
                            Optional ByVal group As String = "",
                            Optional ByVal permission As String = "M", Optional ByVal forceAdministratorModeOnFail As Boolean = False) As Boolean
        Dim returnValue As Boolean = True

        Try
            If FileSystem_FolderExists(pathName) OrElse
                FileSystem_FileExists(pathName) Then

                ' Weaker form:
                ' icacls.exe "C:\SomeFolder" /inheritance:r /grant:r Everyone:(OI)(CI)M

                ' Tested for Win7 install.  Doesn't work on Windows XP.
                If group = "" Then
                    group = FileSystem_EveryoneGroup
                End If
                ' (OI)(CI) makes the grant inherit to files and subfolders. Because the exit code
                ' is checked, a nonzero icacls result triggers the elevated retry below.
                returnValue = FileSystem_ExecuteCommand("icacls", """" & pathName & """ /grant """ &
                                                    group & ":(OI)(CI)" & permission & """", "", False, True)

                If Not returnValue Then
                    returnValue = FileSystem_ExecuteCommand("icacls", """" & pathName & """ /grant """ &
                                                    group & ":(OI)(CI)" & permission & """", "", True, True)
                End If

            Else
                returnValue = False

            End If

        Catch ex As Exception
            returnValue = False

        End Try

        Return returnValue
    End Function
    ''' <summary>
    ''' Finds the share name whose WMI Win32_Share path equals dirPath, normalized to end in "\". A
    ''' bare letter such as "D" becomes "D:\". Shares described as "Default share" are skipped, and
    ''' if several match, the last one is returned.
    ''' </summary>
    Public Function FileSystem_ShareNameOfPath(ByVal dirPath As String) As String

        Dim result As String = ""

        If dirPath.Length = 1 Then
            dirPath = dirPath & ":\"
        ElseIf dirPath.Substring(dirPath.Length - 1) <> "\" Then
            dirPath += "\"
        End If

        Try
            Dim scopePath As String = "\\" & System.Environment.MachineName & "\root\cimv2"
            Dim inst As System.Management.ManagementObject
            Dim insts As System.Management.ManagementObjectCollection

            Dim clsClass As New System.Management.ManagementClass(scopePath, "Win32_Share", Nothing)

            insts = clsClass.GetInstances
            For Each inst In insts
                ' Comparison is case-insensitive because both sides are upper-cased. Only exact
                ' path matches count.
                If inst.Item("Path").ToString.ToUpper = dirPath.ToUpper And
                    inst.Item("Description") <> "Default share" Then

                    result = CType(inst.Item("Name"), String)
                End If
            Next
        Catch ex As Exception
            ' On any WMI failure the exception text is shown in a message box and "" is returned.
            MessageBox.Show(ex.ToString)
        End Try

        Return result

    End Function

    ' Tests the read and write access of a folder.
    Public Function FileSystem_TestReadWriteAccess(ByVal folderName As String,
                                    ByRef errorMessage As String) As Boolean

        ' Proves access by creating, writing, checking and deleting a randomly named file in the
        ' folder. errorMessage holds the step that failed.
        Dim returnValue As Boolean = True
        errorMessage = ""
        If folderName = "" Then
            returnValue = False
            errorMessage = "Folder name not set."
        Else

            If Right(folderName, 1) <> "\" Then _
                folderName &= "\"

            ' Make a basic file name
            Dim testFullPathName As String = ""
            Randomize()
            Dim testFileNumber As Integer = 0
            Dim testFileUniqueFound As Boolean = False

            ' The loop ends once the built name is not already present, or when File.Exists
            ' throws.
            Do Until testFileUniqueFound Or Not returnValue
                If testFileNumber = 0 Then
                    testFileNumber = CInt(Rnd() * Integer.MaxValue)
                End If

                testFullPathName = folderName & "TestRW_" & testFileNumber & ".txt"

                Try
                    testFileUniqueFound = Not System.IO.File.Exists(testFullPathName)
                Catch ex2 As Exception
                    returnValue = False
                    errorMessage = "File.Exists failed: " & ex2.Message
                End Try
            Loop

            If returnValue Then
                ' Prepare the file for output, write to the file, and close the file
                Try
                    ' Uses VB file number 1, so this fails if file number 1 is already open
                    ' elsewhere in the program.
                    Microsoft.VisualBasic.FileOpen(1, testFullPathName, OpenMode.Output)
                Catch ex4 As Exception
                    returnValue = False
                    errorMessage = "FileOpen(O) failed: " & ex4.Message
                End Try

                If returnValue Then
                    Try
                        ' The write is attempted only after a successful open, and the close below
                        ' runs even when the write fails.
                        PrintLine(1, testFullPathName)
                    Catch ex3 As Exception
                        returnValue = False
                        errorMessage = "Write failed: " & ex3.Message
                    End Try

                    Try
                        FileClose(1)
                    Catch ex5 As Exception
                        returnValue = False
                        errorMessage = "FileClose(O) failed: " & ex5.Message
                    End Try
                End If
            End If

            If returnValue Then

                Try
                    ' Checks the file again after the close to confirm the write actually produced
                    ' it.
                    returnValue = System.IO.File.Exists(testFullPathName)
                    If Not returnValue Then _
                        errorMessage = "Write did not create file."
                Catch ex6 As Exception
                    returnValue = False
                    errorMessage = "FileExists failed: " & ex6.Message
                End Try

                If returnValue Then ' No need to remove, if the file doesn't exist.
                    Try
                        ' A failed delete counts as no write access and leaves the test file in
                        ' the folder.
                        System.IO.File.Delete(testFullPathName)
                    Catch ex7 As Exception
                        returnValue = False
                        errorMessage = "File Delete failed: " & ex7.Message
                    End Try
                End If

            End If
        End If

        Return returnValue
    End Function
    ''' <summary>
    ''' /y answers NET's confirmation prompt, so the unmap proceeds even when files on the drive are
    ''' open.
    ''' </summary>
    Public Function FileSystem_UnmapDrive(ByVal driveLetter As String) As Boolean

        ' Unmaps a network drive using the net command

        Dim net_string As String

        net_string = "USE " & driveLetter & ": /DELETE /y"

        Return FileSystem_ExecuteCommand("NET", net_string)

    End Function

    ' Writes an .csv file out from the specified datatable.
    Public Function FileSystem_WriteDataTableToCSVFile(ByRef dtable As DataTable,
                                            ByVal fileName As String,
                                            Optional ByRef errorMessage As String = "", Optional ByVal convertBooleansToNumbers As Boolean = False, Optional ByVal cleanHeadersForCaldeNex As Boolean = True) As Boolean

        ' Writes the table as CSV: first a header line, then one line per row. Returns False with
        ' the exception text on any failure, which may leave a partly written file.
        Dim returnValue As Boolean = True
        errorMessage = ""

        Dim objWriter As IO.StreamWriter = Nothing
        Try
            ' This StreamWriter constructor replaces any existing file at fileName.
            objWriter = New IO.StreamWriter(fileName)

            ' Output headers.
            Dim separator As String = ""
            Dim strValue As New Text.StringBuilder

            For Each column As DataColumn In dtable.Columns
                Dim fixedColName As String = column.ColumnName
                ' Header names are always quoted. With cleaning on, "Unit Cost, USD" becomes
                ' "Unit_Cost__USD".
                If cleanHeadersForCaldeNex Then
                    ' Caldenex does not like spaces.
                    fixedColName = fixedColName.Replace(" ", "_")
                    fixedColName = fixedColName.Replace(",", "_")
                End If

                strValue.Append(separator).Append("""" & fixedColName & """")
                separator = ","
            Next

            objWriter.WriteLine(strValue.ToString())

            ' Output data.
            For Each subject As DataRow In dtable.Rows
                separator = ""
                strValue = New Text.StringBuilder

                ' Proceed through each column for the row to put it in the properly formatted CSV string.
                For Each column As DataColumn In dtable.Columns
                    If convertBooleansToNumbers AndAlso column.DataType Is Type.GetType("System.Boolean") Then
                        ' Booleans become -1 for True and 0 for False, the VB numeric form of a
                        ' Boolean.
                        strValue.Append(separator).Append(IIf(CBool(subject.Item(column.ColumnName)), -1, 0))
                    Else
                        ' Other values are written as their default string form, quoted only when
                        ' they contain a comma, quote or line break.
                        ' DBNull writes as an empty field.
                        strValue.Append(separator).Append(FileSystem_CsvField(subject.Item(column.ColumnName).ToString()))
                    End If
                    separator = ","
                Next

                objWriter.WriteLine(strValue.ToString())

            Next


        Catch ex As Exception
            returnValue = False
            errorMessage = "Exception: " & ex.Message
        Finally
            ' Closing in Finally releases the file even when writing fails partway.
            If objWriter IsNot Nothing Then _
                objWriter.Close()
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' He said "hi", x becomes "He said ""hi"", x". Plain values such as 42 are returned unchanged.
    ''' </summary>
    Private Function FileSystem_CsvField(ByVal value As String) As String
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then _
            Return """" & value.Replace("""", """""") & """"
        Return value
    End Function

    ''' <summary>
    ''' Does nothing, so every message sent through it is discarded.
    ''' </summary>
    Private Sub FileSystem_Stub_GenerateMessage(ByVal text As String)

    End Sub

    ''' <summary>
    ''' Always succeeds and reports subtask id 0.
    ''' </summary>
    Private Function FileSystem_Stub_StartSubtask(name As String, count As Integer, ByRef id As Integer) As Boolean

        id = 0
        Return True

    End Function

    ''' <summary>
    ''' Blocks the calling thread for the given number of seconds. The text, ignoreStop and
    ''' inSleepLoop arguments have no effect.
    ''' </summary>
    Public Function FileSystem_Stub_Sleep(ByVal seconds As Double, Optional ByVal text As String = "",
                             Optional ByVal ignoreStop As Boolean = False, Optional ByVal inSleepLoop As Boolean = False) As Boolean

        Threading.Thread.Sleep(CInt(seconds * 1000))
        Return True

    End Function

    ''' <summary>
    ''' Always reports success.
    ''' </summary>
    Private Function FileSystem_Stub_StepSubtask(SubtaskNumber As Integer, steps As Integer) As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Always returns False, so none of the stop checks in this module ends a loop early.
    ''' </summary>
    Public Function FileSystem_Stub_StopImmediately() As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Does nothing.
    ''' </summary>
    Private Sub FileSystem_Stub_StopSubtask(id As Integer)
    End Sub

End Module
