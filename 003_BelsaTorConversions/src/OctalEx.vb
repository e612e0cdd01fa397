''' <summary>
''' Wraps a string of octal digits and converts it to decimal, binary or hex; TryParse accepts it
''' only when every character is 0 to 7. Parse keeps the text as given for ToString. Each converter
''' reparses it as base 8 with Convert.ToInt64 on every call and rethrows failures as a plain
''' Exception with the original message.
''' </summary>
<Serializable()> _
Public Class OctalEx


#Region " Private Declarations "
    Friend o_Value As Object
#End Region

#Region " New Instance "
    Sub New()

    End Sub

    Sub New(ByVal newValue As Object)
        o_Value = newValue
    End Sub
#End Region

#Region " Parse/TryParse "
    Public Shared Function Parse(ByVal octalString As String) As OctalEx
        ' An empty string also equals Nothing here, so it is refused as null.
        If octalString = Nothing Then Throw New ArgumentNullException("octalString is null.")
        If (OctalEx.TryParse(octalString) = True) Then
            Return New OctalEx(octalString)
        End If
        Throw New FormatException("octalString is not in valid format")
    End Function

    Public Shared Function TryParse(ByVal octalString As String) As Boolean
        If octalString = Nothing Then Return False
        Try
            Dim pattern As String = "^[0-7]+$"
            Dim reg_ex As New System.Text.RegularExpressions.Regex(pattern)
            TryParse = reg_ex.IsMatch(octalString)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

#Region " Physical Functions "
    Public Overrides Function ToString() As String
        Try
            ToString = o_Value
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToLong() As Long
        Try
            Return Convert.ToInt64(o_Value, 8)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToBinary(Optional ByVal PadLeft As Integer = 8, Optional ByVal PadChar As Char = "0"c) As String
        Try
            ' Example: "17" is 15, giving "00001111" here and "f" from ToHex. PadLeft never trims
            ' a longer result.
            Return Convert.ToString(Convert.ToInt64(o_Value, 8), 2).PadLeft(PadLeft, PadChar)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Overridable Function ToHex() As String
        Try
            Return Convert.ToString(Convert.ToInt64(o_Value, 8), 16)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region
End Class
