''' <summary>
''' Holds a 64-bit integer in an Object field and renders it as decimal, octal, binary or hex text,
''' or as a dotted IPv4 address. Each converter reads the stored value with CLng at call time and
''' formats it with Convert.ToString. Any failure is wrapped in a new Exception that keeps only the
''' message. IPAddressEx sends each octet through Parse and these converters.
''' </summary>
<Serializable()> _
Public Class LongEx


#Region " Private Declarations "
    Friend l_Value As Object
#End Region

#Region " New Instance "
    Sub New()
        
    End Sub

    Sub New(ByVal newValue As Object)
        l_Value = newValue
    End Sub
#End Region

#Region " Parse/TryParse "
    Public Shared Function Parse(ByVal longValue As Long) As LongEx
        If longValue = Nothing And Not (longValue = 0) Then Throw New ArgumentNullException("longValue is null.")
        If (LongEx.TryParse(longValue) = True) Then
            Return New LongEx(longValue)
        End If
        Throw New FormatException("longValue is not in valid format")
    End Function

    Public Shared Function TryParse(ByVal longValue As Long) As Boolean
        If longValue = Nothing And Not (longValue = 0) Then Throw New ArgumentNullException("longValue is null.")
        Try
            Dim Int64Value As Int64 = longValue
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region " Physical Functions "
    Public Overrides Function ToString() As String
        Try
            ToString = l_Value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToOctal() As String
        Try
            Return Convert.ToString(CLng(l_Value), 8)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToBinary(Optional ByVal PadLeft As Integer = 8, Optional ByVal PadChar As Char = "0"c) As String
        Try
            ' PadLeft only widens the result. So 5 gives "00000101", while values over 255 keep
            ' all their digits, and negatives give 64 bits of two's complement.
            Return Convert.ToString(CLng(l_Value), 2).PadLeft(PadLeft, PadChar)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToHex() As String
        Try
            ToHex = Convert.ToString(CLng(l_Value), 16)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToIPAddress() As String
        Try
            ' Octets come off the low end, so Fourth is the lowest byte and First the highest. The
            ' Double results are rounded when they are stored into the Integer octets.
            Dim First, Second, Third, Fourth As Integer
            Dim RemainingOctets As Double
            Dim IPValue As Long

            IPValue = l_Value

            'Get Fourth Octet
            Fourth = IPValue Mod 256

            'Remove Octet Four
            IPValue = IPValue - Fourth

            'Get Third Octet
            Third = (IPValue / 256) Mod 256

            'Remove Octet Three
            RemainingOctets = (IPValue / 256) - Third

            'Get Second Octet
            Second = RemainingOctets / 256 Mod 256

            'Remove Second Octet
            RemainingOctets = (IPValue / 256 / 256) - Second

            'Get First Octet
            First = (RemainingOctets / 256)
            Return [First] & "." & [Second] & "." & [Third] & "." & [Fourth]
        Catch ex As Exception
            Throw New FormatException(ex.Message)
        End Try
    End Function
#End Region
End Class
