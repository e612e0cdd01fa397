Imports BelsaTor.Conversions
Imports BitmapClass = BelsaTor.Conversions.NetworkTypes.SubnetBitmapNetworkClass
Imports ClassNames = BelsaTor.Net.NetworkTypes.IPv4ClassNames
Imports NetAddress = BelsaTor.Net.IPAddress

''' <summary>
''' The public calls of BelsaTor.Conversions and BelsaTor.Net, as a caller makes them.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Each base wraps one value. 1010 in binary is 10, which is 12 in octal and a in hex, and 17
    ''' in octal is 15. Hex input takes either case, but output is always lower case. ToBinary pads
    ''' to at least eight digits, so 1ff keeps all nine of its binary digits.
    ''' </summary>
    <Fact>
    Public Sub NumberBases_ConvertBetweenEachOther()
        Assert.Equal(10L, BinaryEx.Parse("1010").ToLong())
        Assert.Equal("12", BinaryEx.Parse("1010").ToOctal())
        Assert.Equal("a", BinaryEx.Parse("1010").ToHex())
        Assert.Equal(15L, OctalEx.Parse("17").ToLong())
        Assert.Equal("00001111", OctalEx.Parse("17").ToBinary())
        Assert.Equal("f", OctalEx.Parse("17").ToHex())
        Assert.Equal(255L, HexEx.Parse("fF").ToLong())
        Assert.Equal("377", HexEx.Parse("ff").ToOctal())
        Assert.Equal("00001010", HexEx.Parse("a").ToBinary())
        Assert.Equal("111111111", HexEx.Parse("1ff").ToBinary())
        Assert.Equal("377", LongEx.Parse(255).ToOctal())
        Assert.Equal("00000101", LongEx.Parse(5).ToBinary())
        Assert.Equal("ff", LongEx.Parse(255).ToHex())
    End Sub

    ''' <summary>
    ''' Empty text and Nothing both count as a missing argument and give ArgumentNullException, not
    ''' FormatException. A digit outside the base, or a 0x prefix, gives FormatException. The
    ''' single-argument TryParse reports only a Boolean, and a foreign digit fails it whether it
    ''' comes first or last.
    ''' </summary>
    <Fact>
    Public Sub NumberBases_RefuseEmptyAndForeignDigits()
        Assert.Throws(Of ArgumentNullException)(Function() BinaryEx.Parse(""))
        Assert.Throws(Of ArgumentNullException)(Function() OctalEx.Parse(Nothing))
        Assert.Throws(Of ArgumentNullException)(Function() HexEx.Parse(""))
        Assert.Throws(Of FormatException)(Function() BinaryEx.Parse("102"))
        Assert.Throws(Of FormatException)(Function() OctalEx.Parse("18"))
        Assert.Throws(Of FormatException)(Function() HexEx.Parse("0x1f"))
        Assert.False(BinaryEx.TryParse("1a"))
        Assert.False(BinaryEx.TryParse("a1"))
        Assert.False(HexEx.TryParse(""))
    End Sub

    ''' <summary>
    ''' The long is read with the first octet in its top byte. 3232235786 is 192*16777216 +
    ''' 168*65536 + 1*256 + 10. 16842751 is 0x0100FFFF, so its low two bytes give the trailing
    ''' 255.255.
    ''' </summary>
    <Fact>
    Public Sub LongEx_ToIPAddress_ReadsTheFirstOctetFromTheTopByte()
        Assert.Equal("192.168.1.10", LongEx.Parse(3232235786).ToIPAddress())
        Assert.Equal("0.0.0.0", LongEx.Parse(0).ToIPAddress())
        Assert.Equal("255.255.255.255", LongEx.Parse(4294967295).ToIPAddress())
        Assert.Equal("1.0.255.255", LongEx.Parse(16842751).ToIPAddress())
    End Sub

    ''' <summary>
    ''' The padded overloads take a width, a pad character and a separator for each octet. 192 is
    ''' 300 in octal, padded to 0300, and 10 is 12, padded to 0012. ToHex pads each octet to two
    ''' digits, so 1 prints as 01.
    ''' </summary>
    <Fact>
    Public Sub IPAddressEx_ConvertsEachOctet()
        Dim address As IPAddressEx = IPAddressEx.Parse("192.168.1.10")
        Assert.Equal(3232235786L, address.ToLong())
        Assert.Equal("c0a8010a", address.ToHex())
        Assert.Equal("c0.a8.01.0a", address.ToHex("."))
        Assert.Equal("11000000.10101000.00000001.00001010", address.ToBinary(8, "0"c, "."))
        Assert.Equal("0300.0250.0001.0012", address.ToOctal(4, "0"c, "."))
        Assert.Equal(1L, IPAddressEx.Parse("0.0.0.1").ToLong())
    End Sub

    ''' <summary>
    ''' Leading zeros in an octet are accepted. An octet above 255, a fifth part or a missing fourth
    ''' part fails, and empty text throws ArgumentNullException here as well.
    ''' </summary>
    <Fact>
    Public Sub IPAddressEx_AcceptsOnlyAWholeDottedQuad()
        Assert.True(IPAddressEx.TryParse("001.2.3.255"))
        Assert.False(IPAddressEx.TryParse("1.2.3.4.5"))
        Assert.False(IPAddressEx.TryParse("1.2.3.256"))
        Assert.False(IPAddressEx.TryParse("1.2.3"))
        Assert.Throws(Of ArgumentNullException)(Function() IPAddressEx.Parse(""))
        Assert.Throws(Of FormatException)(Function() IPAddressEx.Parse("300.1.1.1"))
    End Sub

    <Fact>
    Public Sub SubnetMaskEx_ConvertsAMaskAndRefusesNonMasks()
        Dim mask As SubnetMaskEx = SubnetMaskEx.Parse("255.255.240.0")
        Assert.Equal("/20", mask.ToSubnetNumber("/"))
        Assert.Equal(4294963200L, mask.ToLong())
        Assert.Equal("ff.ff.f0.00", mask.ToHex("."))
        Assert.Equal("11111111111111111111000000000000", mask.ToBinary())
        Assert.Equal("0377.0377.0360.0000", mask.ToOctal(4, "0"c, "."))
        Assert.Equal("0", SubnetMaskEx.Parse("0.0.0.0").ToSubnetNumber())
        Assert.False(SubnetMaskEx.TryParse("255.255.255.1"))
        Assert.False(SubnetMaskEx.TryParse(""))
        Assert.Throws(Of FormatException)(Function() SubnetMaskEx.Parse("255.0.255.0"))
        Assert.Throws(Of ArgumentNullException)(Function() SubnetMaskEx.Parse(""))
    End Sub

    <Fact>
    Public Sub SubnetMaskEx_ToSubnetBitmap_MarksClassNetworkSubnetAndHostBits()
        Assert.Equal("0nnnnnnn.hhhhhhhh.hhhhhhhh.hhhhhhhh", SubnetMaskEx.Parse("255.0.0.0").ToSubnetBitmap(BitmapClass.A))
        Assert.Equal("10nnnnnn.nnnnnnnn.ssssssss.sshhhhhh", SubnetMaskEx.Parse("255.255.255.192").ToSubnetBitmap(BitmapClass.B))
        Assert.Equal("110nnnnn.nnnnnnnn.nnnnnnnn.sssssshh", SubnetMaskEx.Parse("255.255.255.252").ToSubnetBitmap(BitmapClass.C))
        ' Masks shorter than the class or longer than /30 give the text "Error".
        Assert.Equal("Error", SubnetMaskEx.Parse("254.0.0.0").ToSubnetBitmap(BitmapClass.A))
        Assert.Equal("Error", SubnetMaskEx.Parse("255.0.0.0").ToSubnetBitmap(BitmapClass.B))
        Assert.Equal("Error", SubnetMaskEx.Parse("255.255.255.254").ToSubnetBitmap(BitmapClass.C))
        ' A class value the method has no case for throws. xUnit's Assert.Throws matches the exact
        ' type, so the exception is a plain Exception.
        Assert.Throws(Of Exception)(Function() SubnetMaskEx.Parse("255.255.255.0").ToSubnetBitmap(CType(3, BitmapClass)))
    End Sub

    ''' <summary>
    ''' The mask has the given number of leading one-bits, so 9 gives 255 and then 128. The prefix
    ''' number itself converts like any other value: 24 is 00011000 in binary and 0030 in four-digit
    ''' octal, and 26 is 1a in hex.
    ''' </summary>
    <Fact>
    Public Sub SubnetNumberEx_GivesTheMaskOfAPrefixFrom0To32()
        Assert.Equal("0.0.0.0", SubnetNumberEx.Parse(0).ToSubnetMask())
        Assert.Equal("255.128.0.0", SubnetNumberEx.Parse(9).ToSubnetMask())
        Assert.Equal("255.255.255.255", SubnetNumberEx.Parse(32).ToSubnetMask())
        Assert.Equal("00011000", SubnetNumberEx.Parse(24).ToBinary())
        Assert.Equal("1a", SubnetNumberEx.Parse(26).ToHex())
        Assert.Equal("0030", SubnetNumberEx.Parse(24).ToOctal())
        Assert.Throws(Of FormatException)(Function() SubnetNumberEx.Parse(33))
        ' Parse checks the 0 to 32 range and throws FormatException. The constructor takes 33, and
        ' the failure only comes from ToSubnetMask, as a plain Exception.
        Assert.Throws(Of Exception)(Function() New SubnetNumberEx(33).ToSubnetMask())
    End Sub

    ''' <summary>
    ''' Unlike LongEx, this Address keeps the first octet in the low byte: 1*16777216 + 0*65536 +
    ''' 168*256 + 192 = 16820416. System.Net.IPAddress built from that long prints the same dotted
    ''' text.
    ''' </summary>
    <Fact>
    Public Sub IPAddress_ParsesToTheFirstOctetInTheLowByteAndBack()
        Dim address As NetAddress = NetAddress.Parse("192.168.0.1")
        Assert.Equal(16820416L, address.Address)
        Assert.Equal("192.168.0.1", address.ToString())
        Assert.Equal("192.168.0.1", New System.Net.IPAddress(address.Address).ToString())
        Assert.False(NetAddress.TryParse("192.168.0"))
        Assert.Throws(Of ArgumentNullException)(Function() NetAddress.Parse(""))
        Assert.Throws(Of FormatException)(Function() NetAddress.Parse("192.168.0.256"))
    End Sub

    <Fact>
    Public Sub SubnetMask_ParsesAndPrintsAMaskAndRefusesNonMasks()
        Assert.Equal("255.255.240.0", BelsaTor.Net.SubnetMask.Parse("255.255.240.0").ToString())
        Assert.Equal(&HF0FFFFL, BelsaTor.Net.SubnetMask.Parse("255.255.240.0").Address)
        Assert.True(BelsaTor.Net.SubnetMask.TryParse("128.0.0.0"))
        Assert.Equal("0.0.0.0", BelsaTor.Net.SubnetMask.Parse("0.0.0.0").ToString())
        Assert.Throws(Of ArgumentNullException)(Function() BelsaTor.Net.SubnetMask.Parse(""))
        Assert.Throws(Of FormatException)(Function() BelsaTor.Net.SubnetMask.Parse("255.255.0.255"))
    End Sub

    ''' <summary>
    ''' Parses the address and returns only the class name from its details.
    ''' </summary>
    Private Shared Function ClassOf(ByVal address As String) As String
        Return NetAddress.Parse(address).GetIPv4ClassDetails().IPAddressClassName
    End Function

    <Fact>
    Public Sub GetIPv4ClassDetails_NarrowBlocksWinOverTheClassesHoldingThem()
        Assert.Equal("""This"" Host", ClassOf("0.0.0.0"))
        Assert.Equal("""This"" Network", ClassOf("0.0.0.1"))
        Assert.Equal("""This"" Network", ClassOf("0.255.255.255"))
        Assert.Equal("Class A Range", ClassOf("1.2.3.4"))
        Assert.Equal("Private Class A Range", ClassOf("10.200.0.1"))
        Assert.Equal("Loopback", ClassOf("127.0.0.1"))
        Assert.Equal("Loopback Address", ClassOf("127.0.0.2"))
        Assert.Equal("Class B Range", ClassOf("172.15.255.255"))
        Assert.Equal("Private Class B Range", ClassOf("172.31.255.255"))
        Assert.Equal("Class B Range", ClassOf("172.32.0.0"))
        Assert.Equal("Link Local (APIPA)", ClassOf("169.254.1.1"))
        Assert.Equal("IETF Protocol Assignments", ClassOf("192.0.0.5"))
        Assert.Equal("TEST-NET-1", ClassOf("192.0.2.9"))
        Assert.Equal("6to4 Relay Anycast", ClassOf("192.88.99.1"))
        Assert.Equal("Private Class C Range", ClassOf("192.168.255.255"))
        Assert.Equal("NIDB Testing", ClassOf("198.19.0.1"))
        Assert.Equal("TEST-NET-2", ClassOf("198.51.100.1"))
        Assert.Equal("TEST-NET-3", ClassOf("203.0.113.1"))
        Assert.Equal("Class C Range", ClassOf("223.255.255.255"))
        Assert.Equal("Class D/Multicast", ClassOf("224.0.0.1"))
        Assert.Equal("Class E/Experimental", ClassOf("255.255.255.254"))
        Assert.Equal("Broadcast", ClassOf("255.255.255.255"))
    End Sub

    ''' <summary>
    ''' The keys come back in the enum's name order. Each key, parsed back to the enum, fetches
    ''' details whose inner variable is that key and whose class name is the collection's value for
    ''' it.
    ''' </summary>
    <Fact>
    Public Sub GetIPv4ClassNames_EachKeyNamesTheClassWhoseDetailsCarryIt()
        Dim names As System.Collections.Specialized.NameValueCollection = NetAddress.GetIPv4ClassNames()
        Assert.Equal([Enum].GetNames(GetType(ClassNames)), names.AllKeys)
        For Each key As String In names.AllKeys
            Dim details As BelsaTor.Net.NetworkTypes.IPv4ClassDetails = NetAddress.GetIPv4ClassDetail(CType([Enum].Parse(GetType(ClassNames), key), ClassNames))
            Assert.Equal(key, details.IPAddressInnerVariable)
            Assert.Equal(names(key), details.IPAddressClassName)
        Next
        ' A number with no enum member throws a plain Exception.
        Assert.Throws(Of Exception)(Function() NetAddress.GetIPv4ClassDetail(CType(99, ClassNames)))
    End Sub

    <Fact>
    Public Sub GetIPv4SubnetDetails_GivesTheBlockAndRepeatsTheFirstAddressPast30Bits()
        Dim block As BelsaTor.Net.NetworkTypes.IPv4NetworkInfo = NetAddress.Parse("10.20.30.40").GetIPv4SubnetDetails(20)
        Assert.Equal({"10.20.16.0", "10.20.16.1", "10.20.31.254", "10.20.31.255"}, {block.NetworkAddress, block.FirstIP, block.LastIP, block.BroadcastAddress})
        block = NetAddress.Parse("10.20.30.40").GetIPv4SubnetDetails(0)
        Assert.Equal({"0.0.0.0", "255.255.255.255"}, {block.NetworkAddress, block.BroadcastAddress})
        block = NetAddress.Parse("192.168.1.131").GetIPv4SubnetDetails(30)
        Assert.Equal({"192.168.1.128", "192.168.1.129", "192.168.1.130", "192.168.1.131"}, {block.NetworkAddress, block.FirstIP, block.LastIP, block.BroadcastAddress})
        block = NetAddress.Parse("192.168.1.131").GetIPv4SubnetDetails(31)
        Assert.Equal({"192.168.1.130", "192.168.1.131", "192.168.1.131", "192.168.1.131"}, {block.NetworkAddress, block.FirstIP, block.LastIP, block.BroadcastAddress})
    End Sub

End Class
