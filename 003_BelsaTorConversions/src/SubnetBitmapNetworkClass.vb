''' <summary>
''' Nests an enumeration of network classes A, B and C, valued 0 to 2.
''' </summary>
Public Class NetworkTypes
    Public Enum SubnetBitmapNetworkClass
        A
        B
        C
    End Enum
End Class
