''' <summary>
''' Feedback methods with empty bodies, so progress and message calls do nothing.
''' </summary>
Public Class IFeeback
    Public Sub ShowSubLine(ByVal ParamArray parm() As Object)
    End Sub
    Public Sub SetMeterMinMax(ByVal min As Integer, ByVal max As Integer)
    End Sub
    Public Sub SetMeter(ByVal m As Integer)
    End Sub
End Class
