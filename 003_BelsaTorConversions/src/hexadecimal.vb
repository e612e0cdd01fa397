''' <summary>
''' Holds two wrappers, one for hexadecimal digit strings and one for dotted IPv4 address strings.
''' Each stores the text that Parse checked with its TryParse pattern and returns it unchanged from
''' ToString. HexEx converts by reparsing that text as base 16. IPAddressEx splits the text on dots
''' and sends each part through LongEx.Parse and a LongEx converter, so it relies on LongEx, and on
''' BinaryEx for ToLong. Conversion failures are rethrown as a plain Exception carrying only the
''' original message.
''' </summary>
<Serializable()> _
Public Class HexEx


#Region " Private Declarations "
    Friend h_Value As Object
#End Region

#Region " New Instance "
    Sub New()

    End Sub

    Sub New(ByVal newValue As Object)
        h_Value = newValue
    End Sub
#End Region

#Region " Parse/TryParse "
    Public Shared Function Parse(ByVal hexString As String) As HexEx
        ' An empty string also equals Nothing here, so it is refused as null.
        If hexString = Nothing Then Throw New ArgumentNullException("hexString is null.")
        If (HexEx.TryParse(hexString) = True) Then
            Return New HexEx(hexString)
        End If
        Throw New FormatException("hexString is not in valid format")
    End Function

    Public Shared Function TryParse(ByVal hexString As String) As Boolean
        If hexString = Nothing Then Return False
        Try
            ' Either letter case passes, and Convert.ToInt64 reads both cases.
            Dim pattern As String = "^[a-fA-F0-9]+$"
            Dim reg_ex As New System.Text.RegularExpressions.Regex(pattern)
            TryParse = reg_ex.IsMatch(hexString)
        Catch ex As Exception
            Throw New Exception(ex.Message)

        End Try
    End Function
#End Region

#Region " Physical Functions "
    Public Overrides Function ToString() As String
        Try
            ToString = h_Value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToLong() As Long
        Try
            ' Example: "ff" gives 255, which ToOctal turns into "377" and ToBinary into
            ' "11111111". Sixteen digits starting with 8 to f read as negative, and more than
            ' sixteen digits overflow.
            ToLong = Convert.ToInt64(h_Value, 16)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToOctal() As String
        Try
            ToOctal = Convert.ToString(Convert.ToInt64(h_Value, 16), 8)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToBinary(Optional ByVal PadLeft As Integer = 8, Optional ByVal PadChar As Char = "0"c) As String
        Try
            ToBinary = Convert.ToString(Convert.ToInt64(h_Value, 16), 2).PadLeft(PadLeft, PadChar)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region
End Class

#Region " IPAddress "
<Serializable()> _
Public Class IPAddressEx

