' A Windows Forms page for composing requests and sending them to local service endpoints. At
' construction it fills the URL box from the port configuration and the template box from files
' under XmlTemplates. Choosing a template loads its text into RequestControl1's request. The send
' button hands the chosen method, URL, request, response and status text to Tools.SendToServer,
' and the clear buttons empty the request or the response.
Imports System.IO
Imports JALRERA.Common
Imports System.Collections
Imports System.ComponentModel

Public Class RequestPage

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen unter dem InitializeComponent()-Aufruf hinzu.
        InitUrls()
        InitTemplates()
    End Sub

    Private Sub InitUrls()
        Try
            With New SqDataChannelConfig
                ' URLs zur Auswahl vorbereiten
                .GetHostPorts("MUSEService").ForEach(Function(sPort) m_cbUrls.Items.Add("http://localhost:" & sPort & "/MUSEService/Message"))
                .GetHostPorts("ZENTENOR3Service").ForEach(Function(sPort) m_cbUrls.Items.Add("http://localhost:" & sPort & "/ZENTENOR3Service/Message"))
                ' Partner lookups add URLs for the first named service, so the two calls mirror
                ' the host entries above.
                .GetPartnerPorts("ZENTENOR3Service", "MUSEService").ForEach(Function(sPort) m_cbUrls.Items.Add("http://localhost:" & sPort & "/ZENTENOR3Service/Message"))
                .GetPartnerPorts("MUSEService", "ZENTENOR3Service").ForEach(Function(sPort) m_cbUrls.Items.Add("http://localhost:" & sPort & "/MUSEService/Message"))
                If m_cbUrls.Items.Count = 0 Then
                    m_cbUrls.Items.Add("http://localhost:8000/MUSEService/Message")
                    m_cbUrls.Items.Add("http://localhost:8001/ZENTENOR3Service/Message")
                End If
                ' The fallback above keeps the list non-empty, so index 0 exists. If any config
                ' read throws, the handler below adds the fallback, selects the first entry and
                ' reports the error.
                m_cbUrls.SelectedIndex = 0
            End With
        Catch ex As Exception
            ' If the exception comes after some URLs were added, that partial list is kept and no
            ' fallback is added.
            If m_cbUrls.Items.Count = 0 Then
                m_cbUrls.Items.Add("http://localhost:8000/MUSEService/Message")
                m_cbUrls.Items.Add("http://localhost:8001/ZENTENOR3Service/Message")
            End If
            m_cbUrls.SelectedIndex = 0
            MessageBox.Show("Fehler beim Lesen der Port-Konfiguration!" & vbCrLf & vbCrLf & ex.Message, "JALRERA.MsgSender")
        End Try
    End Sub

    Private Sub InitTemplates()

        Try
            m_cbTemplates.DisplayMember = "Value"
            ' The relative path is resolved against the current working directory, and only files
            ' one folder below XmlTemplates are listed.
            For Each sFolder As String In IO.Directory.GetDirectories("XmlTemplates")
                For Each sFile As String In IO.Directory.GetFiles(sFolder)
                    ' The key holds the file path and the value holds the display text, so
                    ' XmlTemplates\Orders\a.xml is shown as "a (Orders)".
                    m_cbTemplates.Items.Add(New DictionaryEntry(sFile, Path.GetFileNameWithoutExtension(sFile) & " (" & Replace(sFolder, "XmlTemplates\", "") & ")"))
                Next
            Next
            ' Setting Sorted after filling orders the entries alphabetically by their display
            ' text.
            m_cbTemplates.Sorted = True

        Catch ex As Exception
        End Try
    End Sub


    Private Sub m_cbTemplates_SelectedValueChanged(sender As Object, e As EventArgs) Handles m_cbTemplates.SelectedValueChanged
        Try
            ' SelectedItem is late-bound here, and Key gives the file path stored by
            ' InitTemplates.
            RequestControl1.Request = IO.File.ReadAllText(m_cbTemplates.SelectedItem.Key)
        Catch ex As Exception
            MessageBox.Show(Me, "Fehler beim Laden der Vorlage """ & m_cbTemplates.SelectedItem.Value & """!" & vbCrLf & vbCrLf & ex.Message, "JALRERA.MsgSender")
        End Try
    End Sub

    Private Sub btAddRequest_Click(sender As Object, e As EventArgs) Handles btAddRequestPage.Click
        RequestControl1.NewRequestPage()
    End Sub

    Private Sub m_btSend_Click(sender As Object, e As EventArgs) Handles m_btSend.Click
        Tools.SendToServer(m_cbMethod.Text, m_cbUrls.Text, RequestControl1.Request, RequestControl1.Response, m_tbRespenseStatus.Text, "JALRERA.Message.Sender", 0)
    End Sub

    Private Sub btClearRequest_Click(sender As Object, e As EventArgs) Handles btClearRequest.Click
        RequestControl1.Request = ""
    End Sub

    Private Sub btClearResult_Click(sender As Object, e As EventArgs) Handles btClearResult.Click
        RequestControl1.Response = ""
    End Sub
End Class
