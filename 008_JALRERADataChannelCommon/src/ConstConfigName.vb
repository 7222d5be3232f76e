''' <summary>
''' Config entry names for the config file, the version, the Liefermeldung background worker, the
''' day counts for keeping archived messages, and a data-monitoring setting.
''' </summary>
Public Class ConstConfigName
  Public Const ConfigFile As String = "ConfigFile"
  Public Const Version As String = "Version"
  Public Const LiefermeldungBackgroundWorker As String = "Liefermeldung-BackgroundWorker"
  Public Const LiefermeldungArchiveKeepDayCount As String = "Liefermeldung-ArchiveKeepDayCount"
  Public Const MuseMessageArchiveKeepDayCount As String = "MuseMessageArchive-KeepDayCount"
  Public Const Zentenor3MessageArchiveKeepDayCount As String = "Zentenor3MessageArchive-KeepDayCount"
  Public Const MuseDatenueberwachung As String = "Einfache Datenüberwachung"
End Class
