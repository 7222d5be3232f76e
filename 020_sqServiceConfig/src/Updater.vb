' Applies a software update by extracting a zip archive from the application's Update folder over
' the application directory. BeginUpdate first deletes leftover _kill_ files, then finds the
' archive with DetectUpdateZip and passes it to ExtractZipFile. ExtractZipFile raises events so a
' host can stop and restart the service and show progress. UnzipFile writes each entry; when a
' target file is locked, it renames that file to a _kill_ name and writes a fresh copy, and the
' old file is deleted on a later run. After extraction the archive is moved into Update\Archiv
' under a unique name.
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports JALRERA.Common
Imports System.IO

Public Class Updater


    ''' <summary>
    ''' The count passed is zf.Count, which includes directory entries that the extraction loop
    ''' skips, so it can exceed the number of per-file UpdateStep events.
    ''' </summary>
    Public Event StartUpdate(ByVal nFileCount As Integer)
    Public Event StopService(ByRef bWasRunning As Boolean)
    Public Event StartService()
    Public Event UpdateStep(ByVal sText As String)
    Public Event UpdateSubStep(ByVal sText As String)
    Public Event ProblemOccured(ByVal sText As String)
    Public Event EndUpdate()

    ''' <summary>
    ''' Only DetectUpdateZip sets this, and it keeps its value between calls.
    ''' </summary>
    Dim m_sUpdateZip As String
    ''' <summary>
    ''' Target root for UnzipFile and IsInsideOutFolder; ExtractZipFile must assign it before any
    ''' entry is unpacked.
    ''' </summary>
    Dim m_sOutFolder As String

    ''' <summary>
    ''' When True, UnzipFile writes nothing and sleeps 50 ms per entry; nothing in this class
    ''' changes it from False.
    ''' </summary>
    Dim m_bSimulate As Boolean = False
    ''' <summary>
    ''' Folder searched, top level only, for archives matching sUpdateFilenamePattern.
    ''' </summary>
    Dim m_sUpdateDir As String = IO.Path.Combine(Tools.GetApplicationPath, "Update")
    Dim m_sUpdateArchiveDir As String = IO.Path.Combine(Tools.GetApplicationPath, "Update\Archiv")

    Private Const sVersionInfoFileName As String = "VersionInfo.txt"
    Private Const sUpdateFilenamePattern As String = "sqServiceUpdate*.zip"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Runs the update in order: _kill_ files go first, since one left by an earlier run may no
    ''' longer be locked, then the detected archive is extracted into the application folder. If no
    ''' archive is found, Nothing reaches ExtractZipFile, whose own handler reports the failure
    ''' through ProblemOccured and still raises EndUpdate.
    ''' </summary>
    Public Sub BeginUpdate()

        Try
            ' Umbenannte Datei löschen, die potentiell gerade nicht verwendet wird.
            DeleteKillableFiles(Tools.GetApplicationPath)
            ExtractZipFile(DetectUpdateZip, Nothing, Tools.GetApplicationPath)
        Catch ex As Exception
            ' Only exceptions that escape ExtractZipFile's own handling land here; they go to the
            ' console and are not raised as events.
            Console.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the full path of the first file the search yields for sqServiceUpdate*.zip in the
    ''' Update folder, or Nothing when the folder is missing or that path does not exist, so only
    ''' one archive is processed per call.
    ''' </summary>
    Public Function DetectUpdateZip() As String

        Dim sFileNames As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        If IO.Directory.Exists(m_sUpdateDir) Then
            ' Update Dir vorhanden
            sFileNames = My.Computer.FileSystem.GetFiles(m_sUpdateDir, FileIO.SearchOption.SearchTopLevelOnly, sUpdateFilenamePattern)
            If sFileNames.Count > 0 Then
                ' Fileinfo holen
                m_sUpdateZip = sFileNames(0)
            End If


            If My.Computer.FileSystem.FileExists(m_sUpdateZip) Then
                Return m_sUpdateZip
            End If

        End If

        Return Nothing

    End Function


    ''' <summary>
    ''' Reads VersionInfo.txt from the archive as text, matching the entry name without regard to
    ''' case. A missing file, a missing entry and any exception all yield Nothing, so callers cannot
    ''' tell these cases apart.
    ''' </summary>
    Public Function GetUpdateVersionInfo(ByVal sArchiveFilename As String) As String

        Try
            If IO.File.Exists(sArchiveFilename) Then

                Using fs As FileStream = IO.File.OpenRead(sArchiveFilename)
                Using zf As ZipFile = New ZipFile(fs)

                ' Kein Case sensitive suchen

                If zf.FindEntry(sVersionInfoFileName, True) >= 0 Then

                    Dim zipEntry As ZipEntry = zf.GetEntry(sVersionInfoFileName)
                    Dim s As IO.Stream = zf.GetInputStream(zipEntry)

                    Dim sr = New StreamReader(s)

                    Dim sInfo As String = sr.ReadToEnd
                    sr.Close()
                    zipEntry = Nothing
                    zf.Close() ' Ensure we release resources
                    fs.Close()

                    Return sInfo

                End If
                End Using
                End Using


            End If

        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' password may be Nothing or empty for an unencrypted archive. The service is restarted after
    ''' success and after failure, but only when the StopService handler reported it as running;
    ''' EndUpdate is raised both on success and on failure.
    ''' </summary>
    Public Sub ExtractZipFile(ByVal archiveFilenameIn As String, _
     ByVal password As String, _
     ByVal outFolder As String)

        Dim fs As FileStream = Nothing
        Dim zf As ZipFile = Nothing
        Dim bServiceWasRunning As Boolean

        Try
            fs = File.OpenRead(archiveFilenameIn)
            zf = New ZipFile(fs)
            If Not String.IsNullOrEmpty(password) Then
                zf.Password = password ' AES encrypted entries are handled automatically
            End If
            m_sOutFolder = outFolder

            RaiseEvent StartUpdate(zf.Count)


            ' The StopService handler sets this flag by reference. The service is restarted only
            ' if it was running before the update.
            ' Alle Dienste stoppen
            RaiseEvent StopService(bServiceWasRunning)


            ' An entry that fails to write is reported inside UnzipFile and does not stop the
            ' loop, but an exception escaping UnzipFile jumps to the handler below and skips
            ' archiving.
            For Each zipEntry As ZipEntry In zf

                If Not zipEntry.IsFile Then
                    Continue For            ' Ignore directories
                End If

                Dim entryFileName = zipEntry.Name

                RaiseEvent UpdateStep(entryFileName)
                ' Ist die Datei zur Zeit nicht belegt, so kann sie einfach überschrieben werden.

                UnzipFile(zf, zipEntry)

            Next

            zf.Close() ' Ensure we release resources
            RaiseEvent UpdateStep("Updatedatei archivieren...")

            ' Moving the zip out of the Update folder keeps DetectUpdateZip from picking it up
            ' again; a failed move only produces a warning, and the service is still restarted.
            If Not DoArchiveUpdateFile(archiveFilenameIn) Then
                RaiseEvent ProblemOccured("Updatedatei '" & archiveFilenameIn & _
                        "' konnte nicht ins  Verzeichnis Archiv verschoben werden!")
            End If


            If bServiceWasRunning Then
                RaiseEvent StartService()
            End If

        Catch ex As Exception
            RaiseEvent ProblemOccured(ex.Message)
            If bServiceWasRunning Then
                RaiseEvent StartService()
            End If
        Finally
            If zf IsNot Nothing Then
                zf.IsStreamOwner = True ' Makes close also shut the underlying stream
                zf.Close() ' Ensure we release resources
            End If
        End Try

        RaiseEvent UpdateStep("Akutalisierung beendet.")

        RaiseEvent EndUpdate()

    End Sub

    ''' <summary>
    ''' Moves the applied archive into Update\Archiv, creating the folder when needed. A taken name
    ''' gets a counter before the extension: if sqServiceUpdate.zip and sqServiceUpdate_1.zip
    ''' already exist there, the file becomes sqServiceUpdate_2.zip. Directory.Move also moves
    ''' single files; success means the target exists afterwards, and any exception returns False.
    ''' </summary>
    Private Function DoArchiveUpdateFile(ByVal archiveFilenameIn As String) As Boolean
        Dim sPath As String = IO.Path.Combine(Tools.GetApplicationPath, "Update\Archiv")
        Try
            ' Ev Verzeichnis anlagen
            If Not IO.Directory.Exists(sPath) Then
                If IO.Directory.CreateDirectory(sPath) Is Nothing Then
                    Return False
                End If
            End If

            Dim sArchiveName As String = IO.Path.Combine(sPath, IO.Path.GetFileName(archiveFilenameIn))
            If IO.Directory.Exists(sPath) Then
                ' Dann weiterverschieben
                Dim nIndex As Integer = 0
                While IO.File.Exists(sArchiveName)
                    nIndex += 1
                    ' Es existiert das File schon
                    sArchiveName = IO.Path.Combine(sPath, IO.Path.GetFileNameWithoutExtension(archiveFilenameIn) & _
                                                   "_" & nIndex.ToString & IO.Path.GetExtension(archiveFilenameIn))

                End While
            End If

            IO.Directory.Move(archiveFilenameIn, sArchiveName)

            Return IO.File.Exists(sArchiveName)

        Catch ex As Exception
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Returns only a file name, not a path, because RenameFile expects a bare new name in the same
    ''' folder. For C:\App\a.dll the result is _kill_a.dll, or _kill_1_a.dll, _kill_2_a.dll and so
    ''' on while earlier names exist.
    ''' </summary>
    Public Shared Function CreateKillFileName(ByVal sFilepath) As String
        Dim sPath As String

        sPath = IO.Path.GetDirectoryName(sFilepath)
        Dim sFilename As String = IO.Path.GetFileName(sFilepath)
        Dim sNewName = "_kill_" & sFilename

        ' Sicher gehen, das diesr Dateiname noch nicht vergeben ist.
        Dim nIndex As Integer = 0
        The_while:
        If IO.File.Exists(IO.Path.Combine(sPath, sNewName)) Then
            'Die Datei exxistiert schon
            nIndex += 1
            sNewName = "_kill_" & nIndex.ToString & "_" & sFilename
            GoTo The_while
        End If

        Return sNewName

    End Function

    ''' <summary>
    ''' Searches Tools.GetApplicationPath recursively whatever is passed in. Each delete is tried on
    ''' its own and failures are ignored, so a file still in use stays until a later call.
    ''' </summary>
    Public Sub DeleteKillableFiles(ByVal sFilepath)

        Try
            Dim di As New IO.DirectoryInfo(Tools.GetApplicationPath)
            Dim aryFi As IO.FileInfo() = di.GetFiles("_kill_*.*", SearchOption.AllDirectories)
            Dim fi As IO.FileInfo
            For Each fi In aryFi
                Try
                    IO.File.Delete(fi.FullName)
                Catch ex As Exception
                End Try
            Next fi

        Catch ex As Exception

        End Try
    End Sub

    Public Sub Cleanup()

        Try
            DeleteKillableFiles(Tools.GetApplicationPath)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes one entry below m_sOutFolder, creating its directories. A file in use may refuse to
    ''' be overwritten yet allow renaming, so when File.Create fails the existing file is renamed to
    ''' a _kill_ name and the write is repeated. DeleteKillableFiles removes the renamed copy on a
    ''' later run.
    ''' </summary>
    Public Sub UnzipFile(ByVal zf As ZipFile, ByVal zipEntry As ZipEntry)

        Dim buffer = New Byte(4095) {} ' 4K is optimum
        Using zipStream = zf.GetInputStream(zipEntry)

        ' Manipulate the output filename here as desired.
        Dim entryFileName = zipEntry.Name
        Dim fullZipToPath = Path.Combine(m_sOutFolder, entryFileName)
        ' Entry names that resolve outside the output folder, such as ..\x.dll, are reported and
        ' skipped without writing.
        If Not IsInsideOutFolder(fullZipToPath) Then
            RaiseEvent ProblemOccured(fullZipToPath)
            Return
        End If
        Dim directoryName = Path.GetDirectoryName(fullZipToPath)
        If directoryName.Length > 0 Then
            Directory.CreateDirectory(directoryName)
        End If

        If m_bSimulate = False Then
            ' Write it
            Try
                Using streamWriter = File.Create(fullZipToPath)
                    StreamUtils.Copy(zipStream, streamWriter, buffer)
                End Using
            Catch ex As Exception
                Try
                    RaiseEvent UpdateSubStep("Datei in Verwendung: " & fullZipToPath)

                    ' Create a unique kill file name...
                    Dim sKillFilename = CreateKillFileName(fullZipToPath)
                    RaiseEvent UpdateSubStep("Umbenennen in: " & sKillFilename)
                    ' Neu umbenennen
                    My.Computer.FileSystem.RenameFile(fullZipToPath, sKillFilename)
                    ' Neu schreiben
                    Using streamWriter = File.Create(fullZipToPath)
                        StreamUtils.Copy(zipStream, streamWriter, buffer)
                    End Using
                Catch ex2 As Exception
                    RaiseEvent ProblemOccured(fullZipToPath)
                End Try
            End Try

        Else
            System.Threading.Thread.Sleep(50)  ' Simulate some work
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Compares full paths, ignoring case, against the output folder, or against the current
    ''' directory when the folder is empty. The trailing separator keeps C:\App from accepting
    ''' C:\AppOld\x.dll as inside.
    ''' </summary>
    Private Function IsInsideOutFolder(ByVal sPath As String) As Boolean
        Dim sBase As String = Path.GetFullPath(If(String.IsNullOrEmpty(m_sOutFolder), ".", m_sOutFolder))
        If Not sBase.EndsWith(Path.DirectorySeparatorChar.ToString) Then
            sBase &= Path.DirectorySeparatorChar
        End If
        Return Path.GetFullPath(sPath).StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
    End Function


End Class
