Imports System.Globalization
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports BelsaTor.Conversions

Public Class NetworkTypes

    ''' <summary>
    ''' The commonly accepted standard classes assigned to each network address.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum IPv4ClassNames
        ''' <summary>
        ''' The "Self-Identification" address on the current network.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 3330, and IANA</remarks>
        address_self_identification
        ''' <summary>
        ''' The "This Host on This Network" address.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and IANA</remarks>
        address_this_host
        ''' <summary>
        ''' A "This Network" address. Standard Class A, however it is never routed and implied. Typically, this address is all zeroes in the subnet area.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and IANA</remarks>
        address_this_network
        ''' <summary>
        ''' A standard Class A address. On the public internet, besides a few reserved areas, these are your typical "routed IP Addresses"
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 1700, and IANA</remarks>
        address_class_a_range
        ''' <summary>
        ''' A standard Class B address.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 1700, and IANA</remarks>
        address_class_b_range
        ''' <summary>
        ''' A standard Class C address.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 1700, and IANA</remarks>
        address_class_c_range
        ''' <summary>
        ''' A standard Class D address. Special purpose multicast address that assigns a group of computers a "broadcast" area. IPv6 does not implement this.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 1112, RFC 3171, and IANA</remarks>
        address_class_d_multicast
        ''' <summary>
        ''' A standard Class E address. Special purpose experimental address range. If a consumer router reports an E.x.x.x IP as a gateway router, your ISP is misconfigured.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and IANA</remarks>
        address_class_e_experimental
        ''' <summary>
        ''' Private Network Space for Class A. Equated to a "single company/department/organization/etc.". On the public internet, these are always unrouted.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and RFC 1918</remarks>
        address_private_class_a_range
        ''' <summary>
        ''' Private Network Space for Class B. Equated to a "single company/department/organization/etc.". On the public internet, these are always unrouted.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and RFC 1918</remarks>
        address_private_class_b_range
        ''' <summary>
        ''' Private Network Space for Class C. Equated to a "single company/department/organization/etc.". On the public internet, these are always unrouted.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and RFC 1918</remarks>
        address_private_class_c_range
        ''' <summary>
        ''' An IP to be used as a loopback address. Informal use would be "localhost". Other common usages are Class A, B, and C's ".1" address.
        ''' </summary>
        ''' <remarks></remarks>
        address_loopback_address
        ''' <summary>
        ''' The block of addresses reserved for loopback.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735</remarks>
        address_loopback
        ''' <summary>
        ''' Automatic Private IP Addressing (APIPA). Assigned randomly by your DHCP server when you are unable to communicate with your ISP. APIPA addresses cannot be routed beyond your firewall. Only found in Windows based computers.
        ''' </summary>
        ''' <remarks>Defined by RFC 3927 and IANA</remarks>
        address_apipa
        ''' <summary>
        ''' Block of addresses reserved for testing. "Used to construct servers in a test environment". These reserved addresses may not be used for any other purpose. "192.0.2.0/24"
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 3330, and IANA</remarks>
        address_test_net_1
        ''' <summary>
        ''' Block of addresses reserved for testing. Same as above. "198.51.100.0/24"
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 3330, and IANA</remarks>
        address_test_net_2
        ''' <summary>
        ''' Block of addresses reserved for testing. Same as above. "203.0.113.0/24"
        ''' </summary>
        ''' <remarks>Defined by RFC 5735, RFC 3330, and IANA</remarks>
        address_test_net_3
        ''' <summary>
        ''' "Relays IPv6 traffic over an IPv4 network and provides native 6to4 relays on the Internet". v1.5: "deprecated and should not be used in contexts other than blackholing."
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and RFC 3068</remarks>
        address_6to4_relay_anycast
        ''' <summary>
        ''' "IPv4 Special Purpose Address Registry". Reserved for future use.
        ''' </summary>
        ''' <remarks>Defined by RFC 5735 and IANA. "192.0.0.0/24"</remarks>
        address_ietf_protocol_assignments
        ''' <summary>
        ''' Testing done via Net 4 Class A. Inside your private home space. "Used for benchmark testing of inter-network communications devices"
        ''' </summary>
        ''' <remarks>Defined by RFC5735 and RFC 2544. "198.18.0.0/15"</remarks>
        address_nidb_testing
        ''' <summary>
        ''' An IP to be used to send broadcasts. Definitely a reserved address, and typically non-routed.
        ''' </summary>
        ''' <remarks>Defined by RFC5735. "255.255.255.255/32"</remarks>
        address_broadcast
    End Enum

    ''' <summary>
    ''' Broad structure to contain the variables that define an IPv4 Class
    ''' </summary>
    ''' <remarks></remarks>
    Structure IPv4ClassDetails
        Dim IPAddressInnerVariable As String
        Dim IPAddressClassName As String
        Dim IPAddressDefault As String
        Dim IPAddressRangeDefault As String
        Dim IPAddressMaskDetails As String
        Dim IPAddressBitUsage As String
        Dim IPAddressRFCDetails As String
        Dim IPAddressDescription As String
    End Structure

    ''' <summary>
    ''' Structure to contain network info.
    ''' </summary>
    ''' <remarks></remarks>
    Structure IPv4NetworkInfo
        Dim FirstIP As String
        Dim LastIP As String
        Dim BroadcastAddress As String
        Dim NetworkAddress As String
    End Structure

End Class


