' Stand-in for the MiveVia USB dome card MiveViaUSB v2.0 f2.9 (TCardTypes.stMiveViaUSBCard_v20).
' The card's wire protocol is not in the sources and the card is a device these machines lack, so
' this class runs the simulated board of MiveViaCard_Simulator under this card's CardType and
' CardName. It reports no firmware version ("0", a number no card type expects), so first-run
' detection does not take it for a card that is there, and choosing this type shows the driver's
' own "install new Card Firmware" message at start.
Public Class MiveViaCard_v20
    Inherits MiveViaCard_Simulator

    Public Sub New()
        m_CardType = TCardTypes.stMiveViaUSBCard_v20
        m_CardName = CardType_To_Txt(m_CardType)
    End Sub

    Public Overrides ReadOnly Property CardVersionFirmware() As String
        Get
            Return "0"
        End Get
    End Property

    Public Overrides ReadOnly Property CardVersionFirmwareRotary() As String
        Get
            Return "0"
        End Get
    End Property

    ''' <summary>
    ''' Homing in the card: the dome turns CCW and stops on the home mark.
    ''' </summary>
    Public Sub FindHome()
        Board_FindHome()
    End Sub

End Class
