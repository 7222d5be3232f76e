' Declares the members an extension implements: setup from a ZENTENOR3AddOn and handling of
' XmlDocument messages.
Imports System.Xml

Public Interface IA3Extension
    Sub Init(addon As ZENTENOR3AddOn)
    Sub HandleMessage(xmldoc As Xml.XmlDocument)
End Interface
