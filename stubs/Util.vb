' Stand-in for the ASCOM platform's helper object (DriverHelper.Util). APJog only creates it and
' calls none of its members.
Namespace DriverHelper

    Public Class Util
    End Class

End Namespace
