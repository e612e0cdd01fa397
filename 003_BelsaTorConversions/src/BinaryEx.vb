''' <summary>
''' Wraps a string of binary digits and converts it to other bases. Parse checks the text with
''' TryParse and stores it unchanged, so ToString returns the input exactly as given. ToLong,
''' ToOctal and ToHex each reparse the stored text as base 2 with Convert.ToInt64 on every call. Any
''' failure inside a conversion is rethrown as a plain Exception that carries only the original
''' message.
''' </summary>
<Serializable()> _
Public Class BinaryEx


#Region " Private Declarations "
    Friend b_Value As Object
#End Region

#Region " New Instance "
    Sub New()

    End Sub

    Sub New(ByVal newValue As Object)
        b_Value = newValue
    End Sub
#End Region

#Region " Parse/TryParse "
    Public Shared Function Parse(ByVal binaryString As String) As BinaryEx
        ' In Visual Basic, comparing a String to Nothing with = is also true for an empty string,
        ' so "" is refused here as null too.
        If binaryString = Nothing Then Throw New ArgumentNullException("binaryString is null.")
        If (BinaryEx.TryParse(binaryString) = True) Then
            Return New BinaryEx(binaryString)
        End If
        Throw New FormatException("binaryString is not in valid format")

    End Function

    Public Shared Function TryParse(ByVal binaryString As String) As Boolean
        If binaryString = Nothing Then Return False
        ' The string narrows to its first character, so input starting with a letter is refused
        ' here.
        If Char.IsLetter(binaryString) Then Return False
        Try
            Dim pattern As String = "^[01]+$"
            Dim reg_ex As New System.Text.RegularExpressions.Regex(pattern)
            TryParse = reg_ex.IsMatch(binaryString)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

#Region " Physical Functions "
    Public Overrides Function ToString() As String
        Try
            ToString = b_Value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToLong() As Long
        Try
            ' Example: "1010" gives 10, so ToOctal returns "12" and ToHex returns "a". A 64-digit
            ' value that starts with 1 reads as negative, and more than 64 digits overflow.
            ToLong = Convert.ToInt64(b_Value, 2)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToOctal() As String
        Try
            ToOctal = Convert.ToString(Convert.ToInt64(b_Value, 2), 8)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToHex() As String
        Try
            ToHex = Convert.ToString(Convert.ToInt64(b_Value, 2), 16)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

End Class
