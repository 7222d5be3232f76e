Imports System.Reflection
Imports System.Runtime.CompilerServices

Public Module LogHelpers
	''' <summary>
	''' NoInlining keeps this method as frame 0, so frame 1 is the real caller.
	''' </summary>
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Function CurrentMethod() As String
		Dim stackTrace As New StackTrace()
		Dim stackFrame As StackFrame = stackTrace.GetFrame(1)
		Dim methodBase As MethodBase = stackFrame.GetMethod()
		Return methodBase.Name
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Function CurrentFile() As String
		' Passing True captures file and line information; without it GetFileName would return
		' Nothing even when debug symbols are present.
		Dim stackTrace As New StackTrace(True)
		Dim stackFrame As StackFrame = stackTrace.GetFrame(1)
		Return stackFrame.GetFileName()
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Function CallerLineNr() As String
		Dim stackTrace As New StackTrace(True)
		Dim stackFrame As StackFrame = stackTrace.GetFrame(1)
		' GetFileLineNumber returns 0 when no line information is available, so callers then
		' receive "0".
		Return CStr(stackFrame.GetFileLineNumber())
	End Function

	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Function CurrentMethodInfo(Optional ByVal depth As Integer = 1) As String
		Dim stackTrace As New StackTrace()
		Dim stackFrame As StackFrame = stackTrace.GetFrame(depth)
		' The trace was created without file information, so this is Nothing and the declaring
		' type's full name takes its place.
		Dim fileName As String = stackFrame.GetFileName()
		Dim methodBase As MethodBase = stackFrame.GetMethod()
		If fileName Is Nothing AndAlso methodBase IsNot Nothing AndAlso methodBase.DeclaringType IsNot Nothing Then
			fileName = methodBase.DeclaringType.FullName
		End If
		' Produces text such as "MyNamespace.Worker:Run".
		Return String.Format("{0}:{1}", fileName, methodBase.Name)
	End Function
End Module
