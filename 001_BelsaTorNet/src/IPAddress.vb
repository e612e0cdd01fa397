' Holds an IPv4 address as a Long whose low byte is the first dotted octet, and converts it to and
' from dotted-quad text, descriptive records and subnet data. Parse validates text through
' TryParse, then builds a binary string with the fourth octet leading, so the first octet lands in
' the low bits that ToString reads back with shifts of 0, 8, 16 and 24. GetIPv4ClassDetails and
' GetIPv4SubnetDetails both start by rebuilding that same dotted string from ip_Address. The first
' reparses it into a number whose first octet is the high byte, matches it against fixed ranges
' and hands the chosen name to GetIPv4ClassDetail for its text. The second masks each octet with a
' mask built from a prefix length, and GetIPv4ClassNames lists the names GetIPv4ClassDetail
' accepts.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports Statements "

Imports BelsaTor.Conversions

#End Region

#Region " BelsaTor.Net.IPAddress "

''' <summary>
''' Represents an Internet Protocol version 4 (IPv4) address.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class IPAddress

#Region " Variables Declarations "

    Friend ip_Address As Long

    ''' <summary>
    ''' Text slot that the Address setter resets to Nothing whenever the value changes;
    ''' NonSerialized keeps it out of the serialized form, leaving ip_Address as the only serialized
    ''' field.
    ''' </summary>
    <NonSerialized()> _
    Friend ip_ToString As String

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="IPAddress" /> class.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="IPAddress" /> class with the specified address.
    ''' </summary>
    ''' <param name="newAddress">The <see cref="System.Int64" /> value of the Internet Protocol (IP) address.</param>
    ''' <exception cref="ArgumentOutOfRangeException">
    ''' <para><paramref name="newAddress" /> is less than zero.</para>
    ''' </exception>
    ''' <remarks></remarks>
    Public Sub New(ByVal newAddress As Long)
        If newAddress >= 0 Then
            ip_Address = newAddress
        Else
            Throw New ArgumentOutOfRangeException("newAddress")
        End If
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Converts a string IP address to an <see cref="IPAddress" /> instance.
    ''' </summary>
    ''' <param name="ipString">A string containing an IP address in dotted-quad format.</param>
    ''' <returns>An <see cref="IPAddress" /> instance.</returns>
    ''' <exception cref="ArgumentNullException">
    ''' <para><paramref name="ipString" /> is a null reference.</para>
    ''' </exception>
    ''' <exception cref="System.FormatException">
    ''' <para><paramref name="ipString" /> is not a valid IP address.</para>
    ''' </exception>
    ''' <remarks></remarks>
    Public Shared Function Parse(ByVal ipString As String) As IPAddress
        ' In Visual Basic, comparing a String to Nothing with = is also true for the empty string,
        ' so "" raises ArgumentNullException here rather than FormatException.
        If ipString = Nothing Then Throw New ArgumentNullException("ipString is null.")

        ' Validation is left entirely to TryParse; once it returns True the indexing of ipOctets
        ' below assumes exactly four numeric parts. A False result goes to the FormatException
        ' branch, while an exception inside TryParse propagates in its rewrapped form.
        If TryParse(ipString) Then
            Dim byt1 As Long
            Dim byt2 As Long
            Dim byt3 As Long
            Dim byt4 As Long
            ' Splitting on '.' keeps the octets in written order, so ipOctets(0) is the first
            ' octet; the ArrayList holds them as strings and CLng converts each one before it
            ' reaches LongEx.
            Dim ipOctets As New ArrayList(ipString.Split(".".ToCharArray))

            ' Convert them one by one to set 8-bit uints
            byt1 = CLng(LongEx.Parse(CLng(ipOctets(0))).ToBinary(8, "0"c))
            ' Each octet becomes its binary digit text, and CLng then reads that text as an
            ' ordinary decimal number, which drops leading zeros: octet 5 becomes 101 and octet
            ' 192 becomes 11000000. The PadLeft calls in the return restore each to a width of 8.
            byt2 = CLng(LongEx.Parse(CLng(ipOctets(1))).ToBinary(8, "0"c))
            byt3 = CLng(LongEx.Parse(CLng(ipOctets(2))).ToBinary(8, "0"c))
            byt4 = CLng(LongEx.Parse(CLng(ipOctets(3))).ToBinary(8, "0"c))

            Return New IPAddress(BinaryEx.Parse(byt4.ToString.PadLeft(8, "0"c) & _
                                                byt3.ToString.PadLeft(8, "0"c) & _
                                                byt2.ToString.PadLeft(8, "0"c) & _
                                                byt1.ToString.PadLeft(8, "0"c)).ToLong)
        Else
            ' Reached when TryParse returns False for a non-empty string.
            Throw New FormatException("ipString is not a valid IP address.")
        End If
    End Function

    ''' <summary>
    ''' Determines whether a string is a valid IP address.
    ''' </summary>
    ''' <param name="ipString">The string to validate.</param>
    ''' <returns>
    ''' <c>true</c> if <paramref name="ipString" /> is a valid IP address; otherwise, <c>false</c>.
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Overloads Function TryParse(ByVal ipString As String) As Boolean
        Try
            ' Returns the helper's Boolean unchanged and yields no parsed value; any exception the
            ' helper raises becomes an exception here rather than a False result.
            Return BelsaTor.Conversions.IPAddressEx.TryParse(ipString)
        Catch ex As FormatException
            ' A FormatException from the helper is replaced by one with a fixed message, so the
            ' caller still sees a FormatException but loses the helper's text and stack.
            Throw New FormatException("ipString is not a valid IP address.")
        Catch ex As Exception
            ' Any other exception is replaced by a plain System.Exception with the same message,
            ' so callers cannot catch it by its original type and no inner exception is attached.
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns a string that represents the current <see cref="IPAddress" />.
    ''' </summary>
    ''' <returns>A string that represents the current <see cref="IPAddress" />.</returns>
    ''' <exception cref="System.Exception">
    ''' <para>Exception message.</para>
    ''' </exception>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        Try
            ' Extracts each byte from the low end upward, so the low byte prints first;
            ' InvariantCulture keeps the digits free of culture formatting. For example, 16820416
            ' prints as 192.168.0.1.
            Return ((ip_Address And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                    "." & ((ip_Address >> 8) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                    "." & ((ip_Address >> 16) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                    "." & ((ip_Address >> 24) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gets the details of the <see cref="IPAddress" /> class names.
    ''' </summary>
    ''' <returns>A name value collection containing the class names and details of the <see cref="IPAddress" />.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetIPv4ClassNames() As System.Collections.Specialized.NameValueCollection
        Try
            ' NameValueCollection keeps insertion order, so callers enumerating it see the entries
            ' in the order added below, with each key once.
            Dim details As New System.Collections.Specialized.NameValueCollection

            ' Add in order

            details.Add("address_self_identification", "Self Identification")
            ' Keys match the IPv4ClassNames member names and the IPAddressInnerVariable values set
            ' in GetIPv4ClassDetail, and values match its IPAddressClassName texts, so the two
            ' line up string for string.
            details.Add("address_this_host", """This"" Host")
            details.Add("address_this_network", """This"" Network")
            details.Add("address_class_a_range", "Class A Range")
            details.Add("address_class_b_range", "Class B Range")
            details.Add("address_class_c_range", "Class C Range")
            details.Add("address_class_d_multicast", "Class D/Multicast")
            details.Add("address_class_e_experimental", "Class E/Experimental")
            details.Add("address_private_class_a_range", "Private Class A Range")
            details.Add("address_private_class_b_range", "Private Class B Range")
            details.Add("address_private_class_c_range", "Private Class C Range")
            details.Add("address_loopback_address", "Loopback Address")
            details.Add("address_loopback", "Loopback")
            details.Add("address_apipa", "Link Local (APIPA)")
            details.Add("address_test_net_1", "TEST-NET-1")
            details.Add("address_test_net_2", "TEST-NET-2")
            details.Add("address_test_net_3", "TEST-NET-3")
            details.Add("address_6to4_relay_anycast", "6to4 Relay Anycast")
            details.Add("address_ietf_protocol_assignments", "IETF Protocol Assignments")
            details.Add("address_nidb_testing", "NIDB Testing")
            details.Add("address_broadcast", "Broadcast")

            ' A new collection is built on every call, so a caller that changes the returned one
            ' does not affect later calls.
            Return details
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gets the details of an IPv4 address class.
    ''' </summary>
    ''' <param name="className">An item of the <see cref="NetworkTypes.IPv4ClassNames" /> enumeration.</param>
    ''' <returns>A <see cref="NetworkTypes.IPv4ClassDetails" /> structure.</returns>
    ''' <exception cref="System.Exception">
    ''' <para>Exception message.</para>
    ''' </exception>
    ''' <remarks></remarks>
    Public Shared Function GetIPv4ClassDetail(ByVal className As NetworkTypes.IPv4ClassNames) As NetworkTypes.IPv4ClassDetails
        Try
            ' Each call builds a fresh record filled only from constant strings; nothing is looked
            ' up or computed.
            Dim iPAddressDetails As New NetworkTypes.IPv4ClassDetails

            ' Each Case maps one IPv4ClassNames member to fixed text and fills all eight fields,
            ' with the inner-variable field repeating the member's own name.
            Select Case className
                Case NetworkTypes.IPv4ClassNames.address_self_identification
                    iPAddressDetails.IPAddressInnerVariable = "address_self_identification"
                    iPAddressDetails.IPAddressClassName = "Self Identification"
                    ' In every Case, IPAddressDefault is the first address of the block and
                    ' IPAddressRangeDefault is the inclusive first-to-last span as text.
                    iPAddressDetails.IPAddressDefault = "0.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "0.0.0.0 - 0.255.255.255"
                    ' Mask text is the dotted mask, then '=' and the prefix length; the multicast
                    ' and experimental entries leave it empty.
                    iPAddressDetails.IPAddressMaskDetails = "255.0.0.0 = /8"
                    ' Bit-usage text spells each octet as eight characters, with fixed bits
                    ' written as 0 or 1 and letters standing for the variable positions.
                    iPAddressDetails.IPAddressBitUsage = "00000000.xxxxxxxx.xxxxxxxx.xxxxxxxx"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "0.0.0.0/8 reserved for self-identification"
                Case NetworkTypes.IPv4ClassNames.address_this_host
                    iPAddressDetails.IPAddressInnerVariable = "address_this_host"
                    iPAddressDetails.IPAddressClassName = """This"" Host"
                    iPAddressDetails.IPAddressDefault = "0.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "0.0.0.0"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.255 = /32"
                    iPAddressDetails.IPAddressBitUsage = "0nnnnnnn.hhhhhhhh.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "0.0.0.0/32 may be used as a source address for this host on this network"
                Case NetworkTypes.IPv4ClassNames.address_this_network
                    iPAddressDetails.IPAddressInnerVariable = "address_this_network"
                    iPAddressDetails.IPAddressClassName = """This"" Network"
                    iPAddressDetails.IPAddressDefault = "0.0.0.1"
                    iPAddressDetails.IPAddressRangeDefault = "0.0.0.1 - 0.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.0.0.0 = /8"
                    iPAddressDetails.IPAddressBitUsage = "00000000.xxxxxxxx.xxxxxxxx.xxxxxxxx"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "0.0.0.0/8 - Addresses in this block refer to source hosts on ""this"" network"
                Case NetworkTypes.IPv4ClassNames.address_class_a_range
                    iPAddressDetails.IPAddressInnerVariable = "address_class_a_range"
                    iPAddressDetails.IPAddressClassName = "Class A Range"
                    iPAddressDetails.IPAddressDefault = "1.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "1.0.0.0 - 126.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.0.0.0 = /8"
                    iPAddressDetails.IPAddressBitUsage = "0nnnnnnn.hhhhhhhh.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC791 | http://www.iana.org/go/rfc791"
                    iPAddressDetails.IPAddressDescription = "The first class, designated as Class A, contained all addresses in which the most significant bit is zero. The network number for this class is given by the next 7 bits, therefore accommodating 128 networks in total, including the zero network, and including the existing IP networks already allocated. Supports 16 million hosts on each of 127 networks."
                Case NetworkTypes.IPv4ClassNames.address_class_b_range
                    iPAddressDetails.IPAddressInnerVariable = "address_class_b_range"
                    iPAddressDetails.IPAddressClassName = "Class B Range"
                    iPAddressDetails.IPAddressDefault = "128.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "128.0.0.0 - 191.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.0.0 = /16"
                    iPAddressDetails.IPAddressBitUsage = "10nnnnnn.nnnnnnnn.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC791 | http://www.iana.org/go/rfc791"
                    iPAddressDetails.IPAddressDescription = "A Class B network was a network in which all addresses had the two most-significant bits set to 1 and 0. For these networks, the network address was given by the next 14 bits of the address, thus leaving 16 bits for numbering host on the network for a total of 65,536 addresses per network. Supports 65,000 hosts on each of 16,000 networks."
                Case NetworkTypes.IPv4ClassNames.address_class_c_range
                    iPAddressDetails.IPAddressInnerVariable = "address_class_c_range"
                    iPAddressDetails.IPAddressClassName = "Class C Range"
                    iPAddressDetails.IPAddressDefault = "192.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "192.0.0.0 - 223.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.0 = /24"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC791 | http://www.iana.org/go/rfc791"
                    iPAddressDetails.IPAddressDescription = "Class C was defined with the 3 high-order bits set to 1, 1, and 0, and designating the next 21 bits to number the networks, leaving each network with 256 local addresses. Supports 254 hosts on each of 2 million networks."
                Case NetworkTypes.IPv4ClassNames.address_class_d_multicast
                    iPAddressDetails.IPAddressInnerVariable = "address_class_d_multicast"
                    iPAddressDetails.IPAddressClassName = "Class D/Multicast"
                    iPAddressDetails.IPAddressDefault = "224.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "224.0.0.0 - 239.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = ""
                    iPAddressDetails.IPAddressBitUsage = "1110gggg.gggggggg.gggggggg.gggggggg"
                    iPAddressDetails.IPAddressRFCDetails = "RFC3171 | http://www.iana.org/go/rfc3171"
                    iPAddressDetails.IPAddressDescription = "Multicast (formerly ""Class D""). Reserved for multicast groups."
                Case NetworkTypes.IPv4ClassNames.address_class_e_experimental
                    iPAddressDetails.IPAddressInnerVariable = "address_class_e_experimental"
                    iPAddressDetails.IPAddressClassName = "Class E/Experimental"
                    iPAddressDetails.IPAddressDefault = "240.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "240.0.0.0 - 255.255.255.254"
                    iPAddressDetails.IPAddressMaskDetails = ""
                    iPAddressDetails.IPAddressBitUsage = "1111xxxx.xxxxxxxx.xxxxxxxx.xxxxxxxx"
                    iPAddressDetails.IPAddressRFCDetails = "RFC1112 | http://www.iana.org/go/rfc1112"
                    iPAddressDetails.IPAddressDescription = "Reserved for future use (formerly ""Class E""). Reserved for future use, or Research and Development Purposes."
                Case NetworkTypes.IPv4ClassNames.address_private_class_a_range
                    iPAddressDetails.IPAddressInnerVariable = "address_private_class_a_range"
                    iPAddressDetails.IPAddressClassName = "Private Class A Range"
                    iPAddressDetails.IPAddressDefault = "10.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "10.0.0.0 - 10.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.0.0.0 = /8"
                    iPAddressDetails.IPAddressBitUsage = "0nnnnnnn.hhhhhhhh.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC1918 | http://www.iana.org/go/rfc1918"
                    iPAddressDetails.IPAddressDescription = "Reserved for Private-Use Networks."
                Case NetworkTypes.IPv4ClassNames.address_private_class_b_range
                    iPAddressDetails.IPAddressInnerVariable = "address_private_class_b_range"
                    iPAddressDetails.IPAddressClassName = "Private Class B Range"
                    iPAddressDetails.IPAddressDefault = "172.16.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "172.16.0.0 - 172.31.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.240.0.0 = /12"
                    iPAddressDetails.IPAddressBitUsage = "10nnnnnn.sssshhhh.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC1918 | http://www.iana.org/go/rfc1918"
                    iPAddressDetails.IPAddressDescription = "Reserved for Private-Use Networks."
                Case NetworkTypes.IPv4ClassNames.address_private_class_c_range
                    iPAddressDetails.IPAddressInnerVariable = "address_private_class_c_range"
                    iPAddressDetails.IPAddressClassName = "Private Class C Range"
                    iPAddressDetails.IPAddressDefault = "192.168.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "192.168.0.0 - 192.168.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.0.0 = /16"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.ssssssss.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC1918 | http://www.iana.org/go/rfc1918"
                    iPAddressDetails.IPAddressDescription = "Reserved for Private-Use Networks."
                Case NetworkTypes.IPv4ClassNames.address_loopback_address
                    iPAddressDetails.IPAddressInnerVariable = "address_loopback_address"
                    iPAddressDetails.IPAddressClassName = "Loopback Address"
                    iPAddressDetails.IPAddressDefault = "127.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "127.0.0.0 - 127.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.0.0.0 = /8"
                    iPAddressDetails.IPAddressBitUsage = "01111111.xxxxxxxx.xxxxxxxx.xxxxxxxx"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "127.0.0.0/8 is reserved for Loopback Address"
                Case NetworkTypes.IPv4ClassNames.address_loopback
                    iPAddressDetails.IPAddressInnerVariable = "address_loopback"
                    iPAddressDetails.IPAddressClassName = "Loopback"
                    iPAddressDetails.IPAddressDefault = "127.0.0.1"
                    iPAddressDetails.IPAddressRangeDefault = "127.0.0.1 - 127.0.0.1"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.255 = /32"
                    iPAddressDetails.IPAddressBitUsage = "01111111.xxxxxxxx.xxxxxxxx.xxxxxxxx"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "127.0.0.1/32 is reserved for Loopback"
                Case NetworkTypes.IPv4ClassNames.address_apipa
                    iPAddressDetails.IPAddressInnerVariable = "address_apipa"
                    iPAddressDetails.IPAddressClassName = "Link Local (APIPA)"
                    iPAddressDetails.IPAddressDefault = "169.254.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "169.254.0.0 - 169.254.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.0.0 = /16"
                    iPAddressDetails.IPAddressBitUsage = "10nnnnnn.nnnnnnnn.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "169.254.0.0/16 reserved for Link Local (Automatic Private IP Addressing - APIPA). A feature of Microsoft Windows, APIPA is a DHCP failover mechanism. With APIPA, DHCP clients can obtain IP addresses when DHCP servers are nonfunctional. APIPA exists in all popular versions of Windows except Windows NT. When a DHCP server fails, APIPA allocates addresses in the private range 169.254.0.1 to 169.254.255.254. Clients verify their address is unique on the LAN using ARP. When the DHCP server is again able to service requests, clients update their addresses automatically. In APIPA, all devices use the default network mask 255.255.0.0 and all reside on the same subnet."
                Case NetworkTypes.IPv4ClassNames.address_test_net_1
                    iPAddressDetails.IPAddressInnerVariable = "address_test_net_1"
                    iPAddressDetails.IPAddressClassName = "TEST-NET-1"
                    iPAddressDetails.IPAddressDefault = "192.0.2.0"
                    iPAddressDetails.IPAddressRangeDefault = "192.0.2.0 - 192.0.2.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.0 = /24"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5737 | http://www.iana.org/go/rfc5737"
                    iPAddressDetails.IPAddressDescription = "192.0.2.0/24  reserved for TEST-NET-1"
                Case NetworkTypes.IPv4ClassNames.address_test_net_2
                    iPAddressDetails.IPAddressInnerVariable = "address_test_net_2"
                    iPAddressDetails.IPAddressClassName = "TEST-NET-2"
                    iPAddressDetails.IPAddressDefault = "198.51.100.0"
                    iPAddressDetails.IPAddressRangeDefault = "198.51.100.0 - 198.51.100.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.0 = /24"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5737 | http://www.iana.org/go/rfc5737"
                    iPAddressDetails.IPAddressDescription = "198.51.100.0/24  reserved for TEST-NET-2"
                Case NetworkTypes.IPv4ClassNames.address_test_net_3
                    iPAddressDetails.IPAddressInnerVariable = "address_test_net_3"
                    iPAddressDetails.IPAddressClassName = "TEST-NET-3"
                    iPAddressDetails.IPAddressDefault = "203.0.113.0"
                    iPAddressDetails.IPAddressRangeDefault = "203.0.113.0 - 203.0.113.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.0 = /24"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5737 | http://www.iana.org/go/rfc5737"
                    iPAddressDetails.IPAddressDescription = "203.0.113.0/24  reserved for TEST-NET-3"
                Case NetworkTypes.IPv4ClassNames.address_6to4_relay_anycast
                    iPAddressDetails.IPAddressInnerVariable = "address_6to4_relay_anycast"
                    iPAddressDetails.IPAddressClassName = "6to4 Relay Anycast"
                    iPAddressDetails.IPAddressDefault = "192.88.99.0"
                    iPAddressDetails.IPAddressRangeDefault = "192.88.99.0 - 192.88.99.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.0 = /24"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC3068 | http://www.iana.org/go/rfc3068"
                    iPAddressDetails.IPAddressDescription = "192.88.99.0/24 reserved for 6to4 Relay Anycast"
                Case NetworkTypes.IPv4ClassNames.address_ietf_protocol_assignments
                    iPAddressDetails.IPAddressInnerVariable = "address_ietf_protocol_assignments"
                    iPAddressDetails.IPAddressClassName = "IETF Protocol Assignments"
                    iPAddressDetails.IPAddressDefault = "192.0.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "192.0.0.0 - 192.0.0.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.0 = /24"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.nnnnnnnn.nnnnnnnn.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5736 | http://www.iana.org/go/rfc5736"
                    iPAddressDetails.IPAddressDescription = "192.0.0.0/24 reserved for IANA IPv4 Special Purpose Address Registry. IETF protocol assignments."
                Case NetworkTypes.IPv4ClassNames.address_nidb_testing
                    iPAddressDetails.IPAddressInnerVariable = "address_nidb_testing"
                    iPAddressDetails.IPAddressClassName = "NIDB Testing"
                    iPAddressDetails.IPAddressDefault = "198.18.0.0"
                    iPAddressDetails.IPAddressRangeDefault = "198.18.0.0 - 198.19.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.254.0.0 = /15"
                    iPAddressDetails.IPAddressBitUsage = "110nnnnn.sssssssh.hhhhhhhh.hhhhhhhh"
                    iPAddressDetails.IPAddressRFCDetails = "RFC5735 | http://www.iana.org/go/rfc5735"
                    iPAddressDetails.IPAddressDescription = "198.18.0.0/15 reserved for Network Interconnect Device Benchmark Testing"
                Case NetworkTypes.IPv4ClassNames.address_broadcast
                    iPAddressDetails.IPAddressInnerVariable = "address_broadcast"
                    iPAddressDetails.IPAddressClassName = "Broadcast"
                    iPAddressDetails.IPAddressDefault = "255.255.255.255"
                    iPAddressDetails.IPAddressRangeDefault = "255.255.255.255 - 255.255.255.255"
                    iPAddressDetails.IPAddressMaskDetails = "255.255.255.255 = /32"
                    iPAddressDetails.IPAddressBitUsage = "11111111.11111111.11111111.11111111"
                    iPAddressDetails.IPAddressRFCDetails = "RFC0919 & RFC0922 | http://www.iana.org/go/rfc0919 & http://www.iana.org/go/rfc0922"
                    iPAddressDetails.IPAddressDescription = "255.255.255.255 is reserved for ""limited broadcast"" destination address"
                Case Else
                    ' Any enumeration value not handled above lands here; the bare Exception is
                    ' caught just below and rethrown with only its default message.
                    Throw New Exception
            End Select

            Return iPAddressDetails
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gets the details of this <see cref="IPAddress" /> class.
    ''' </summary>
    ''' <returns>A <see cref="NetworkTypes.IPv4ClassDetails" /> structure.</returns>
    ''' <exception cref="System.Exception">
    ''' <para>Exception message.</para>
    ''' </exception>
    ''' <remarks></remarks>
    Public Overridable Function GetIPv4ClassDetails() As NetworkTypes.IPv4ClassDetails
        ' Rebuilds the dotted string from ip_Address in the same way as ToString, taking the first
        ' octet from the low byte.
        Dim ipString As String = (ip_Address And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            "." & ((ip_Address >> 8) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            "." & ((ip_Address >> 16) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            "." & ((ip_Address >> 24) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Dim ipLong As Long = BelsaTor.Conversions.IPAddressEx.Parse(ipString).ToLong
        Dim iPAddressDetails As New NetworkTypes.IPv4ClassDetails

        Try
            ' Select Case takes the first matching Case, so the narrow special-purpose blocks must
            ' stay above the broad class ranges that contain them; moving a class range higher
            ' would hide those blocks.
            Select Case ipLong
                Case 0
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_this_host)
                Case 1 To 16777215
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_this_network)
                Case 167772160 To 184549375
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_private_class_a_range)
                Case 2886729728 To 2887778303
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_private_class_b_range)
                Case 3232235520 To 3232301055
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_private_class_c_range)
                Case 2130706433
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_loopback)
                Case 2130706432 To 2147483647
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_loopback_address)
                Case 2851995648 To 2852061183
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_apipa)
                Case 3221225984 To 3221226239
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_test_net_1)
                Case 3325256704 To 3325256959
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_test_net_2)
                Case 3405803776 To 3405804031
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_test_net_3)
                Case 3227017984 To 3227018239
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_6to4_relay_anycast)
                Case 3221225472 To 3221225727
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_ietf_protocol_assignments)
                Case 3323068416 To 3323199487
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_nidb_testing)
                Case 4294967295
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_broadcast)
                Case 16777216 To 2130706431
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_class_a_range)
                Case 2147483648 To 3221225471
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_class_b_range)
                Case 3221225472 To 3758096383
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_class_c_range)
                Case 3758096384 To 4026531839
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_class_d_multicast)
                Case 4026531840 To 4294967294
                    iPAddressDetails = GetIPv4ClassDetail(NetworkTypes.IPv4ClassNames.address_class_e_experimental)
                ' Reached only for a value below 0 or above 4294967295.
                Case Else
                    Throw New Exception
            End Select

            Return iPAddressDetails
        Catch ex As Exception
            ' A failure from GetIPv4ClassDetail or the Case Else is rethrown as a plain Exception
            ' that keeps only the message.
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gets the subnet information for this <see cref="IPAddress" /> class.
    ''' </summary>
    ''' <param name="smNumber">The number from the CIDR notation subnet mask. For example, in CIDR /24, 24 is the <paramref name="smNumber" />.</param>
    ''' <returns>A <see cref="NetworkTypes.IPv4NetworkInfo" /> structure.</returns>
    ''' <remarks>If you want to get the subnet information, you can call this function.</remarks>
    Public Overridable Function GetIPv4SubnetDetails(ByVal smNumber As Integer) As NetworkTypes.IPv4NetworkInfo
        ' The same dotted rebuild as ToString; the octets are then split back out, so ipByt1 is
        ' the first written octet.
        Dim ipString As String = (ip_Address And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            "." & ((ip_Address >> 8) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            "." & ((ip_Address >> 16) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            "." & ((ip_Address >> 24) And 255).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Dim netInfo As New NetworkTypes.IPv4NetworkInfo
        Dim broadcastByt1 As Long = 0
        Dim broadcastByt2 As Long = 0
        Dim broadcastByt3 As Long = 0
        Dim broadcastByt4 As Long = 0
        Dim ipOctets As New ArrayList(ipString.Split(".".ToCharArray))
        Dim ipByt1 As Integer = CInt(ipOctets(0))
        Dim ipByt2 As Integer = CInt(ipOctets(1))
        Dim ipByt3 As Integer = CInt(ipOctets(2))
        Dim ipByt4 As Integer = CInt(ipOctets(3))
        Dim smNum As Integer
        Dim smByt1 As Long
        Dim smByt2 As Long
        Dim smByt3 As Long
        Dim smByt4 As Long
        Dim networkByt1 As Long
        Dim networkByt2 As Long
        Dim networkByt3 As Long
        Dim networkByt4 As Long
        Dim sm As Long

        ' Builds a 32-bit mask with the top smNumber bits set by shifting right and adding bit 31
        ' on each pass; after 24 passes sm is FFFFFF00 hex. A zero or negative smNumber skips the
        ' loop and leaves an all-zero mask. Above 32, each extra pass shifts out a low 1 and adds
        ' it back at the top, so the mask stays all ones.
        For smNum = 0 To smNumber - 1
            sm = sm >> 1
            ' The L suffix makes the literal a positive Long (2147483648); without it &H80000000
            ' would be a negative Integer, and the addition would not set bit 31.
            sm = sm + &H80000000L
        Next

        ' smByt1 is the mask's low byte, which applies to the last written octet, and smByt4 is
        ' its high byte, which applies to the first; that is why the pairings below cross over.
        smByt1 = sm And &HFF
        smByt2 = (sm >> 8) And &HFF
        smByt3 = (sm >> 16) And &HFF
        smByt4 = (sm >> 24) And &HFF
        networkByt1 = (ipByt1 And &HFF) And (smByt4 And &HFF)
        networkByt2 = (ipByt2 And &HFF) And (smByt3 And &HFF)
        networkByt3 = (ipByt3 And &HFF) And (smByt2 And &HFF)
        networkByt4 = (ipByt4 And &HFF) And (smByt1 And &HFF)
        ' Not binds tighter than And in Visual Basic, so each term is the inverted mask byte cut
        ' to 8 bits, and OR-ing it sets every host bit. In the /26 example the last octet is 130
        ' Or 63 = 191, giving 192.168.1.191.
        broadcastByt1 = ((ipByt1 And &HFF) Or (Not smByt4 And &HFF))
        broadcastByt2 = ((ipByt2 And &HFF) Or (Not smByt3 And &HFF))
        broadcastByt3 = ((ipByt3 And &HFF) Or (Not smByt2 And &HFF))
        broadcastByt4 = ((ipByt4 And &HFF) Or (Not smByt1 And &HFF))
        netInfo.NetworkAddress = CStr(networkByt1) & "." & CStr(networkByt2) & "." & CStr(networkByt3) & "." & CStr(networkByt4)
        ' The first host adds 1 to the last octet only, with no carry. For prefixes up to 30 the
        ' network's last octet has its two low bits clear, so the sum stays within 255; the /26
        ' example gives 192.168.1.129.
        netInfo.FirstIP = CStr(networkByt1) & "." & _
                            CStr(networkByt2) & "." & _
                            CStr(networkByt3) & "." & _
                            CStr(networkByt4 + 1)
        netInfo.BroadcastAddress = CStr(broadcastByt1) & "." & CStr(broadcastByt2) & "." & CStr(broadcastByt3) & "." & CStr(broadcastByt4)

        ' For /31 and /32 there is no room for a separate last host, so LastIP gets the same text
        ' as FirstIP; an smNumber of 33 or more also takes this branch.
        If smNumber > 30 Then
            netInfo.LastIP = CStr(networkByt1) & "." & _
                                CStr(networkByt2) & "." & _
                                CStr(networkByt3) & "." & _
                                CStr(networkByt4 + 1)
        Else
            ' Otherwise the last host is the broadcast with 1 taken from its last octet; with a
            ' prefix of 30 or less that octet has its two low bits set, so it never drops below 0.
            ' The /26 example gives 192.168.1.190.
            netInfo.LastIP = CStr(broadcastByt1) & "." & _
                                CStr(broadcastByt2) & "." & _
                                CStr(broadcastByt3) & "." & _
                                CStr(broadcastByt4 - 1)
        End If

        ' This method has no Try wrapper, so any failure in it propagates with its original
        ' exception type.
        Return netInfo
    End Function

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Gets the <see cref="System.Int64" /> value of this <see cref="IPAddress" />.
    ''' </summary>
    ''' <value></value>
    ''' <returns>An <see cref="System.Int64" /> value.</returns>
    ''' <remarks></remarks>
    Public Property Address() As Long
        Get
            Return ip_Address
        End Get
        Set(ByVal value As Long)
            ' Assigning the current value does nothing; a different value clears ip_ToString
            ' before it is stored. The setter accepts any Long, including the negatives that the
            ' Long constructor rejects.
            If ip_Address <> value Then
                ip_ToString = Nothing
                ip_Address = value
            End If
        End Set
    End Property

#End Region

End Class

#End Region
