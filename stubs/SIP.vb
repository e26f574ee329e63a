' Stand-in for the Pocket PC's on-screen keyboard (the SIP), a device this machine lacks.
' It only keeps the flag that the alert settings wizard sets.
Public Class SIP
    Public Shared Property Visible As Boolean
End Class