#Region " Private Declarations "
    ''' <summary>
    ''' Expected to hold a dotted-quad string. Every converter casts it to String and reads four
    ''' dot-separated parts, so a value set through New without Parse that has fewer than four parts
    ''' fails with an index error.
    ''' </summary>
    Friend ip_Value As Object
#End Region

#Region " New Instance "
    Sub New()

    End Sub

    Sub New(ByVal newValue As Object)
        ip_Value = newValue
    End Sub
#End Region

#Region " Parse/TryParse "
    Public Shared Function Parse(ByVal ipString As String) As IPAddressEx
        If ipString = Nothing Then Throw New ArgumentNullException("ipString is null.")
        If (IPAddressEx.TryParse(ipString) = True) Then
            Return New IPAddressEx(ipString)
        End If
        Throw New FormatException("ipString is not in valid format")
    End Function

    Public Shared Function TryParse(ByVal ipString As String) As Boolean
        If ipString = Nothing Then Return False
        Try
            ' The whole text must be one dotted quad, so "1.2.3.4.5" fails. Each part is 0–255 and
            ' may carry leading zeros, as in "001".
            Dim pattern As String = "^(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\." & _
                                    "(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\." & _
                                    "(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\." & _
                                    "(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)$"
            Dim reg_ex As New System.Text.RegularExpressions.Regex(pattern)
            TryParse = reg_ex.IsMatch(ipString)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

#Region " Physical Functions "
    Public Overrides Function ToString() As String
        Try
            ToString = ip_Value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToLong() As Long
        Try
            Dim _value As Long

            Dim ipArray As New ArrayList(CType(ip_Value, String).Split(".".ToCharArray))

            ' Each part is text such as "192", converted implicitly to Long for Parse. The 8-digit
            ' binary text is then stored in a Long as if it were decimal, so "00000001" becomes 1.
            ' Its leading zeros are lost until PadLeft(8) restores them below. The leftmost part
            ' becomes the highest byte of the result.
            Dim octet_fourth As Long = LongEx.Parse(ipArray(0)).ToBinary(8, "0"c)
            Dim octet_third As Long = LongEx.Parse(ipArray(1)).ToBinary(8, "0"c)
            Dim octet_second As Long = LongEx.Parse(ipArray(2)).ToBinary(8, "0"c)
            Dim octet_first As Long = LongEx.Parse(ipArray(3)).ToBinary(8, "0"c)

            _value = BinaryEx.Parse(octet_fourth.ToString.PadLeft(8, "0"c) & octet_third.ToString.PadLeft(8, "0"c) & octet_second.ToString.PadLeft(8, "0"c) & octet_first.ToString.PadLeft(8, "0"c)).ToLong

            Return _value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToOctal(Optional ByVal PadLeft As Integer = 4, Optional ByVal PadChar As Char = "0"c, Optional ByVal separatorChar As String = "") As String
        Try
            Dim _value As String
            Dim ipArray As New ArrayList(CType(ip_Value, String).Split(".".ToCharArray))

            Dim octet_fourth As String = LongEx.Parse(ipArray(0)).ToOctal.PadLeft(2, "0"c).ToLower
            Dim octet_third As String = LongEx.Parse(ipArray(1)).ToOctal.PadLeft(2, "0"c).ToLower
            Dim octet_second As String = LongEx.Parse(ipArray(2)).ToOctal.PadLeft(2, "0"c).ToLower
            Dim octet_first As String = LongEx.Parse(ipArray(3)).ToOctal.PadLeft(2, "0"c).ToLower

            _value = octet_fourth.PadLeft(PadLeft, PadChar) & separatorChar & octet_third.PadLeft(PadLeft, PadChar) & separatorChar & octet_second.PadLeft(PadLeft, PadChar) & separatorChar & octet_first.PadLeft(PadLeft, PadChar)
            Return _value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToBinary(Optional ByVal PadLeft As Integer = 8, Optional ByVal PadChar As Char = "0"c, Optional ByVal separatorChar As String = "") As String
        Try
            Dim _value As String
            Dim ipArray As New ArrayList(CType(ip_Value, String).Split(".".ToCharArray))

            Dim octet_fourth As String = LongEx.Parse(ipArray(0)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)
            Dim octet_third As String = LongEx.Parse(ipArray(1)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)
            Dim octet_second As String = LongEx.Parse(ipArray(2)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)
            Dim octet_first As String = LongEx.Parse(ipArray(3)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)

            _value = octet_fourth & separatorChar & octet_third & separatorChar & octet_second & separatorChar & octet_first
            Return _value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToHex(Optional ByVal separatorChar As String = "") As String
        Try
            Dim _value As String
            Dim ipArray As New ArrayList(CType(ip_Value, String).Split(".".ToCharArray))

            Dim octet_fourth As String = LongEx.Parse(ipArray(0)).ToHex.PadLeft(2, "0"c).ToLower
            Dim octet_third As String = LongEx.Parse(ipArray(1)).ToHex.PadLeft(2, "0"c).ToLower
            Dim octet_second As String = LongEx.Parse(ipArray(2)).ToHex.PadLeft(2, "0"c).ToLower
            Dim octet_first As String = LongEx.Parse(ipArray(3)).ToHex.PadLeft(2, "0"c).ToLower

            _value = octet_fourth & separatorChar & octet_third & separatorChar & octet_second & separatorChar & octet_first
            Return _value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

End Class
#End Region