''' <summary>
''' Only sm_Address takes part in serialization; sm_ToString is marked NonSerialized and is
''' Nothing after deserialization.
''' </summary>
<Serializable()> _
Public Class SubnetMask

    ''' <summary>
    ''' Holds the 32-bit mask with the first octet in the low byte, the layout that Parse builds
    ''' and ToString reads.
    ''' </summary>
    Friend sm_Address As Long
    <NonSerialized()> Friend sm_ToString As String

#Region " Constructor "

    ''' <summary>
    ''' Creates a new blank SubnetMask.
    ''' </summary>
    Public Sub New()
        'nothing to do
    End Sub

    ''' <summary>
    ''' Creates a new SubnetMask.
    ''' </summary>
    ''' <param name="newAddress">The address of new Subnet Mask.</param>
    Public Sub New(ByVal newAddress As Long)
        ' For a Long, Nothing compares equal to 0, so zero, the valid /0 mask, is let through.
        If newAddress = Nothing And Not (newAddress = 0) Then
            Throw New ArgumentNullException("newAddress is null.")
        End If
        sm_Address = newAddress
    End Sub

#End Region

#Region " Parsing "

    ''' <summary>
    ''' Parses a string into a Subnet Mask.
    ''' </summary>
    ''' <param name="smString">A string to parse into a Subnet Mask.</param>
    ''' <returns>Returns a new Subnet Mask.</returns>
    ''' <remarks>smString cannot be null and must be a valid subnet mask.</remarks>
    Public Shared Function Parse(ByVal smString As String) As SubnetMask
        'check for null
        If smString = Nothing Then
            ' In Visual Basic an empty string also compares equal to Nothing, so "" takes this
            ' branch too instead of reaching TryParse.
            Throw New ArgumentNullException("smString is null.")
        End If

        If TryParse(smString) Then
            Dim sA1 As Int64
            Dim sA2 As Int64
            Dim sA3 As Int64
            Dim sA4 As Int64
            ' Only the first four dot-separated parts are read, so any text after a fourth dot
            ' never reaches the stored value.
            Dim uStringSplit As New ArrayList(smString.Split(".".ToCharArray))
            ' CLng turns the digit string from ToBinary into a Long, which drops leading
            ' zeros. PadLeft(8) on the next line puts them back so each octet fills exactly
            ' eight characters.
            sA1 = CLng(LongEx.Parse(CLng(uStringSplit(0))).ToBinary(8, "0"c))
            sA2 = CLng(LongEx.Parse(CLng(uStringSplit(1))).ToBinary(8, "0"c))
            sA3 = CLng(LongEx.Parse(CLng(uStringSplit(2))).ToBinary(8, "0"c))
            sA4 = CLng(LongEx.Parse(CLng(uStringSplit(3))).ToBinary(8, "0"c))
            ' The fourth octet is placed first and the first octet last. ToString reads the
            ' first octet from the low byte, so this reversed layout is what lets Parse and
            ' ToString round-trip. Change both places together or not at all.
            Return New SubnetMask(BinaryEx.Parse(sA4.ToString.PadLeft(8, "0"c) & sA3.ToString.PadLeft(8, "0"c) & sA2.ToString.PadLeft(8, "0"c) & sA1.ToString.PadLeft(8, "0"c)).ToLong)
        Else
            Throw New FormatException("smString is not a valid SubnetMask address.")
        End If
    End Function

    ''' <summary>
    ''' Checks whether a string can be parsed into a Subnet Mask.
    ''' </summary>
    ''' <param name="smString">A string to parse into a Subnet Mask.</param>
    ''' <returns>Returns true or false depending on success.</returns>
    ''' <remarks>smString cannot be null and must be a valid subnet mask.</remarks>
    Public Shared Function TryParse(ByVal smString As String) As Boolean
        ' The result comes straight from SubnetMaskEx.TryParse. Exceptions are not turned into
        ' False; they are rethrown to the caller.
        Try
            Return SubnetMaskEx.TryParse(smString)
        Catch fEx As FormatException
            ' The caller gets this fixed message in place of the original FormatException's
            ' text.
            Throw New FormatException("smString is not a valid SubnetMask address.")
        Catch ex As Exception
            ' Any other exception reaches the caller as a plain Exception carrying only the
            ' message, so it cannot be caught by its original type.
            Throw New Exception(ex.Message)
        End Try
    End Function

#End Region

#Region "Normal Functions"

    ''' <summary>
    ''' Returns this Subnet Mask as a String.
    ''' </summary>
    ''' <returns>Returns this Subnet Mask as a String.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        Try
            Return (sm_Address And 255).ToString(CultureInfo.InvariantCulture) & "." & _
                           ((sm_Address >> 8) And 255).ToString(CultureInfo.InvariantCulture) & "." & _
                           ((sm_Address >> 16) And 255).ToString(CultureInfo.InvariantCulture) & "." & _
                           ((sm_Address >> 24) And 255).ToString(CultureInfo.InvariantCulture)
        Catch ex As Exception
            ' As in TryParse, a failure surfaces as a plain Exception with only the original
            ' message.
            Throw New Exception(ex.Message)
        End Try
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Gets or sets the Address of this Subnet Mask.
    ''' </summary>
    ''' <value>Sets/Returns this address as a long.</value>
    ''' <returns>Returns this address as a long.</returns>
    ''' <remarks></remarks>
    Public Property Address() As Long
        Get
            Return sm_Address
        End Get
        Set(ByVal Value As Long)
            ' Writing the same value leaves sm_ToString as it is; only a real change clears
            ' it.
            If sm_Address <> Value Then
                ' Cleared before the new address is stored, so sm_ToString cannot keep text
                ' for the previous address.
                sm_ToString = Nothing
                sm_Address = Value
            End If
        End Set
    End Property
#End Region
End Class
