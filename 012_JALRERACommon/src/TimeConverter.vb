' Converts between strings and time-of-day values for property editing. A string is tried in the
' hour:minute formats first, then with general DateTime parsing, then as a bare hour number. The
' result keeps only hour and minute on a fixed base date. ConvertTo shows the value in the short
' time pattern, and IsValid accepts only the exact hour or hour:minute forms.
Imports System.ComponentModel
Imports System.Globalization

Public Class TimeConverter
    Inherits TypeConverter
    Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
        If sourceType.Equals(GetType(String)) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String Then
            Dim x As DateTime
            Try
                ' The formats accept strings like "9:05" or "09:05" with surrounding whitespace,
                ' using the given culture.
                x = DateTime.ParseExact(value, New String() {"H", "H:mm", "HH:mm"}, culture, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.AssumeLocal)
            Catch ex As Exception
                Try
                    ' This fallback uses the current culture's general parser, so full date-time
                    ' strings also convert.
                    x = DateTime.Parse(value)
                Catch ex1 As Exception
                    ' A number such as "7" becomes 7:00, and an hour outside 0 to 23 makes the
                    ' DateTime constructor throw.
                    If IsNumeric(value) Then
                        Dim i As Integer = CInt(value)
                        x = New DateTime(Now.Year, Now.Month, Now.Day, i, 0, 0)
                    Else
                        Throw
                    End If
                End Try

            End Try
            ' Only hour and minute are kept, so "14:30:45" gives 14:30. If no parse succeeds,
            ' the parse error is thrown.
            Return New DateTime(1899, 12, 30, x.Hour, x.Minute, 0)
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType.Equals(GetType(String)) Then
            If value IsNot Nothing Then
                ' The value must be a DateTime or Nothing, and the current culture's short time
                ' pattern is used instead of the culture argument.
                Return DirectCast(value, DateTime).ToShortTimeString
            Else
                Return String.Empty
            End If
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
    Public Overrides Function IsValid(context As ITypeDescriptorContext, value As Object) As Boolean
        If TypeOf value Is String Then
            Try
                ' This check is stricter than ConvertFrom: "9" and "9:05" pass, but a full
                ' date-time string fails even though ConvertFrom would accept it.
                Dim x As DateTime = DateTime.ParseExact(value, New String() {"%H", "H:mm", "HH:mm"}, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces)
                Return True

            Catch ex As Exception

            End Try
            Return False
        End If
        Return MyBase.IsValid(context, value)
    End Function
End Class
