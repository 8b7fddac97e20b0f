''' <summary>
''' Asks for a map and its MVP. KillCount checks the fields after OK.
''' </summary>
Public Class AddMVPinfo
End Class
