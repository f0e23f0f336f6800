' Stand-in for an ASCOM telescope driver (the Platform's telescope simulator, ProgId
' "ASCOM.Simulator.Telescope"), which needs the ASCOM Platform and COM: the ITelescopeV3 members
' that Telescope_ASCOM calls, working on the simulated mount of SimulatedMount.vb. CreateObject
' finds it by its ProgId, and the ASCOM Chooser stand-in lists it under "Telescope".

Imports System.Runtime.InteropServices
Imports TelescopeSimulator

Namespace ASCOM.Simulator

    ''' <summary>
    ''' Only the members listed here exist. The ASCOM simulator also has members such as AbortSlew
    ''' and SyncToCoordinates, so a late-bound call to one of those fails here with a missing-member
    ''' error.
    ''' </summary>
    <ProgId("ASCOM.Simulator.Telescope")>
    Public Class Telescope

        Private ReadOnly m_Mount As SimulatedMount = SimulatedMount.Mount

        Public Property Connected() As Boolean
            Get
                Return m_Mount.Connected
            End Get
            Set(ByVal value As Boolean)
                m_Mount.Connected = value
            End Set
        End Property

        ''' <summary>
        ''' Always True in this stub. The ASCOM simulator reads this from the capability settings in
        ''' its setup dialog, as it does for CanSlew below.
        ''' </summary>
        Public ReadOnly Property CanPark() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property CanSlew() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property RightAscension() As Double
            Get
                Return m_Mount.RightAscension
            End Get
        End Property

        Public ReadOnly Property Declination() As Double
            Get
                Return m_Mount.Declination
            End Get
        End Property

        Public ReadOnly Property Altitude() As Double
            Get
                Return m_Mount.Altitude
            End Get
        End Property

        Public ReadOnly Property Azimuth() As Double
            Get
                Return m_Mount.Azimuth
            End Get
        End Property

        Public ReadOnly Property SideOfPier() As ASCOM.DeviceInterface.PierSide
            Get
                Return CType(m_Mount.SideOfPier, ASCOM.DeviceInterface.PierSide)
            End Get
        End Property

        Public ReadOnly Property Slewing() As Boolean
            Get
                Return m_Mount.Slewing
            End Get
        End Property

        Public ReadOnly Property AtPark() As Boolean
            Get
                Return m_Mount.AtPark
            End Get
        End Property

        Public Property Tracking() As Boolean
            Get
                Return m_Mount.Tracking
            End Get
            Set(ByVal value As Boolean)
                m_Mount.Tracking = value
            End Set
        End Property

        Public Property RightAscensionRate() As Double
            Get
                Return m_Mount.RightAscensionRate
            End Get
            Set(ByVal value As Double)
                m_Mount.RightAscensionRate = value
            End Set
        End Property

        Public Property DeclinationRate() As Double
            Get
                Return m_Mount.DeclinationRate
            End Get
            Set(ByVal value As Double)
                m_Mount.DeclinationRate = value
            End Set
        End Property

        Public Property UTCDate() As Date
            Get
                Return m_Mount.UTCDate
            End Get
            Set(ByVal value As Date)
                m_Mount.UTCDate = value
            End Set
        End Property

        Public Property SiteLatitude() As Double
            Get
                Return m_Mount.SiteLatitude
            End Get
            Set(ByVal value As Double)
                m_Mount.SiteLatitude = value
            End Set
        End Property

        Public Property SiteLongitude() As Double
            Get
                Return m_Mount.SiteLongitude
            End Get
            Set(ByVal value As Double)
                m_Mount.SiteLongitude = value
            End Set
        End Property

        Public Property SiteElevation() As Double
            Get
                Return m_Mount.SiteElevation
            End Get
            Set(ByVal value As Double)
                m_Mount.SiteElevation = value
            End Set
        End Property

        ''' <summary>
        ''' Returns when the mount is there.
        ''' </summary>
        Public Sub SlewToCoordinates(ByVal RightAscension As Double, ByVal Declination As Double)
            m_Mount.SlewToCoordinates(RightAscension, Declination)
            m_Mount.WaitForSlew()
        End Sub

        Public Sub SlewToCoordinatesAsync(ByVal RightAscension As Double, ByVal Declination As Double)
            m_Mount.SlewToCoordinates(RightAscension, Declination)
        End Sub

        ''' <summary>
        ''' Azimuth first, as in ITelescopeV3; returns when the mount is there.
        ''' </summary>
        Public Sub SlewToAltAz(ByVal Azimuth As Double, ByVal Altitude As Double)
            m_Mount.SlewToAltAz(Altitude, Azimuth)
            m_Mount.WaitForSlew()
        End Sub

        Public Sub SlewToAltAzAsync(ByVal Azimuth As Double, ByVal Altitude As Double)
            m_Mount.SlewToAltAz(Altitude, Azimuth)
        End Sub

        ''' <summary>
        ''' Starts the move to the park position; AtPark turns True when it ends.
        ''' </summary>
        Public Sub Park()
            m_Mount.Park()
        End Sub

        Public Sub Unpark()
            m_Mount.Unpark()
        End Sub

        ''' <summary>
        ''' Starts the move to the home position; Slewing is True until it ends.
        ''' </summary>
        Public Sub FindHome()
            m_Mount.FindHome()
        End Sub

    End Class

End Namespace
