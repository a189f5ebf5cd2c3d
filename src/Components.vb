Namespace GearTeq
' The program's components. What they share, and what the program reads of them, is in HubBore.
<Serializable()> _
Public Class Spur
    Inherits HubBore
End Class

<Serializable()> _
Public Class Bevel
    Inherits HubBore
End Class

<Serializable()> _
Public Class BeltPulley
    Inherits HubBore
End Class

<Serializable()> _
Public Class GearBelt
    Inherits HubBore
End Class

<Serializable()> _
Public Class WormGearSet
    Inherits HubBore
End Class

<Serializable()> _
Public Class SplineExternal
    Inherits HubBore
End Class

<Serializable()> _
Public Class SplineInternal
    Inherits HubBore
End Class
End Namespace
