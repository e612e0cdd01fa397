Option Explicit On

Imports BelsaTor.Conversions.NetworkTypes


''' <summary>
''' Marked serializable, so an instance can be serialized only when the Object held in sm_Value is
''' itself serializable.
''' </summary>
<System.Serializable()> _
Public Class SubnetMaskEx

''' <summary>
''' Raw mask value shared by every conversion, and each one casts it to String. Friend access lets
''' other code in the assembly set it directly, which bypasses TryParse.
''' </summary>
Friend sm_Value As Object

#Region "CONSTRUCTORS"

''' <summary>
''' Stores newValue without checking it. Use Parse to get validation.
''' </summary>
Public Sub New(ByVal newValue As Object)

    sm_Value = newValue

End Sub

''' <summary>
''' Leaves sm_Value as Nothing, so ToString returns Nothing and the conversions that split the text
''' fail until the field is assigned.
''' </summary>
Public Sub New()
End Sub

#End Region
    
#Region "PARSE AND TRY PARSE"
Public Shared Function Parse(ByVal smString As String) As SubnetMaskEx

    ' The null check runs first, so null input raises ArgumentNullException rather than the
    ' FormatException below.
    If smString = Nothing Then
        Throw New ArgumentNullException("smString is null.")
    End If

    If SubnetMaskEx.TryParse(smString) Then

        Return New SubnetMaskEx(smString)
    Else
        Throw New FormatException("smString is not in valid format")
    End If

End Function
Public Shared Function TryParse(ByVal smString As String) As Boolean

    ' Null returns False, whereas Parse throws for the same input.
    If smString = Nothing Then

        Return False

    End If

    Try

        Select Case smString

            Case "0.0.0.0"
                Return True
            Case "128.0.0.0"
                Return True
            Case "192.0.0.0"
                Return True
            Case "224.0.0.0"
                Return True
            Case "240.0.0.0"
                Return True
            Case "248.0.0.0"
                Return True
            Case "252.0.0.0"
                Return True
            Case "254.0.0.0"
                Return True
            Case "255.0.0.0"
                Return True
            Case "255.128.0.0"
                Return True
            Case "255.192.0.0"
                Return True
            Case "255.224.0.0"
                Return True
            Case "255.240.0.0"
                Return True
            Case "255.248.0.0"
                Return True
            Case "255.252.0.0"
                Return True
            Case "255.254.0.0"
                Return True
            Case "255.255.0.0"
                Return True
            Case "255.255.128.0"
                Return True
            Case "255.255.192.0"
                Return True
            Case "255.255.224.0"
                Return True
            Case "255.255.240.0"
                Return True
            Case "255.255.248.0"
                Return True
            Case "255.255.252.0"
                Return True
            Case "255.255.254.0"
                Return True
            Case "255.255.255.0"
                Return True
            Case "255.255.255.128"
                Return True
            Case "255.255.255.192"
                Return True
            Case "255.255.255.224"
                Return True
            Case "255.255.255.240"
                Return True
            Case "255.255.255.248"
                Return True
            Case "255.255.255.252"
                Return True
            Case "255.255.255.254"
                Return True
            Case "255.255.255.255"
                Return True
            ' Any other text is rejected, including well-formed dotted numbers that are not in the
            ' table.
            Case Else

                Return False

        End Select

    Catch ex As Exception

        ' Every method in the class ends with this handler. It replaces the original exception
        ' with a plain Exception that keeps only the message, so callers see System.Exception
        ' rather than the specific type and stack trace.
        Throw New Exception(ex.Message)

    End Try

End Function
#End Region

''' <summary>
''' Returns the stored value cast to String. For an instance built by Parse, that is the exact input
''' text.
''' </summary>
Public Overrides Function ToString() As String

    Try

        Return CType(sm_Value, String)

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function
''' <summary>
''' Builds a 32-character string of bit digits from the four octets, hands it to BinaryEx.Parse and
''' returns that result's ToLong.
''' </summary>
Public Overridable Function ToLong() As Long

    Try

        ' Splits on "." only. Fewer than four parts makes the index lookups below fail, and any
        ' parts after the fourth are ignored.
        Dim sm_Octets As ArrayList = New ArrayList(CType(sm_Value, String).Split(".".ToCharArray()))
        ' CLng reads the eight-character text from ToBinary as a decimal number, which drops its
        ' leading zeros. For example, "00001010" becomes 1010 and "00000000" becomes 0.
        Dim sm_Octet1 As Long = CLng(LongEx.Parse(sm_Octets(0)).ToBinary(8, "0"c))
        Dim sm_Octet2 As Long = CLng(LongEx.Parse(sm_Octets(1)).ToBinary(8, "0"c))
        Dim sm_Octet3 As Long = CLng(LongEx.Parse(sm_Octets(2)).ToBinary(8, "0"c))
        Dim sm_Octet4 As Long = CLng(LongEx.Parse(sm_Octets(3)).ToBinary(8, "0"c))

        Return BinaryEx.Parse(sm_Octet1.ToString.PadLeft(8, "0") & sm_Octet2.ToString.PadLeft(8, "0") & sm_Octet3.ToString.PadLeft(8, "0") & sm_Octet4.ToString.PadLeft(8, "0")).ToLong

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function
''' <summary>
''' Each octet's octal text is padded to at least two characters with "0", then padded again to
''' PadLeft with PadChar, and the four results are joined with separatorChar, which is empty by
''' default. With the defaults, octal text "377" becomes "0377". String.PadLeft never truncates, so
''' a PadLeft shorter than an octet's text leaves that octet unchanged.
''' </summary>
Public Overridable Function ToOctal(Optional ByVal PadLeft As Integer = 4, Optional ByVal PadChar As Char = "0"c, Optional ByVal separatorChar As String = "") As String

    Try

        Dim sm_Octets As ArrayList = New ArrayList(CType(sm_Value, String).Split(".".ToCharArray()))
        ' The fixed "0" pad to two characters runs before the caller's pad. With PadChar " " and
        ' PadLeft 4, an octet whose octal text is "0" becomes "  00". ToLower does not change
        ' octal digits.
        Dim sm_Octet1 As String = LongEx.Parse(sm_Octets(0)).ToOctal.PadLeft(2, "0"c).ToLower
        Dim sm_Octet2 As String = LongEx.Parse(sm_Octets(1)).ToOctal.PadLeft(2, "0"c).ToLower
        Dim sm_Octet3 As String = LongEx.Parse(sm_Octets(2)).ToOctal.PadLeft(2, "0"c).ToLower
        Dim sm_Octet4 As String = LongEx.Parse(sm_Octets(3)).ToOctal.PadLeft(2, "0"c).ToLower

        Return sm_Octet1.PadLeft(PadLeft, PadChar) & separatorChar & sm_Octet2.PadLeft(PadLeft, PadChar) & separatorChar & sm_Octet3.PadLeft(PadLeft, PadChar) & separatorChar & sm_Octet4.PadLeft(PadLeft, PadChar)

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function
Public Overridable Function ToBinary(Optional ByVal PadLeft As Integer = 8, Optional ByVal PadChar As Char = "0"c, Optional ByVal separatorChar As String = "") As String

    Try

        Dim sm_Octets As ArrayList = New ArrayList(CType(sm_Value, String).Split(".".ToCharArray()))
        Dim sm_Octet1 As String = LongEx.Parse(sm_Octets(0)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)
        Dim sm_Octet2 As String = LongEx.Parse(sm_Octets(1)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)
        Dim sm_Octet3 As String = LongEx.Parse(sm_Octets(2)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)
        Dim sm_Octet4 As String = LongEx.Parse(sm_Octets(3)).ToBinary(8, "0"c).PadLeft(PadLeft, PadChar)

        Return sm_Octet1 & separatorChar & sm_Octet2 & separatorChar & sm_Octet3 & separatorChar & sm_Octet4

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function
''' <summary>
''' Each octet's hex text is zero-padded to two characters and lowercased, so letter case does not
''' depend on what LongEx returns. With separatorChar ":", hex texts "FF", "FF", "FF" and "0" give
''' "ff:ff:ff:00".
''' </summary>
Public Overridable Function ToHex(Optional ByVal separatorChar As String = "") As String

    Try

        Dim sm_Octets As ArrayList = New ArrayList(CType(sm_Value, String).Split(".".ToCharArray()))
        Dim sm_Octet1 As String = LongEx.Parse(sm_Octets(0)).ToHex.PadLeft(2, "0"c).ToLower
        Dim sm_Octet2 As String = LongEx.Parse(sm_Octets(1)).ToHex.PadLeft(2, "0"c).ToLower
        Dim sm_Octet3 As String = LongEx.Parse(sm_Octets(2)).ToHex.PadLeft(2, "0"c).ToLower
        Dim sm_Octet4 As String = LongEx.Parse(sm_Octets(3)).ToHex.PadLeft(2, "0"c).ToLower

        Return sm_Octet1 & separatorChar & sm_Octet2 & separatorChar & sm_Octet3 & separatorChar & sm_Octet4

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function
Public Overridable Function ToSubnetNumber(Optional ByVal AddPrefix As String = "") As String

    Try

        Select Case CType(sm_Value, String)

            Case "0.0.0.0"
                Return AddPrefix & "0"
            Case "128.0.0.0"
                Return AddPrefix & "1"
            Case "192.0.0.0"
                Return AddPrefix & "2"
            Case "224.0.0.0"
                Return AddPrefix & "3"
            Case "240.0.0.0"
                Return AddPrefix & "4"
            Case "248.0.0.0"
                Return AddPrefix & "5"
            Case "252.0.0.0"
                Return AddPrefix & "6"
            Case "254.0.0.0"
                Return AddPrefix & "7"
            Case "255.0.0.0"
                Return AddPrefix & "8"
            Case "255.128.0.0"
                Return AddPrefix & "9"
            Case "255.192.0.0"
                Return AddPrefix & "10"
            Case "255.224.0.0"
                Return AddPrefix & "11"
            Case "255.240.0.0"
                Return AddPrefix & "12"
            Case "255.248.0.0"
                Return AddPrefix & "13"
            Case "255.252.0.0"
                Return AddPrefix & "14"
            Case "255.254.0.0"
                Return AddPrefix & "15"
            Case "255.255.0.0"
                Return AddPrefix & "16"
            Case "255.255.128.0"
                Return AddPrefix & "17"
            Case "255.255.192.0"
                Return AddPrefix & "18"
            Case "255.255.224.0"
                Return AddPrefix & "19"
            Case "255.255.240.0"
                Return AddPrefix & "20"
            Case "255.255.248.0"
                Return AddPrefix & "21"
            Case "255.255.252.0"
                Return AddPrefix & "22"
            Case "255.255.254.0"
                Return AddPrefix & "23"
            Case "255.255.255.0"
                Return AddPrefix & "24"
            Case "255.255.255.128"
                Return AddPrefix & "25"
            Case "255.255.255.192"
                Return AddPrefix & "26"
            Case "255.255.255.224"
                Return AddPrefix & "27"
            Case "255.255.255.240"
                Return AddPrefix & "28"
            Case "255.255.255.248"
                Return AddPrefix & "29"
            Case "255.255.255.252"
                Return AddPrefix & "30"
            Case "255.255.255.254"
                Return AddPrefix & "31"
            Case "255.255.255.255"
                Return AddPrefix & "32"
            Case Else
                ' An unlisted value throws an Exception with no message, and the Catch below wraps
                ' it again with the default message.
                Throw New Exception

        End Select

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function
Public Overridable Function ToSubnetBitmap(ByVal networkClass As SubnetBitmapNetworkClass) As String

    Try

        Select Case networkClass


            ' Class A covers /8 through /30.
            Case SubnetBitmapNetworkClass.A

                Select Case CType(sm_Value, String)

                    Case "255.0.0.0"
                        Return "0nnnnnnn.hhhhhhhh.hhhhhhhh.hhhhhhhh"
                    Case "255.128.0.0"
                        Return "0nnnnnnn.shhhhhhh.hhhhhhhh.hhhhhhhh"
                    Case "255.192.0.0"
                        Return "0nnnnnnn.sshhhhhh.hhhhhhhh.hhhhhhhh"
                    Case "255.224.0.0"
                        Return "0nnnnnnn.ssshhhhh.hhhhhhhh.hhhhhhhh"
                    Case "255.240.0.0"
                        Return "0nnnnnnn.sssshhhh.hhhhhhhh.hhhhhhhh"
                    Case "255.248.0.0"
                        Return "0nnnnnnn.ssssshhh.hhhhhhhh.hhhhhhhh"
                    Case "255.252.0.0"
                        Return "0nnnnnnn.sssssshh.hhhhhhhh.hhhhhhhh"
                    Case "255.254.0.0"
                        Return "0nnnnnnn.sssssssh.hhhhhhhh.hhhhhhhh"
                    Case "255.255.0.0"
                        Return "0nnnnnnn.ssssssss.hhhhhhhh.hhhhhhhh"
                    Case "255.255.128.0"
                        Return "0nnnnnnn.ssssssss.shhhhhhh.hhhhhhhh"
                    Case "255.255.192.0"
                        Return "0nnnnnnn.ssssssss.sshhhhhh.hhhhhhhh"
                    Case "255.255.224.0"
                        Return "0nnnnnnn.ssssssss.ssshhhhh.hhhhhhhh"
                    Case "255.255.240.0"
                        Return "0nnnnnnn.ssssssss.sssshhhh.hhhhhhhh"
                    Case "255.255.248.0"
                        Return "0nnnnnnn.ssssssss.ssssshhh.hhhhhhhh"
                    Case "255.255.252.0"
                        Return "0nnnnnnn.ssssssss.sssssshh.hhhhhhhh"
                    Case "255.255.254.0"
                        Return "0nnnnnnn.ssssssss.sssssssh.hhhhhhhh"
                    Case "255.255.255.0"
                        Return "0nnnnnnn.ssssssss.ssssssss.hhhhhhhh"
                    Case "255.255.255.128"
                        Return "0nnnnnnn.ssssssss.ssssssss.shhhhhhh"
                    Case "255.255.255.192"
                        Return "0nnnnnnn.ssssssss.ssssssss.sshhhhhh"
                    Case "255.255.255.224"
                        Return "0nnnnnnn.ssssssss.ssssssss.ssshhhhh"
                    Case "255.255.255.240"
                        Return "0nnnnnnn.ssssssss.ssssssss.sssshhhh"
                    Case "255.255.255.248"
                        Return "0nnnnnnn.ssssssss.ssssssss.ssssshhh"
                    Case "255.255.255.252"
                        Return "0nnnnnnn.ssssssss.ssssssss.sssssshh"
                    Case Else

                        ' Callers must compare the result against "Error", because an unmatched
                        ' mask returns that string instead of throwing.
                        Return "Error"

                End Select

            ' Class B covers /16 through /30.
            Case SubnetBitmapNetworkClass.B

                Select Case CType(sm_Value, String)

                    Case "255.255.0.0"
                        Return "10nnnnnn.nnnnnnnn.hhhhhhhh.hhhhhhhh"
                    Case "255.255.128.0"
                        Return "10nnnnnn.nnnnnnnn.shhhhhhh.hhhhhhhh"
                    Case "255.255.192.0"
                        Return "10nnnnnn.nnnnnnnn.sshhhhhh.hhhhhhhh"
                    Case "255.255.224.0"
                        Return "10nnnnnn.nnnnnnnn.ssshhhhh.hhhhhhhh"
                    Case "255.255.240.0"
                        Return "10nnnnnn.nnnnnnnn.sssshhhh.hhhhhhhh"
                    Case "255.255.248.0"
                        Return "10nnnnnn.nnnnnnnn.ssssshhh.hhhhhhhh"
                    Case "255.255.252.0"
                        Return "10nnnnnn.nnnnnnnn.sssssshh.hhhhhhhh"
                    Case "255.255.254.0"
                        Return "10nnnnnn.nnnnnnnn.sssssssh.hhhhhhhh"
                    Case "255.255.255.0"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.hhhhhhhh"
                    Case "255.255.255.128"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.shhhhhhh"
                    Case "255.255.255.192"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.sshhhhhh"
                    Case "255.255.255.224"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.ssshhhhh"
                    Case "255.255.255.240"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.sssshhhh"
                    Case "255.255.255.248"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.ssssshhh"
                    Case "255.255.255.252"
                        Return "10nnnnnn.nnnnnnnn.ssssssss.sssssshh"
                    Case Else

                        Return "Error"

                End Select

            ' Class C covers /24 through /30.
            Case SubnetBitmapNetworkClass.C

                Select Case CType(sm_Value, String)

                    Case "255.255.255.0"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    Case "255.255.255.128"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.shhhhhhh"
                    Case "255.255.255.192"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.sshhhhhh"
                    Case "255.255.255.224"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.ssshhhhh"
                    Case "255.255.255.240"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.sssshhhh"
                    Case "255.255.255.248"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.ssssshhh"
                    Case "255.255.255.252"
                        Return "110nnnnn.nnnnnnnn.nnnnnnnn.sssssshh"
                    Case Else

                        Return "Error"

                End Select

            ' Only an enum value other than A, B or C throws here, and it is wrapped again like
            ' the other exceptions.
            Case Else

                Throw New Exception

        End Select

    Catch ex As Exception

        Throw New Exception(ex.Message)

    End Try

End Function

End Class
