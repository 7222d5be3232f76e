Imports System.Security
Imports System.IO
Imports System.Configuration

''' <summary>
''' Shared helpers. Most methods catch their own exceptions and return a fallback ("", 0, False or
''' the type's default value) instead of throwing, so a failure often looks like an empty or zero
''' result.
''' </summary>
Public Class Tools

    Private Shared _TraceLog As Boolean
    Private Shared _ExtendedLog As Boolean

    Public Shared Property TraceLog() As Boolean
        Get
            Return _TraceLog
        End Get
        Set(ByVal value As Boolean)
            _TraceLog = value
        End Set
    End Property

    Private Declare Function GetSysColor Lib "user32.dll" _
    (ByVal nIndex As Integer) As Integer

    ''' <summary>
    ''' Splits a colour laid out as &amp;HBBGGRR, with red in the low byte. Example: &amp;H123456
    ''' gives blue &amp;H12 = 18, green &amp;H34 = 52 and red &amp;H56 = 86.
    ''' </summary>
    Public Shared Sub unRGB(ByVal nSourceColor As Integer, ByRef iRed As Integer, ByRef iGreen As Integer, ByRef iBlue As Integer)
        Dim nWorkColor As Integer
        ' System colour references are resolved first, so the division below always works on a
        ' plain RGB value.
        nWorkColor = GetRGBValue(nSourceColor)
        iBlue = Int(nWorkColor / 65536)
        nWorkColor = nWorkColor - (iBlue * 65536)
        iGreen = Int(nWorkColor / 256)
        iRed = nWorkColor - (iGreen * 256)
    End Sub

    ''' <summary>
    ''' A value with the top bit set is treated as a system colour reference, and only its low byte
    ''' is passed to GetSysColor as the index. Any other value is returned unchanged.
    ''' </summary>
    Public Shared Function GetRGBValue(ByVal Color As Integer) As Integer
        Dim lRet As Integer
        ' Check if RGB color or System color.
        If Color And &H80000000 Then
            ' System color.
            Color = Color And &HFF&
            ' Get RGB value for system color.
            lRet = GetSysColor(Color)
        Else
            ' Already RGB, just pass through.
            lRet = Color
        End If
        GetRGBValue = lRet
    End Function

    Public Shared Function ColorValueToColor(ByVal val As Integer) As System.Drawing.Color
        Dim red As Integer
        Dim green As Integer
        Dim blue As Integer
        Tools.unRGB(val, red, green, blue)
        ' FromArgb with three arguments always produces a fully opaque colour, alpha 255.
        Return System.Drawing.Color.FromArgb(red, green, blue)
    End Function

    ''' <summary>
    ''' Sums the byte lengths of the files directly in sPath, and with bRecursive those of all
    ''' subfolders as well. A missing or unreadable path yields 0. In the FileNotFoundException
    ''' branch this comes from the default return value.
    ''' </summary>
    Public Function DirectorySize(ByVal sPath As String, Optional ByVal bRecursive As Boolean = False) As Long

        Dim SumSize As Long = 0

        Try
            Dim DI As New DirectoryInfo(sPath)

            ' Process Directory Files

            For Each FI As FileInfo In DI.GetFiles
                SumSize += FI.Length
            Next

            ' Process Sub Directories Recursively
            If bRecursive Then
                For Each _DI As DirectoryInfo In DI.GetDirectories
                    ' Each recursive call has its own Try, so a failing subfolder adds 0 and the
                    ' rest of the sum is still counted.
                    SumSize += DirectorySize(_DI.FullName, True)
                Next
            End If

            Return SumSize

        Catch eFNF As FileNotFoundException

        Catch e As Exception
            Return 0

        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Deletes old files from the specified directory
    ''' </summary>
    ''' <param name="days">The amount of days before a file is considered old</param>
    ''' <remarks>Only removes files, leaves folders in the specified directory</remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Sub DeleteOldFiles(ByVal sPath As String, ByVal days As Integer)

        ' Any error, including a failed delete, ends the loop silently. Files not reached yet are
        ' kept.
        Try
            Dim theDir As New DirectoryInfo(sPath)

            'if we don't find the directory simple exit the function

            If Not Directory.Exists(sPath) Then
                Return
            End If

            ' The cutoff is local time minus days. With days = 30, a file last written 31 days ago
            ' is deleted and one written 29 days ago is kept. With days = 0, everything written
            ' before now is deleted.
            Dim dtMinDate As DateTime

            'by setting our minDate a number of days back
            'any files after this date will be ignored
            dtMinDate = Now.AddDays(-days)

            'the fuctions to find files Like "*.*"
            'is based on the DOS dir commands.  Therefore
            'deleting "*e." will remove all files with an
            'empty extension. To delete all files you must
            'use "*.*"

            For Each delFile As FileInfo In theDir.GetFiles

                'if the file date is smaller than our pass date
                'delete the file

                If delFile.LastWriteTime < dtMinDate Then
                    delFile.Delete()
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Deletes old files from the specified directory
    ''' </summary>
    ''' <param name="days">The amount of days before a file is considered old</param>
    ''' <param name="searchPattern">Pattern eg "*.*"</param>
    ''' <remarks>Only removes files, leaves folders in the specified directory</remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Sub DeleteOldFiles(ByVal sPath As String, ByVal days As Integer, ByVal searchPattern As String)

        ' Same rules as the overload above, but only files matching searchPattern are considered.
        Try
            Dim theDir As New DirectoryInfo(sPath)

            'if we don't find the directory simple exit the function

            If Not Directory.Exists(sPath) Then
                Return
            End If

            Dim dtMinDate As DateTime

            'by setting our minDate a number of days back
            'any files after this date will be ignored
            dtMinDate = Now.AddDays(-days)

            'the fuctions to find files Like "*.*"
            'is based on the DOS dir commands.  Therefore
            'deleting "*e." will remove all files with an
            'empty extension. To delete all files you must
            'use "*.*"

            For Each delFile As FileInfo In theDir.GetFiles(searchPattern)

                'if the file date is smaller than our pass date
                'delete the file

                If delFile.LastWriteTime < dtMinDate Then
                    delFile.Delete()
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the ISO 8601 week number: weeks start on Monday, and week 1 contains 4 January.
    ''' nYear receives the week-based year, which can differ from the calendar year around New Year.
    ''' Returns 0 if the date cannot be converted.
    ''' </summary>
    Public Shared Function DateToWeek(Optional ByRef nYear As Long = 0, Optional ByVal dDate As Object = Nothing) As Byte
        Try
            If IsNothing(dDate) Then
                dDate = Now
            Else
                dDate = CDate(dDate)
            End If

            ' The Mondays of week 1 of this year and of next year bound the weeks that belong to
            ' this year.
            Dim nWeekFirstdayYear As Date = CalendarWeek(1, dDate.Year)
            Dim nWeekFirstdayNextYear As Date = CalendarWeek(1, dDate.Year + 1)

            ' Late December days on or after next year's week-1 Monday are week 1 of the following
            ' year.
            If dDate >= nWeekFirstdayNextYear Then
                nYear = dDate.Year + 1
                Return 1
            End If

            ' Early January days before this year's week-1 Monday belong to the last week of the
            ' previous year. 28 December always falls in that last week, so its week number, 52 or
            ' 53, is used.
            If dDate < nWeekFirstdayYear Then
                nYear = dDate.Year - 1
                Return DatePart(DateInterval.WeekOfYear, New Date(dDate.Year - 1, 12, 28), FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays)
            End If

            nYear = dDate.Year

            ' Example: a date 10 days after the week-1 Monday gives 10 \ 7 + 1 = 2.
            Return ((dDate.Subtract(nWeekFirstdayYear).Days \ 7) + 1)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Monday of week nWeek of nYear. 4 January always lies in week 1. Week numbers
    ''' past the year's end keep counting on, and nWeek = 0 gives the Monday before week 1. An
    ''' invalid year returns Date's default value.
    ''' </summary>
    Public Shared Function CalendarWeek(ByVal nWeek As Integer, ByVal nYear As Integer) As Date
        Try
            Dim d1 As Date = New Date(nYear, 1, 4)

            ' Maps DayOfWeek (Sunday = 0) to 1..7 with Monday = 1. Example: if 4 January is a
            ' Thursday, (4 + 6) Mod 7 + 1 = 4, so AddDays(1 - 4) steps back 3 days to Monday.
            Dim nDelta As Integer = (d1.DayOfWeek + 6) Mod 7 + 1

            CalendarWeek = d1.AddDays(1 - nDelta).AddDays((nWeek - 1) * 7)
        Catch ex As Exception
        End Try
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Runs the garbage collection
    ''' </summary>
    ''' <remarks>ApplicationCaller Steuerung: GarbageCollection (certain expressive options) to automatically free memory</remarks>
    ''' ----------------------------------------------------------------------------------------------------------------
    Public Shared Sub RunGC()

        ' Runs only when Options.AutoStartGC is set. Any exception ends the sequence silently.
        Try
            If Options.AutoStartGC Then
                GC.Collect()    ' verhindert dass Heap aufgeblasen wird, wirkt sich nicht auf die OS-HandlesCount aus

                If Options.BruteForceGC Then
                    ' Die .NET-Garbage-Collection im Vorfeld auf "maximale bereinigung" laufen lassen, um NICHT aktive .NET-Fragmente sofort zu bereinigen.

                    ' Garbage Collection in diesem Programm wird über die Options gesteuert
                    GC.Collect(3)    ' verhindert Aufblähen des Working set
                    GC.Collect(2)    ' verhindert Aufblähen des Working set
                    GC.Collect(1)    ' verhindert Aufblähen des Working set
                    GC.Collect(0)    ' verhindert Aufblähen des Working set
                    GC.Collect(1)    ' verhindert Aufblähen des Working set
                    GC.Collect(2)    ' verhindert Aufblähen des Working set
                    GC.Collect(3)    ' verhindert Aufblähen des Working set
                    GC.Collect()    ' verhindert Aufblähen des Working set
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    Public Shared Function GetApplicationPath() As String
        ' This is the folder of the assembly containing this code, which need not be the folder of
        ' the running executable.
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' Opens the file specified in pFile with the given FileMode mode and writes pDATA into it.
    ''' </summary>
    ''' <param name="pFile">name of file to be saved (full path)</param>
    ''' <param name="pDATA">content of file to be saved</param>
    ''' <param name="pMode">mode in which the file shall be opened</param>
    ''' <returns>True if successful, FALSELSE</returns>
    ''' <remarks></remarks>
    Public Shared Function SaveFile(ByVal pFile As String, ByRef pDATA As String, Optional pMode As FileMode = FileMode.Create) As Boolean
        ' Encoding.Default is the system ANSI code page, and LoadFile uses the same default. With
        ' FileMode.Open or OpenOrCreate, existing bytes beyond the new content's length stay in
        ' the file. FileShare.None keeps others out while writing.
        Dim iOUT As FileStream = Nothing
        Try
            iOUT = New FileStream(pFile, pMode, FileAccess.Write, FileShare.None)
            Dim byteContent() As Byte = System.Text.Encoding.Default.GetBytes(pDATA)
            iOUT.Write(byteContent, 0, byteContent.Length)
            Return True
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            Return False
        Finally
            ' Runs on success and on failure, so the handle is released either way.
            If iOUT IsNot Nothing Then iOUT.Close()
        End Try
    End Function

    ''' <summary>
    ''' Opens the file specified in pFile and returns it as a string
    ''' </summary>
    ''' <param name="pFile">name of file to be read (full path)</param>
    ''' <param name="MaxLen">Maximum length of the file</param>
    ''' <returns>content of the file</returns>
    ''' <remarks></remarks>
    Public Shared Function LoadFile(ByVal pFile As String, Optional ByVal MaxLen As Long = 0, Optional sEncoding As String = "") As String
        ' MaxLen = 0 reads the whole file. An empty file returns "". An unknown encoding name, or
        ' any read error, is logged and returns "".
        Dim retString As String = ""
        Dim iIn As FileStream = Nothing
        Try
            Dim enc As Text.Encoding = Text.Encoding.Default
            If sEncoding <> "" Then
                enc = Text.Encoding.GetEncoding(sEncoding)
            End If

            iIn = New FileStream(pFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            retString = ""
            If MaxLen = 0 Then MaxLen = iIn.Length

            ' The buffer is MaxLen bytes and is decoded in full. If the file is shorter than
            ' MaxLen, the result ends in NUL characters. A cut inside a multi-byte character
            ' decodes as a replacement character.
            Dim byteContent(MaxLen - 1) As Byte
            Dim count As Long = iIn.Read(byteContent, 0, MaxLen)

            retString = enc.GetString(byteContent)
            ReDim byteContent(0)
            byteContent = Nothing

        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        Finally
            If iIn IsNot Nothing Then
                iIn.Close()
                iIn = Nothing
            End If
        End Try
        Return retString

    End Function

    ''' <summary>
    ''' Moves the file into sArchiveDir and creates the folder if needed. On a name clash,
    ''' "report.txt" becomes "report_1.txt", then "report_2.txt" and so on. Returns whether the
    ''' target exists afterwards. Errors are logged and return False.
    ''' </summary>
    Public Shared Function ArchiveFile(ByVal srcFilePath As String, ByVal sArchiveDir As String) As Boolean
        Try
            If Not System.IO.Directory.Exists(sArchiveDir) Then
                If System.IO.Directory.CreateDirectory(sArchiveDir) Is Nothing Then Return False
            End If

            Dim sNewFilePath As String = System.IO.Path.Combine(sArchiveDir, System.IO.Path.GetFileName(srcFilePath))
            If System.IO.Directory.Exists(sArchiveDir) Then
                Dim counter As Integer = 0
                Do While System.IO.File.Exists(sNewFilePath)
                    counter += 1
                    sNewFilePath = System.IO.Path.Combine(sArchiveDir, System.IO.Path.GetFileNameWithoutExtension(srcFilePath) & "_" & counter.ToString() & System.IO.Path.GetExtension(srcFilePath))
                Loop
            End If

            System.IO.File.Move(srcFilePath, sNewFilePath)

            Return System.IO.File.Exists(sNewFilePath)
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Falls back to the machine name when DNS returns an empty name. On error it logs and returns
    ''' "".
    ''' </summary>
    Public Shared Function HostName() As String
        HostName = ""
        Try
            HostName = System.Net.Dns.GetHostName()
            If HostName = "" Then HostName = System.Environment.MachineName

        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Function

    ''' <summary>
    ''' Returns the first IPv4 address in the order DNS lists them, skipping IPv6 addresses. Returns
    ''' "" if none is found or on error.
    ''' </summary>
    Public Shared Function IPAddress() As String
        IPAddress = ""
        Try
            Dim arrIP As System.Net.IPAddress() = System.Net.Dns.GetHostEntry(HostName()).AddressList
            Dim ipAd As System.Net.IPAddress

            For Each ipAd In arrIP
                If ipAd.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    IPAddress = ipAd.ToString()
                    Exit For
                End If
            Next

        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
    End Function

    ''' <summary>
    ''' General function to send a http webrequest
    ''' </summary>
    ''' <param name="sMethod">POST/GET/etc.</param>
    ''' <param name="url">HTTP-url</param>
    ''' <param name="data">the data, posted into the request stream</param>
    ''' <param name="response">the formatted xml response, returned by the server</param>
    ''' <param name="statusDescription">an eventual error occured while the request was handled</param>
    ''' <remarks></remarks>
    Public Shared Sub SendToServer(ByVal sMethod As String, ByVal url As String, ByVal data As String, ByRef response As String, ByRef statusDescription As String, ByVal sUserAgent As String, Optional ByVal nTimeout As Integer = 0)
        ' Only the exact, case-sensitive method "POST" sends a body; other methods send
        ' ContentLength 0. nTimeout is in milliseconds, and 0 keeps the default. On success,
        ' statusDescription holds the server's text and response holds the indented XML, or the
        ' raw text if it is not XML. On any exception, including error statuses raised by
        ' GetResponse, statusDescription holds the exception message and response is left
        ' unchanged.
        Dim rStream As Stream = Nothing
        Dim rHttpWebResponse As System.Net.HttpWebResponse = Nothing
        Dim sResponse As String
        Dim nContentLen As Long = 0

        Try
            ' Encode the url query as Latin-1 or UTF8 - we only get a system error "The remote name could not be resolved when invalid characters are used.
            url = EncodeUrl(url)
            ' Only http and https URLs give an HttpWebRequest. Other schemes fail here and end in
            ' the Catch.
            Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
            Dim byteArray() As Byte

            If sMethod = "POST" Then
                ' The length is taken after the line-ending change and encoding, so it matches the
                ' bytes written: "a" & vbCrLf & "b" becomes 3 bytes.
                data = data.Replace(vbCrLf, vbLf)

                byteArray = System.Text.Encoding.UTF8.GetBytes(data)
                nContentLen = byteArray.Length
            End If

            request.Method = sMethod
            request.ContentType = "text/xml"
            request.ContentLength = nContentLen
            request.UserAgent = sUserAgent

            If nTimeout > 0 Then
                request.Timeout = nTimeout
            End If

            If sMethod = "POST" Then
                request.GetRequestStream.Write(byteArray, 0, byteArray.Length)
                request.GetRequestStream.Close()
            End If

            rHttpWebResponse = request.GetResponse  'HTTP response message is now an internet stream
            rStream = rHttpWebResponse.GetResponseStream
            statusDescription = rHttpWebResponse.StatusDescription 'StatusDescription represents server response ("OK" = everything is ok)

            Using reader As New StreamReader(rStream, System.Text.Encoding.UTF8)
                sResponse = reader.ReadToEnd
                reader.Close()
            End Using

            response = formatXML(sResponse)
            Return

        Catch e As Exception
            statusDescription = e.Message
            If TypeOf e Is System.Net.WebException AndAlso CType(e, System.Net.WebException).Response IsNot Nothing Then
                CType(e, System.Net.WebException).Response.Close()
            End If

        Finally
            If Not rStream Is Nothing Then rStream.Close()

        End Try

    End Sub

    ''' <summary>
    ''' If the url or invalid characters are used it is necessarry to encode the query parameter values in the ansi code page.
    ''' </summary>
    ''' <param name="url">Http query string</param>
    ''' <returns>Http query string with encoded query</returns>
    ''' <remarks></remarks>
    Public Shared Function EncodeUrl(ByVal url As String) As String
        ' Keys are kept as they are, and each value is URL-encoded as UTF-8. Example: "n=a b"
        ' becomes "n=a+b". Values must arrive unencoded, because "%20" would become "%2520". Every
        ' pair must contain "=", otherwise Substring throws.
        Dim urlsplit As String() = url.Split(New Char() {"?"c}, 2)
        If urlsplit.Length > 1 Then

            Dim query As String() = urlsplit(1).Split("&")

            For i As Integer = 0 To query.Length - 1
                Dim currentpair = query(i)
                Dim key = currentpair.Split("=")(0)
                ' Everything after the first "=" is the value, so a value may itself contain "=".
                Dim value = currentpair.Substring(key.Length + 1)
                value = System.Web.HttpUtility.UrlEncode(value)
                query(i) = key & "=" & value
            Next

            url = urlsplit(0) & "?" & String.Join("&", query)
        End If

        Return url
    End Function

    ''' <summary>
    ''' Formats the xml response.
    ''' </summary>
    ''' <param name="sOrigXml">The response of a http post.</param>
    ''' <returns>The formatted xml response.</returns>
    ''' <remarks>If the xml is invalid the cleartext is beeing returned.</remarks>
    Public Shared Function formatXML(ByVal sOrigXml As String) As String
        Dim xmlTextWriter As Xml.XmlTextWriter = Nothing
        Dim stringBuilder As New System.Text.StringBuilder()

        Try
            Dim xmlDocument As New System.Xml.XmlDocument()
            ' No resolver, so DTDs and external entities are not fetched while parsing.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(sOrigXml)

            Dim stringWriter As New StringWriter(stringBuilder)
            xmlTextWriter = New Xml.XmlTextWriter(stringWriter)

            xmlTextWriter.Formatting = Xml.Formatting.Indented
            xmlDocument.WriteTo(xmlTextWriter)
        Catch
            ' Invalid input, including an empty string, is returned unchanged.
            Return sOrigXml

        Finally
            If xmlTextWriter IsNot Nothing Then
                xmlTextWriter.Close()
            End If
        End Try

        Return stringBuilder.ToString()
    End Function

    ''' <summary>
    ''' Gets the current version of the application-assembly.
    ''' </summary>
    Public Shared Function GetApplicationVersion() As String
        Return My.Application.Info.Version.ToString()
    End Function

    ''' <summary>
    ''' Checks whether a version is older than another version.
    ''' </summary>
    ''' <param name="sVersion">The version you want to test.</param>
    ''' <param name="sCompareVersion">The version to compare it to.</param>
    ''' <returns>Boolean - WAHR (sversion is older) or FALSCH (sversion is newer or same) </returns>
    Public Shared Function IsVersionTooOld(ByVal sVersion As String, ByVal sCompareVersion As String) As Boolean
        ' Fields are compared as numbers, not text, so a minor of 10 counts as newer than a minor
        ' of 9. Val turns a non-numeric field into 0. Equal versions return False.
        Dim version1Major As Integer = Val(FuncGlobConvert.MP(sVersion, ".", 1, CompareMethod.Binary))
        Dim version1Minor As Integer = Val(FuncGlobConvert.MP(sVersion, ".", 2, CompareMethod.Binary))
        Dim version1Build As Integer = Val(FuncGlobConvert.MP(sVersion, ".", 3, CompareMethod.Binary))
        Dim version1Revision As Integer = Val(FuncGlobConvert.MP(sVersion, ".", 4, CompareMethod.Binary))

        Dim version2Major As Integer = Val(FuncGlobConvert.MP(sCompareVersion, ".", 1, CompareMethod.Binary))
        Dim version2Minor As Integer = Val(FuncGlobConvert.MP(sCompareVersion, ".", 2, CompareMethod.Binary))
        Dim version2Build As Integer = Val(FuncGlobConvert.MP(sCompareVersion, ".", 3, CompareMethod.Binary))
        Dim version2Revision As Integer = Val(FuncGlobConvert.MP(sCompareVersion, ".", 4, CompareMethod.Binary))

        If version1Major < version2Major Then
            Return True
        ElseIf version1Minor < version2Minor AndAlso version1Major = version2Major Then
            Return True
        ElseIf version1Build < version2Build AndAlso version1Minor = version2Minor AndAlso version1Major = version2Major Then
            Return True
        ElseIf version1Revision < version2Revision AndAlso version1Build = version2Build AndAlso version1Minor = version2Minor AndAlso version1Major = version2Major Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks whether a version is older than another version or if a given version is older than a minimum version.
    ''' </summary>
    ''' <param name="sVersion">The version you want to test.</param>
    ''' <param name="sCompareVersion">The version to compare it to.</param>
    ''' <param name="sMinimumVersion">The minimum version.</param>
    ''' <returns>Boolean - WAHR (sversion is too old) or FALSCH (sversion is newer than sMinimumVersion or sversion is newer or same as sCompareVersion) </returns>
    Public Shared Function IsVersionTooOld(ByVal sVersion As String, ByVal sCompareVersion As String, ByVal sMinimumVersion As String, Optional ByRef bMinimumVersion As Boolean = False) As Boolean
        ' bMinimumVersion reports whether sVersion reaches sMinimumVersion. Below the minimum, the
        ' result is True without looking at sCompareVersion. Example: 2.1 with minimum 2.0 and
        ' compare 2.3 gives True, with bMinimumVersion True.
        bMinimumVersion = Not IsVersionTooOld(sVersion, sMinimumVersion)
        If bMinimumVersion Then Return IsVersionTooOld(sVersion, sCompareVersion) Else Return True
    End Function

    ''' <summary>
    ''' Changes the current directory for the process to the program path.
    ''' </summary>
    Public Shared Sub SetCurrentDirectoryToProgramPath()
        ' ChDir changes the current directory for the whole process and all its threads. The path
        ' is this assembly's folder.
        ChDir(Path.GetFullPath(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)))
    End Sub

    ''' <summary>
    ''' Read Application setting value from App.config/Web.config Appsettings section.
    ''' </summary>
    ''' <param name="sSetting">The name of the key(setting).</param>
    ''' <param name="sDefaultValue">The value to return in the case of an exception or that a configuration section was not found.</param>
    ''' <returns>the value of the key or defaultValue</returns>
    ''' <remarks>
    ''' In contrast to System.Configuration.ConfigurationManager.AppSettings(key) this function does not throw an exception.
    ''' </remarks>
    Public Shared Function GetAppSetting(sSetting As String, Optional ByVal sDefaultValue As String = "") As String
        ' Only a missing key returns the default. A key present with an empty value returns "".
        ' Configuration errors also return the default.
        Try
            Dim sSettingValue As String = ConfigurationManager.AppSettings(sSetting)
            If sSettingValue IsNot Nothing Then
                Return sSettingValue
            Else
                Return sDefaultValue
            End If
        Catch ex As Exception ' kann wegen korruptem Webconfig fehschlagen
            Return sDefaultValue
        End Try
    End Function

    Public Shared Property ExtendedLog() As Boolean
        Get
            Return _ExtendedLog
        End Get
        Set(ByVal value As Boolean)
            _ExtendedLog = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the xpath node's innertext from xmlfile or optionally from xmldocument if provided.
    ''' </summary>
    ''' <param name="sXPath">The xpath to the node.</param>
    ''' <param name="sXmlFileName">If the xmldocument is not already provided the xml file must be specified.</param>
    ''' <param name="xmlDocument">Advanced users can pass the XmlDocument.</param>
    ''' <param name="sDelimiterForMultipleNodes">A delimiter for the content of multiple nodes can be optionally set.</param>
    ''' <param name="bIgnoreCase">Ignore case checking if required.</param>
    ''' <returns>A string which contains the innertext of the nodes delimited by a delimiter.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetXPathInnerTextFromXmlFile(ByVal sXPath As String, Optional ByVal sXmlFileName As String = "", Optional ByRef xmlDocument As System.Xml.XmlDocument = Nothing, Optional ByVal sDelimiterForMultipleNodes As String = "", Optional ByVal bIgnoreCase As Boolean = True) As String
        ' A file name replaces the caller's xmlDocument through ByRef. With neither a file nor a
        ' document, the result is "". Any error also gives "", the same as no match.
        Dim sInnerText As String = ""
        Dim xmlNodeList As System.Xml.XmlNodeList

        Try
            If Len(sXmlFileName) > 0 Then
                xmlDocument = New System.Xml.XmlDocument()
                xmlDocument.XmlResolver = Nothing
                xmlDocument.Load(sXmlFileName)
            End If

            ' The caller's document is replaced by a lowercased copy, and the returned text is
            ' lowercase. String literals inside the XPath are lowercased too.
            If bIgnoreCase Then
                sXPath = sXPath.ToLower()
                xmlDocument.LoadXml(xmlDocument.OuterXml.ToLower())
            End If

            xmlNodeList = xmlDocument.SelectNodes(sXPath)

            If xmlNodeList.Count > 0 Then
                For Each xmlNode As System.Xml.XmlNode In xmlNodeList
                    ' The delimiter follows every node and the trailing one is removed afterwards:
                    ' "a" and "b" with ";" give "a;b".
                    sInnerText = sInnerText & xmlNode.InnerText & sDelimiterForMultipleNodes
                Next

                If Len(sDelimiterForMultipleNodes) > 0 AndAlso Len(sInnerText) > 0 Then
                    sInnerText = sInnerText.Remove(sInnerText.Length - sDelimiterForMultipleNodes.Length)
                End If
            End If
        Catch ex As Exception
            sInnerText = ""
        End Try

        Return sInnerText
    End Function
End Class
