''' <summary>
''' Holds a subnet prefix length as an untyped Object and renders it as text, a Long, octal, binary,
''' hex or a dotted IPv4 mask. Parse checks the 0–32 range through TryParse before building an
''' instance. The constructors store a value without any check, and the parameterless one leaves it
''' Nothing. Each converter coerces the stored value when it is called. Any failure is rethrown as a
''' plain Exception that keeps only the original message.
''' </summary>
<Serializable()> _
Public Class SubnetNumberEx
    ''' <summary>
    ''' Shared by every conversion and set only by New(newValue), so a value outside 0–32, or one
    ''' that is not numeric, reaches the converters unchecked.
    ''' </summary>
    Friend sn_Value As Object

    Sub New()

    End Sub

    Sub New(ByVal newValue As Object)
        sn_Value = newValue
    End Sub

    ''' <summary>
    ''' The only construction path that checks the range: 24 yields an instance, while 33 or -1
    ''' throws FormatException.
    ''' </summary>
    Shared Function Parse(ByVal snValue As Integer) As SubnetNumberEx
        If TryParse(snValue) Then
            Return New SubnetNumberEx(snValue)
        Else
            Throw New FormatException("snValue is not in valid format")
        End If
    End Function

    ''' <summary>
    ''' Returns only a Boolean, with no parsed output, and both ends are inclusive, so 0 and 32
    ''' pass.
    ''' </summary>
    Public Shared Function TryParse(ByVal snString As Integer) As Boolean
        Try
            If snString >= 0 And snString <= 32 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overrides Function ToString() As String
        Try
            ' An Integer 24 stored in the field becomes "24", which is the form ToSubnetMask
            ' matches on.
            Return CType(sn_Value, String)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToLong() As Long
        Try
            Return CLng(sn_Value)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
    Overridable Function ToOctal(Optional ByVal PadLeft As Integer = 4, Optional ByVal PadChar As Char = "0"c, Optional ByVal separatorChar As String = "") As String
        Try
            ' PadLeft only widens and never truncates: 24 gives octal "30", padded to "0030".
            Return Convert.ToString(CLng(sn_Value), 8).PadLeft(PadLeft, PadChar)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Overridable Function ToBinary(Optional ByVal PadLeft As Integer = 8, Optional ByVal PadChar As Char = "0"c, Optional ByVal separatorChar As String = "") As String
        Try
            ' 24 gives "11000", padded to "00011000"; 32 gives "100000", padded to "00100000".
            Return Convert.ToString(CLng(sn_Value), 2).PadLeft(PadLeft, PadChar)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Overridable Function ToHex(Optional ByVal separatorChar As String = "") As String
        Try
            ' No padding is applied and digits come out lowercase, for example 24 gives "18" and
            ' 10 gives "a".
            Return Convert.ToString(CLng(sn_Value), 16)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Overridable Function ToSubnetMask() As String
        Try
            ' Matches the exact string form, so "024" or " 24" falls to Case Else. Each mask has
            ' the prefix's count of leading one-bits: 20 is 8+8+4 bits, so the third octet is
            ' 11110000, which is 240, giving 255.255.240.0.
            Select Case CType(sn_Value, String)
                Case Is = "0"
                    Return "0.0.0.0"
                Case Is = "1"
                    Return "128.0.0.0"
                Case Is = "2"
                    Return "192.0.0.0"
                Case Is = "3"
                    Return "224.0.0.0"
                Case Is = "4"
                    Return "240.0.0.0"
                Case Is = "5"
                    Return "248.0.0.0"
                Case Is = "6"
                    Return "252.0.0.0"
                Case Is = "7"
                    Return "254.0.0.0"
                Case Is = "8"
                    Return "255.0.0.0"
                Case Is = "9"
                    Return "255.128.0.0"
                Case Is = "10"
                    Return "255.192.0.0"
                Case Is = "11"
                    Return "255.224.0.0"
                Case Is = "12"
                    Return "255.240.0.0"
                Case Is = "13"
                    Return "255.248.0.0"
                Case Is = "14"
                    Return "255.252.0.0"
                Case Is = "15"
                    Return "255.254.0.0"
                Case Is = "16"
                    Return "255.255.0.0"
                Case Is = "17"
                    Return "255.255.128.0"
                Case Is = "18"
                    Return "255.255.192.0"
                Case Is = "19"
                    Return "255.255.224.0"
                Case Is = "20"
                    Return "255.255.240.0"
                Case Is = "21"
                    Return "255.255.248.0"
                Case Is = "22"
                    Return "255.255.252.0"
                Case Is = "23"
                    Return "255.255.254.0"
                Case Is = "24"
                    Return "255.255.255.0"
                Case Is = "25"
                    Return "255.255.255.128"
                Case Is = "26"
                    Return "255.255.255.192"
                Case Is = "27"
                    Return "255.255.255.224"
                Case Is = "28"
                    Return "255.255.255.240"
                Case Is = "29"
                    Return "255.255.255.248"
                Case Is = "30"
                    Return "255.255.255.252"
                Case Is = "31"
                    Return "255.255.255.254"
                Case Is = "32"
                    Return "255.255.255.255"
                Case Else
                    ' Reached for any value outside "0"–"32". The catch below rewraps it, so the
                    ' caller sees a generic Exception.
                    Throw New Exception
            End Select
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

End Class
