' Runs the plugin service as a console test. Main sends log output to the console and a log file,
' opens the service host and shares one PluginManager and ServiceInfo with SqServiceApi. It then
' drives the plugins through Init, LoadPlugins, InitPlugins and Run, and waits forever. When the
' wait ends, the Finally block stops and unloads the plugins. The other routines repeat that start
' and stop order in variants, and SettingsTest serializes a small settings tree to XML in memory.
Imports System.Threading
Imports JALRERA.Common
Imports JALRERA.Service.Core
Imports System.Xml.Serialization
Imports System.IO

Module MainModule


	<MTAThread>
	Sub Main()
		Tools.SetCurrentDirectoryToProgramPath()
		Log.SetLogOutput(New ConsoleLogOutput())
		FileLogging.Init("sqServiceTest", True)
		Log.LogSqlEnabled = False
		Log.Start("sqServiceTest:" & BuildVersion.FullVersion())

		Dim pm As New PluginManager()
		Dim svc As New ServiceInfo(pm)
		' If the host fails to open, the message is only printed and the plugins below still
		' start.
		Try
			SqServiceHost.Open()
			SqServiceApi.PluginManager = pm
			SqServiceApi.ServiceInfo = svc
		Catch ex As Exception
			Console.WriteLine(ex.Message)
		End Try

		Try
			pm.Init()
			pm.LoadPlugins()
			pm.InitPlugins()
			pm.Run()
			svc.Init()
			' The value 7 is the fallback passed to Settings.Integer, read only after the plugins
			' and service are initialised.
			FileLogging.KeepDayCount = Settings.Integer("FileLogging", "KeepDayCount", 7)
			Log.InfoFormat("FileLogging.KeepDayCount={0}", FileLogging.KeepDayCount)
			FileLogging.DeleteOldLogFiles()

			' Only an abort or interrupt of this thread ends the wait, which then runs Finally.
			Do
				Thread.Sleep(10000)
			Loop
		Catch threadAbortException As ThreadAbortException
		Catch threadInterruptedException As ThreadInterruptedException
		Catch ex As Exception
			Log.WriteInfo("Exception in LoadAndRun - Restarting...")
		Finally
			pm.Stop()
			pm.UnloadPlugins()
			pm = Nothing
		End Try


	End Sub


	''' <summary>
	''' Nothing means no manager is loaded, so a start after DoStopService builds and initialises a
	''' new one.
	''' </summary>
	Private m_pluginManager As PluginManager


	Sub DoStartService()
		Try
			If m_pluginManager Is Nothing Then
				m_pluginManager = New PluginManager()
				m_pluginManager.Init()
				m_pluginManager.LoadPlugins()
				m_pluginManager.InitPlugins()
			End If
			m_pluginManager.Run()

		Catch ex As Exception
			Log.[Error]("DoStartService Exception")
		End Try
	End Sub

	Sub DoStopService()
		Try
			m_pluginManager.Stop()
			m_pluginManager.UnloadPlugins()
			m_pluginManager = Nothing
		Catch ex As Exception
			Log.[Error]("DoStopService Exception")
		End Try

	End Sub

	Sub LoadAndRun(pm As PluginManager)
		' Finally clears pm, so after any exception each pass builds a new manager and reruns the
		' whole cycle.
		Do
			If pm Is Nothing Then pm = New PluginManager()
			Try
				pm.Init()
				pm.LoadPlugins()
				pm.InitPlugins()
				pm.Run()

				Do 'infinite loop to keep the thread running
					Thread.Sleep(10000)
				Loop
			Catch threadAbortException As ThreadAbortException
			Catch threadInterruptedException As ThreadInterruptedException
			Catch ex As Exception
				Log.WriteInfo("Exception in LoadAndRun - Restarting...")
			Finally
				pm.Stop()
				pm.UnloadPlugins()
				pm = Nothing
			End Try
		Loop
	End Sub

	Sub LoadRunStopUnloadTest()
		Dim pm As New PluginManager()
		pm.Init()
		pm.LoadPlugins()
		pm.InitPlugins()
		pm.Run()

		' The plugins run for two 60-second sleeps, then get Stop, a 5-second wait, Kill and
		' another wait before unloading.
		For i As Integer = 1 To 2
			Thread.Sleep(60000)
		Next

		pm.Stop()
		Thread.Sleep(5000)
		pm.Kill()
		Thread.Sleep(5000)

		pm.UnloadPlugins()
	End Sub


	Sub SettingsTest()

		Dim s As New SqSettings()
		s.Categories.Add(New Category("General"))
		s.Categories(0).Entries.Add(New Entry("Name"))
		s.Categories(0).Entries(0).Value = "John Sample"

		For i As Integer = 1 To 10
			Dim xmls As New XmlSerializer(GetType(SqSettings))
			Using m As MemoryStream = New MemoryStream()
				Using x As StreamReader = New StreamReader(m)
					m.Capacity = 1048576
					xmls.Serialize(m, s)
					' Rewinds the stream so the reader starts at the XML just written.
					m.Position = 0
					Dim t As String = x.ReadToEnd()
					m.SetLength(0)
					m.Capacity = 0
					m.Close()
					x.Close()
					m.Dispose()
				End Using
			End Using
		Next
		GC.Collect()

	End Sub
End Module

''' <summary>
''' Writes each log line to standard output, one line per call.
''' </summary>
Friend Class ConsoleLogOutput
	Implements Common.Interfaces.ILogOutput

	Public Sub Write(s As String) Implements Common.Interfaces.ILogOutput.Write
		Console.WriteLine(s)
	End Sub
End Class
