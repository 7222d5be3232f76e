' Static logging facade. Each logging call takes a lock on the Log type. If an ILog proxy was
' installed through SetLogImpl, the call is forwarded to it. Otherwise the text is formatted with
' optional context prefixes and sent through WriteEntry to FileLogging, to the optional ILogOutput
' sink and, for errors and critical entries, to the application log. Category flags such as
' SecPharmLog, NGDALog and the proxy's LogExecute gate several methods, but only on the proxy
' path. Most methods swallow their own exceptions, so a failed log call does not reach the caller.
Imports JALRERA.Common.Interfaces

Public Class Log
   ''' <summary>
   ''' When Nothing, every method falls back to WriteEntry or WriteException.
   ''' </summary>
   Protected Shared m_LogProxy As ILog = Nothing
   ''' <summary>
   ''' Optional extra sink, written only on the fallback path.
   ''' </summary>
   Protected Shared m_LogOutput As ILogOutput
   ''' <summary>
   ''' Framing line written before each exception block in WriteException.
   ''' </summary>
   Private Const sLine As String = "-----------------------------------------------------------"
   Public Shared m_LogSqlEnabled As Boolean = False
   Public Shared m_LogSqlEmbeddParams As Boolean = True
   Public Shared m_LogSqlBeautify As Boolean = True
	Public Shared m_logExcuteInfo As Boolean
   Private Shared _SecPharmLog As Boolean
   Private Shared _NGDALog As Boolean
   Public Shared SecPharmLogDebug As Boolean

   ''' <summary>
   ''' Texts already reported by WarnDistinct; the key's presence is what suppresses repeats.
   ''' </summary>
   Private Shared m_distinctWarningsMap As New Dictionary(Of String, Boolean)()
   ''' <summary>
   ''' Receives only Error and Critical entries from WriteEntry.
   ''' </summary>
   Private Shared m_appLog As New Global.Microsoft.VisualBasic.Logging.Log()

   Shared Sub New()
      ' A missing setting yields "", so SQL logging is on only when DebugSQL reads exactly "true".
      LogSqlEnabled = Tools.GetAppSetting("DebugSQL", "") = "true"
   End Sub

	Public Shared Property LogSqlEnabled() As Boolean
		Get
			Return m_LogSqlEnabled
		End Get
		Set(value As Boolean)
			m_LogSqlEnabled = value
		End Set
	End Property

    Public Shared Property SecPharmLog() As Boolean
        Get
            Return _SecPharmLog
        End Get
        Set(value As Boolean)
            _SecPharmLog = value
        End Set
    End Property

    Public Shared Property NGDALog() As Boolean
        Get
            Return _NGDALog
        End Get
        Set(value As Boolean)
            _NGDALog = value
        End Set
    End Property

    ''' <summary>
    ''' The proxy receives context1 only when it is "sql", and never receives context2. A Nothing
    ''' obj makes ToString throw on the fallback path, so the entry is silently lost.
    ''' </summary>
    Public Shared Sub Info(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
        Try
            SyncLock GetType(Log)
                If m_LogProxy IsNot Nothing Then
                    If (context1 = "sql") Then
                        m_LogProxy.Info(obj, context1, "")
                    Else
                        m_LogProxy.Info(obj, "", "")
                    End If
                Else
                    WriteEntry(obj.ToString(), context1, context2, TraceEventType.Information)
                End If
            End SyncLock
        Catch
        End Try
    End Sub

	''' <summary>
	''' The proxy's LogExecute flag gates only the proxy path; without a proxy the entry is always
	''' written.
	''' </summary>
	Public Shared Sub ExecuteInfo(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		Try
			SyncLock GetType(Log)
				If m_LogProxy IsNot Nothing Then
					If m_LogProxy.LogExecute Then
						m_LogProxy.Info(obj, "execute", "")
					End If
				Else
					WriteEntry(obj.ToString(), context1, context2, TraceEventType.[Information])
				End If
			End SyncLock
		Catch
		End Try
	End Sub

    ''' <summary>
    ''' context1 is lower-cased to choose the proxy channel, so "OUT" routes to SecurPharm_outgoing.
    ''' On "error" the exception's type name is logged, and then the whole exception through Error.
    ''' Because SyncLock is re-entrant on the same thread, the nested lock does not deadlock.
    ''' </summary>
    Public Shared Sub LogSecurPharm(obj As Object, Optional context1 As String = "", Optional context2 As String = "", Optional e As System.Exception = Nothing)
        Try
            SyncLock GetType(Log)
                If m_LogProxy IsNot Nothing Then
                    If (SecPharmLog) Then
                        Select Case context1.ToLower
                            Case "error"
                                m_LogProxy.Error(obj, "SecurPharm", "")
                                If Not IsNothing(e) Then
                                    m_LogProxy.Error(e.GetType.ToString, "", "")

                                    [Error](e)
                                End If

                            Case "out"
                                m_LogProxy.Info(obj, "SecurPharm_outgoing", "")
                            Case "in"
                                m_LogProxy.Info(obj, "SecurPharm_incomming", "")
                            Case Else
                                m_LogProxy.Info(obj, "SecurPharm_internal", "")
                        End Select
                    End If
                Else
                    WriteEntry(obj.ToString(), context1, context2, TraceEventType.[Information])
                End If
            End SyncLock
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' SecPharmLogDebug is consulted only when a proxy is installed.
    ''' </summary>
    Public Shared Sub LogSecurPharmDebug(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
        Try
            SyncLock GetType(Log)
                If m_LogProxy IsNot Nothing Then
                    If (SecPharmLogDebug) Then
                        m_LogProxy.Info(obj, "SecurPharm_debug", "")
                    End If
                Else
                    WriteEntry(obj.ToString(), context1, context2, TraceEventType.[Information])
                End If
            End SyncLock
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' NGDALog gates only the proxy path; the fallback writes regardless.
    ''' </summary>
    Public Shared Sub LogSecurPharmFromToNGDA(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
        Try
            SyncLock GetType(Log)
                If m_LogProxy IsNot Nothing Then
                    If (NGDALog) Then
                        m_LogProxy.Info(obj, "NGDA_Communication", "")
                    End If
                Else
                    WriteEntry(obj.ToString(), context1, context2, TraceEventType.[Information])
                End If
            End SyncLock
        Catch
        End Try
    End Sub

	Public Shared Sub ExtendedInfo(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		Try
        ' This gate sits outside the lock, so it suppresses both the proxy and the fallback path.
        If Tools.ExtendedLog Then
            SyncLock GetType(Log)
                If m_LogProxy IsNot Nothing Then
                    m_LogProxy.Info(obj, "extended", "")
                Else
                    WriteEntry(obj.ToString(), context1, context2, TraceEventType.[Information])
                End If
            End SyncLock
        End If
		Catch
		End Try
	End Sub

	Public Shared Sub TraceInfo(ByVal guid As Guid, obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		Try
			If Tools.TraceLog Then
				SyncLock GetType(Log)
					If m_LogProxy IsNot Nothing Then
						' On the proxy path the guid replaces both contexts; the fallback path
						' ignores the guid.
						m_LogProxy.Info(obj, String.Format("GUID: [{0}]", guid.ToString()), "")
					Else
						WriteEntry(obj.ToString(), context1, context2, TraceEventType.[Information])
					End If
				End SyncLock
			End If
		Catch
		End Try
	End Sub

	''' <summary>
	''' The method does not consult LogSqlEnabled itself.
	''' </summary>
	Public Shared Sub Sql(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		Try
			SyncLock GetType(Log)
				Dim msg As String = CType(obj, String)
				' "[MUSE]." must be removed before the brackets. For example, "SELECT
				' [MUSE].[Items].[Id]" becomes "SELECT Items.Id"; in the reverse order, "MUSE."
				' would remain.
				msg = msg.Replace("[MUSE].", "")

				msg = msg.Replace("[", "")
				msg = msg.Replace("]", "")
				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Sql(msg, context1, context2)
				Else
					WriteEntry(msg, context1, context2, TraceEventType.[Information])
				End If
			End SyncLock
		Catch
		End Try
	End Sub


    Public Shared Sub WriteInfo(obj As Object)
        Try
            If Not obj Is Nothing Then
                ' With a single argument this resolves to the one-parameter Info overload, not the
                ' one with optional contexts.
                Info(obj)
            End If
        Catch
        End Try
    End Sub


	Public Shared Sub Debug(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		SyncLock GetType(Log)
			Try
				' Exceptions are reduced to their Message here, so the proxy and the fallback both
				' receive plain text.
				If TypeOf obj Is Exception Then
					obj = CType(obj, Exception).Message
				End If
				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Debug(obj, context1, context2)
				Else
					If TypeOf obj Is Exception Then
						WriteException(CType(obj, Exception), context1, context2, TraceEventType.Verbose)
					Else
						' A value that cannot convert to String throws here; the Catch returns
						' quietly.
						WriteEntry(CType(obj, String), context1, context2, TraceEventType.Verbose)
					End If
				End If
			Catch ex As Exception
				Return
			End Try
		End SyncLock
	End Sub

	Public Shared Sub Warn(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		SyncLock GetType(Log)
			Try
				If m_LogProxy IsNot Nothing Then
					' Unlike Debug, Warn passes exceptions through whole, so the fallback writes
					' the full stack via WriteException.
					m_LogProxy.Warn(obj, context1, context2)
				ElseIf TypeOf obj Is Exception Then
					WriteException(CType(obj, Exception), context1, context2, TraceEventType.Warning)
				Else
					WriteEntry(CType(obj, String), context1, context2, TraceEventType.Warning)
				End If
			Catch ex As Exception
				Return
			End Try
		End SyncLock
	End Sub

	Public Shared Sub WarnDistinct(ByVal sText As String)
		SyncLock GetType(Log)
			' Matching is exact and case-sensitive. The first text is logged with the suppression
			' note appended, and later identical texts are dropped.
			If m_distinctWarningsMap.Keys.Contains(sText) = False Then
				m_distinctWarningsMap(sText) = True
				Warn(sText & "[Weitere Meldungen werden unterdrueckt.]")
			End If
		End SyncLock
	End Sub

	Public Shared Sub Exception(ex As Exception)
		If ex IsNot Nothing Then
			' The value from LogHelpers.CurrentMethodInfo(2) becomes context1. A Nothing exception
			' is ignored.
			[Error](ex, LogHelpers.CurrentMethodInfo(2), "")
		End If
	End Sub

	Public Shared Sub [Error](obj As Object, context1 As String, Optional context2 As String = "")
		Try
			SyncLock GetType(Log)
				If m_LogProxy IsNot Nothing Then
					' The proxy receives obj even when it is Nothing; only the fallback skips
					' Nothing.
					m_LogProxy.Error(obj, context1, context2)
				Else
					If obj IsNot Nothing Then
						If TypeOf obj Is Exception Then
							WriteException(CType(obj, Exception), context1, context2, TraceEventType.[Error])
						Else
							WriteEntry(CType(obj, String), context1, context2, TraceEventType.[Error])
						End If
					End If
				End If
			End SyncLock
		Catch [error] As Exception
			Return
		End Try
	End Sub
	''' <summary>
	''' Same routing as the overload above, but with both contexts empty.
	''' </summary>
	Public Shared Sub [Error](obj As Object)
		Try
			SyncLock GetType(Log)
				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Error(obj, "", "")
				Else
					If obj IsNot Nothing Then
						If TypeOf obj Is Exception Then
							WriteException(CType(obj, Exception), "", "", TraceEventType.[Error])
						Else
							WriteEntry(CType(obj, String), "", "", TraceEventType.[Error])
						End If
					End If
				End If
			End SyncLock
		Catch [error] As Exception
			Return
		End Try
	End Sub

	''' <summary>
	''' Nothing is skipped on the fallback path, and exceptions are expanded by WriteException.
	''' </summary>
	Public Shared Sub Info(obj As Object)
		Try
			SyncLock GetType(Log)
				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Info(obj, "", "")
				Else
					If obj IsNot Nothing Then
						If TypeOf obj Is Exception Then
							WriteException(CType(obj, Exception), "", "", TraceEventType.[Information])
						Else
							WriteEntry(CType(obj, String), "", "", TraceEventType.[Information])
						End If
					End If
				End If
			End SyncLock
		Catch [error] As Exception
			Return
		End Try
	End Sub

	Public Shared Sub Fatal(obj As Object, Optional context1 As String = "", Optional context2 As String = "")
		SyncLock GetType(Log)
			Try
				' An early return keeps a Nothing obj away from both the proxy and the fallback.
				If obj Is Nothing Then
					Return
				End If

				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Fatal(obj, context1, context2)
				Else
					If obj IsNot Nothing Then
						If TypeOf obj Is Exception Then
							WriteException(CType(obj, Exception), context1, context2, TraceEventType.Critical)
						Else
							WriteEntry(CType(obj, String), context1, context2, TraceEventType.Critical)
						End If
					End If
				End If
			Catch ex As Exception
				Return
			End Try
		End SyncLock
	End Sub

	Public Shared Sub Start(msg As String)
		SyncLock GetType(Log)
			Try
				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Start(msg)
				Else
					' Start entries never reach the application log, because WriteEntry only
					' forwards Error and Critical there.
					WriteEntry(msg, "", "", TraceEventType.Start)
				End If
			Catch ex As Exception
				Return
			End Try
		End SyncLock
	End Sub

	Public Shared Sub Message(msg As String, Optional context1 As String = "", Optional context2 As String = "")
		SyncLock GetType(Log)
			Try
				If m_LogProxy IsNot Nothing Then
					m_LogProxy.Message(msg, context1, context2)
				Else
					WriteEntry(msg, context1, context2, TraceEventType.[Information])
				End If
			Catch ex As Exception
				Return
			End Try
		End SyncLock
	End Sub


	Public Shared Sub DebugFormat(format As String, ParamArray args As Object())
		Try
			' A bad format, such as "{1}" with one argument, raises FormatException; a fixed text
			' is logged instead. The other Format wrappers drop the entry.
			Debug(String.Format(format, args))
		Catch ex As Exception
			Debug("Error in DebugFormat")
		End Try
	End Sub

	Public Shared Sub InfoFormat(format As String, ParamArray args As Object())
		Try
			Info(String.Format(format, args))
		Catch ex As Exception
		End Try
	End Sub

	Public Shared Sub WarnFormat(format As String, ParamArray args As Object())
		Try
			Warn(String.Format(format, args))
		Catch ex As Exception
		End Try
	End Sub

	Public Shared Sub ErrorFormat(format As String, ParamArray args As Object())
		Try
			[Error](String.Format(format, args))
		Catch ex As Exception
		End Try
	End Sub

	Public Shared Sub FatalFormat(format As String, ParamArray args As Object())
		Try
			Fatal(String.Format(format, args))
		Catch ex As Exception
		End Try
	End Sub

	Public Shared Sub SetLogImpl(logImpl As ILog)
		' The proxy is swapped without taking the lock, so a call already running keeps whichever
		' reference it read.
		m_LogProxy = logImpl
	End Sub

	Public Shared Function GetLogImpl() As ILog
		Return m_LogProxy
	End Function

	Public Shared Sub SetLogOutput(logOutput As ILogOutput)
		m_LogOutput = logOutput
	End Sub

	Public Shared Sub DumpException(e As Exception)
		Try
			' The outer message goes out at Error level and each inner message at Debug level. An
			' exception with two nested inner exceptions yields one error line and two debug
			' lines.
			ErrorFormat("Begin Exception:{0}", e.Message)
			While e.InnerException IsNot Nothing
				e = e.InnerException
				DebugFormat("Inner Exception:{0}", e.Message)
			End While
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Callers invoke this while holding the Log lock. FileLogging receives every entry regardless
	''' of level.
	''' </summary>
	Protected Shared Sub WriteEntry(text As String, ctx1 As String, ctx2 As String, tet As TraceEventType)
		Dim s As String = FormatEntry(text, ctx1, ctx2)
		If tet = TraceEventType.Critical OrElse tet = TraceEventType.[Error] Then
			m_appLog.WriteEntry(s, tet)
		End If

		FileLogging.Write(tet, s)

		If m_LogOutput IsNot Nothing Then
			m_LogOutput.Write(s)
		End If
	End Sub

	Protected Shared Function FormatEntry(ByVal text As String, ByVal ctx1 As String, ByVal ctx2 As String) As String
		Dim s As String = ""
		' With ctx1 "db" and ctx2 "load" the result is "db:load: text"; with ctx1 only it is "db:
		' text". When ctx1 is empty no prefix is added, even if ctx2 is set. VB treats Nothing as
		' "" in these comparisons.
		If ctx1 <> "" AndAlso ctx2 <> "" Then
			s = String.Format("{0}:{1}: ", ctx1, ctx2)
		ElseIf ctx1 <> "" AndAlso ctx2 = "" Then
			s = String.Format("{0}: ", ctx1)
		End If


		Return s & text
	End Function

	Protected Shared Sub WriteException(ByVal e As Exception, ByVal ctx1 As String, ByVal ctx2 As String, ByVal tet As TraceEventType)
		Dim write As New Text.StringBuilder()
		write.AppendLine(sLine)
		write.AppendLine(FormatEntry(e.Message, ctx1, ctx2))
		write.AppendLine(e.[GetType]().Name & ": " & "Source:" & e.Source)
		write.AppendLine("Stack:" & e.StackTrace)

		' The contexts are already inside the block, so Nothing is passed to avoid a second
		' prefix.
		WriteEntry(write.ToString(), Nothing, Nothing, tet)
		' The sink receives the combined block from WriteEntry and then these separate lines.
		If m_LogOutput IsNot Nothing Then
			m_LogOutput.Write(sLine)
			Dim s As String = String.Format("{0}:{1}", ctx1, ctx2)
			' s equals ":" only when both contexts are empty. With ctx1 alone, the line reads "db:
			' message".
			If s <> ":" Then
				m_LogOutput.Write(s & " " & e.Message)
			Else
				m_LogOutput.Write(e.Message)
			End If
			m_LogOutput.Write(e.[GetType]().Name & ": " & "Source:" & e.Source)
			m_LogOutput.Write("Stack:" & e.StackTrace)
			m_LogOutput.Write(e.Message)
		End If
	End Sub
End Class
