''' <summary>
''' Keeps a set of tabbed request editors alongside a response text box and a browser pane.
''' NewRequestPage adds a tab holding one monospace multiline TextBox and selects it. Request reads
''' and writes the selected tab's box through CurrentRequestTextBox, which expects that box to be
''' the tab's first control. SetBrowserResponse renders XML data into the browser by applying the
''' embedded default stylesheet.
''' </summary>
Public Class RequestControl
    Public Sub NewRequestPage()
        Dim tabPage As New TabPage
        tabPage.Text = "Request"
        tabPage.Padding = New System.Windows.Forms.Padding(3)
        tabPage.UseVisualStyleBackColor = True

        Dim textBox As New TextBox
        textBox.Dock = System.Windows.Forms.DockStyle.Fill
        textBox.Location = New System.Drawing.Point(3, 3)
        textBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        textBox.Multiline = True
        textBox.ScrollBars = System.Windows.Forms.ScrollBars.Both

        ' The TextBox is the tab's only control, so it sits at index 0, where
        ' CurrentRequestTextBox looks for it.
        tabPage.Controls.Add(textBox)

        m_tabRequest.TabPages.Add(tabPage)
        ' Selecting the new tab makes Request and ClearRequest act on it straight away.
        m_tabRequest.SelectedTab = tabPage
    End Sub

    Protected Function CurrentRequestTextBox() As TextBox
        ' TryCast gives Nothing when the first control is not a TextBox, and the Request property
        ' checks for that case.
        Return TryCast(m_tabRequest.SelectedTab.Controls(0), TextBox)
    End Function

    Public Property Request() As String
        Get
            Dim requestTextBox As TextBox = CurrentRequestTextBox()

            If Not requestTextBox Is Nothing Then
                Return requestTextBox.Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            Dim requestTextBox As TextBox = CurrentRequestTextBox()

            If Not requestTextBox Is Nothing Then
                requestTextBox.Text = value
            End If
        End Set
    End Property

    Public Property Response() As String
        Get
            Return m_tbResponse.Text
        End Get
        Set(ByVal value As String)
            m_tbResponse.Text = value
        End Set
    End Property

    Public Sub ClearResponse()
        m_tbResponse.Text = ""
        m_webBrowser.DocumentText = ""
    End Sub

    Public Sub ClearRequest()
        ' Clears the selected request tab, including tabs added by NewRequestPage.
        Request = ""
    End Sub

    Private Sub SetBrowserResponse(ByVal sXmlData As String)
        Try
            Dim xslBuilder As New Text.StringBuilder
            Dim xslWriter As Xml.XmlWriter = Nothing

            Dim utf8enc As New System.Text.UTF8Encoding
            ' The stylesheet resource is turned into UTF-8 bytes so that an XmlReader can load it
            ' from a memory stream.
            Dim buffer() As Byte = utf8enc.GetBytes(My.Resources.DefaultStyleSheet)

            Dim memStream As New IO.MemoryStream(buffer)
            Dim xslReader As Xml.XmlReader = Xml.XmlReader.Create(memStream)
            Dim xslTrans As New System.Xml.Xsl.XslCompiledTransform
            xslTrans.Load(xslReader)
            Dim xmlData As New Xml.XmlDocument
            ' With no resolver, loading the data does not fetch external resources.
            xmlData.XmlResolver = Nothing

            xslWriter = Xml.XmlWriter.Create(xslBuilder)
            xmlData.LoadXml(sXmlData)
            xslTrans.Transform(xmlData, xslWriter)

            m_webBrowser.DocumentText = xslBuilder.ToString
            memStream.Close()

            xmlData = Nothing
            xslWriter.Close()
            xslReader.Close()
            xslBuilder = Nothing
        Catch ex As System.Exception
            ' Malformed XML or a failed transform leaves the browser blank, and the exception goes
            ' no further.
            m_webBrowser.DocumentText = ""
        End Try
    End Sub
End Class
