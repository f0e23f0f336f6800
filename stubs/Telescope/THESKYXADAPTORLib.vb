' Stand-in for THESKYXADAPTORLib, TheSkyX's adaptor that offers TheSky6's scripting objects
' (TheSkyX is not on these machines): RASCOMTele, StarChart6 and ObjectInformation6 as
' Telescope_TheSkyX creates them with New. They are TheSky6's objects of TheSky6Library.vb, on the
' same simulated mount.

Namespace THESKYXADAPTORLib

    Public Class RASCOMTele
        Inherits TheSky6Library.RASCOMTele
    End Class

    Public Class StarChart6
        Inherits TheSky6Library.StarChart
    End Class

    Public Class ObjectInformation6
        Inherits TheSky6Library.ObjectInformation
    End Class

End Namespace
