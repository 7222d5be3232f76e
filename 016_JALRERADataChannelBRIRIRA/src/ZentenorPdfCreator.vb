' Produces a PDF for one document number by driving the external program mwi.exe. WriteConfigFile
' writes an XML request naming the Lieferstelle, the Abgangsbelegnummer and the target PDF path.
' RunZENTENOR starts mwi.exe with that config file without waiting for it, and ExistsPdfFile and
' EncodePdfFile later find the PDF and return it as Base64. Both file names are built from the PDF
' folder, the document number with invalid file name characters replaced, and the "agb" suffix.
' ExistsConfigFile can treat a config file older than ValidityPeriod seconds as expired.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports JALRERA.Common

Public Class ZentenorPdfCreator
    Private m_zentenorExePath As String
    Private m_sLsKurz As String
    Private m_sBelegNr As String
    Private m_sCleanBelegNr As String
    Private m_sPdfDir As String
    ''' <summary>
    ''' Suffix shared by the PDF and config file names.
    ''' </summary>
    Private m_sPdfTypeKurz As String = "agb"
    Private _Zentenor3DbSection As String
    ''' <summary>
    ''' Age limit in seconds for the config file; a negative value disables expiry.
    ''' </summary>
    Private _ValidityPeriod As Integer


    Public Sub New(zentenorExePath As String, pdfDir As String, lsKurz As String, belegNr As String)
        m_zentenorExePath = zentenorExePath
        m_sLsKurz = lsKurz
        m_sBelegNr = belegNr
        m_sPdfDir = pdfDir
        ' File names use the cleaned number, while the config content keeps the raw one.
        m_sCleanBelegNr = CleanBelegNr(belegNr)
    End Sub

    Public Property Zentenor3DbSection() As String
        Get
            Return _Zentenor3DbSection
        End Get
        Set(ByVal Value As String)
            _Zentenor3DbSection = Value
        End Set
    End Property

    Public Property ValidityPeriod() As Integer
        Get
            Return _ValidityPeriod
        End Get
        Set(ByVal Value As Integer)
            _ValidityPeriod = Value
        End Set
    End Property


    ''' <summary>
    ''' Without the time check this only reports existence. With it, an expired file is deleted and
    ''' False returned, but if the delete fails, True is returned and msg explains why. msg is set
    ''' only for an expired file.
    ''' </summary>
    Public Function ExistsConfigFile(ByRef msg As String, ByVal withTimePeriod As Boolean) As Boolean
        Dim bExist As Boolean = File.Exists(ConfigFileName())

        If withTimePeriod Then
            If bExist Then
                If ConfigFileOutOfDate() Then
                    Try
                        msg = "CFG-Datei gelöscht, da OutOfDate"
                        System.IO.File.Delete(ConfigFileName())
                    Catch ex As IO.IOException
                        msg = "Das Löschen der Konfigurationsdatei war nicht möglich: " + ex.Message
                        Return True
                    End Try

                    Return False

                Else
                    Return True
                End If
            Else
                Return False
            End If
        Else
            Return bExist
        End If
    End Function


    Private Function ConfigFileOutOfDate() As Boolean
        Dim ConfigFileCreationTime As DateTime = File.GetCreationTime(ConfigFileName())
        ' With ValidityPeriod 300, a file created 400 seconds ago is out of date; the age comes
        ' from the file's creation time.
        If (DateTime.Now.Subtract(ConfigFileCreationTime).TotalSeconds > Me.ValidityPeriod) AndAlso (Me.ValidityPeriod >= 0) Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function ExistsPdfFile() As Boolean
        Return File.Exists(DestPdfFile())
    End Function

    Public Overridable Function DestPdfFile() As String
        ' For PDF folder C:\pdf and number A/1 this gives C:\pdf\A-1-agb.pdf.
        Return String.Format("{0}-{1}.pdf", Path.Combine(m_sPdfDir, m_sCleanBelegNr), m_sPdfTypeKurz)
    End Function

    Public Overridable Function ConfigFileName() As String
        Return String.Format("{0}-{1}.cfg", Path.Combine(m_sPdfDir, m_sCleanBelegNr), m_sPdfTypeKurz)
    End Function

    Public Function CleanBelegNr(sBelegNr As String) As String
        Try
            ' Builds a character class of all file name characters invalid on this platform, and
            ' each one is replaced by a dash below; on error the number is returned unchanged.
            Dim invalidsRegStr As String = String.Format("[{0}]", Regex.Escape(New String(Path.GetInvalidFileNameChars())))
            Dim removeInvalidChars As Regex = New Regex(invalidsRegStr, RegexOptions.Compiled Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)

            Return removeInvalidChars.Replace(sBelegNr, "-")
        Catch ex As Exception
            Log.[Error](ex, LogHelpers.CurrentMethod(), "")
            Return sBelegNr
        End Try
    End Function

    Public Function WriteConfigFile() As Boolean
        Try
            Dim sTemp As String = <Request>
                                      <Type>DruckeAbgangsbeleg</Type>
                                      <ID>
                                          <Key>Lieferstelle</Key>
                                          <Value>{0}</Value>
                                      </ID>
                                      <ID>
                                          <Key>Abgangsbelegnummer</Key>
                                          <Value>{1}</Value>
                                      </ID>
                                      <ID>
                                          <Key>Dateiname</Key>
                                          <Value>{2}</Value>
                                      </ID>
                                  </Request>.ToString()

            ' SecurityElement.Escape replaces XML special characters in each value so they cannot
            ' break the request.
            Dim sConfig As String = String.Format(sTemp, System.Security.SecurityElement.Escape(m_sLsKurz), System.Security.SecurityElement.Escape(m_sBelegNr), System.Security.SecurityElement.Escape(DestPdfFile()))

            Dim sCfgFile As String = ConfigFileName()
            Dim sCfgDir As String = Path.GetDirectoryName(sCfgFile)

            If Not Directory.Exists(sCfgDir) Then
                Directory.CreateDirectory(sCfgDir)
            End If

            ' Overwrites any existing config file, prefixed with an XML declaration.
            My.Computer.FileSystem.WriteAllText(sCfgFile, "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & sConfig, False)

            ' Success is judged by the file being present afterwards.
            Return File.Exists(sCfgFile)
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try

        Return False
    End Function

    Public Function RunZENTENOR() As Boolean
        Try
            Dim myProcess As New Process()
            ' Returns True once the process starts; the PDF appears later, so callers must check
            ' ExistsPdfFile.
            Dim zentenorProcessStartInfo As ProcessStartInfo = New ProcessStartInfo() With {.UseShellExecute = True, .WorkingDirectory = Path.GetDirectoryName(m_zentenorExePath), .FileName = "mwi.exe", .Arguments = String.Format(" /plan:BY_CFGFILE /cfgfile:""{0}""", ConfigFileName()), .CreateNoWindow = False, .LoadUserProfile = False}
            Process.Start(zentenorProcessStartInfo)
            Return True
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Example arguments with debug on and section X: " /plan:BY_CFGFILE /cfgfile:"&lt;cfg&gt;"
    ''' /pbdebug /DbSection:X".
    ''' </summary>
    Public Function RunZENTENOR(ByVal bDebug As Boolean) As Boolean
        Dim pbdebugStr As String = " /plan:BY_CFGFILE /cfgfile:""{0}"""
        Dim pbdebugStrWithPbsDebug As String = " /pbdebug"
        Dim pbdebugStrWithDBSection As String = " /DbSection:{0}"
        Try
            Dim myProcess As New Process()
            Dim zentenorProcessStartInfo As ProcessStartInfo = New ProcessStartInfo() With {.UseShellExecute = True, .WorkingDirectory = Path.GetDirectoryName(m_zentenorExePath), .FileName = "mwi.exe"}
            Dim sTmp As String

            If bDebug = True Then
                ' The first Format fills the config path, so the {0} appended for the DbSection is
                ' filled by the second Format.
                sTmp = String.Format(pbdebugStr + pbdebugStrWithPbsDebug, ConfigFileName())
            Else
                sTmp = String.Format(pbdebugStr, ConfigFileName())
            End If

            ' In Visual Basic an unset section of Nothing compares equal to an empty string, so no
            ' DbSection argument is added.
            If Zentenor3DbSection <> "" Then
                sTmp = String.Format(sTmp + pbdebugStrWithDBSection, Zentenor3DbSection)
            End If
            zentenorProcessStartInfo.Arguments = sTmp
            zentenorProcessStartInfo.CreateNoWindow = False
            zentenorProcessStartInfo.LoadUserProfile = False

            Process.Start(zentenorProcessStartInfo)
            Return True
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try
        Return False
    End Function

    Public Function EncodePdfFile() As String
        Dim sRet As String = ""

        Dim sPdfFile As String = DestPdfFile()
        Dim btPdf As Byte() = Nothing

        Try
            If File.Exists(sPdfFile) Then
                Dim lBytesRead As Long
                Using pdfFile As FileStream = New FileStream(sPdfFile, FileMode.Open, FileAccess.Read)
                    ' ReDim allocates Length + 1 bytes, and only the bytes actually read are
                    ' encoded; a missing or empty file yields an empty string.
                    ReDim btPdf(CInt(pdfFile.Length))
                    lBytesRead = pdfFile.Read(btPdf, 0, CInt(pdfFile.Length))
                End Using

                If 0 < lBytesRead Then
                    sRet = Convert.ToBase64String(btPdf, 0, CInt(lBytesRead))
                End If
            End If
        Catch ex As Exception
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
        End Try

        Return sRet
    End Function
End Class
