' Stand-in for the ASCOM Platform's ASCOM.Exceptions assembly (not available here); only the
' exceptions and constructors this project calls (thrown by Dome.vb and Switch.vb).

Namespace ASCOM

    ''' <summary>
    ''' A property the driver does not implement, or has disabled; the text is the caller's.
    ''' </summary>
    Public Class PropertyNotImplementedException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' A method the driver does not implement, or has disabled; the text is the caller's.
    ''' </summary>
    Public Class MethodNotImplementedException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' A value out of range, e.g. a bad switch id, or an azimuth outside 0-360.
    ''' </summary>
    Public Class InvalidValueException
        Inherits Exception

        Public Sub New()
            MyBase.New("Invalid value")
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Example: ("SlewToAzimuth", 400, "Range is 0-360") gives
        ''' "SlewToAzimuth - '400' is an invalid value. Range is 0-360".
        ''' </summary>
        Public Sub New(ByVal propertyOrMethod As String, ByVal value As String, ByVal range As String)
            MyBase.New(propertyOrMethod & " - '" & value & "' is an invalid value. " & range)
        End Sub
    End Class

End Namespace
