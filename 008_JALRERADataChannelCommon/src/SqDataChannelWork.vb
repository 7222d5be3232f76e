' Abstract, disposable unit of work that processes an XML document and reports success.
Imports System.Xml
Public MustInherit Class SqDataChannelWork
    Implements IDisposable

    Public MustOverride Function Work(ByVal xmldoc As XmlDocument) As Boolean

    Public MustOverride Sub Dispose() Implements IDisposable.Dispose
End Class
