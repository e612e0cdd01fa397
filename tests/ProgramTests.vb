Imports StedySoft.SenseSDK

''' <summary>
''' The jobs of the program, done through the real frm_main.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' The main list's rows from top to bottom, in the order the start screen shows them.
    ''' </summary>
    Private Shared ReadOnly Tools As String() = {"IPv4 Conversions", "IPv4 Addresses", "IPv4 Subnet Calculator", "IPv4 CIDR Calculator", "IPv4 Wildcard Mask Calculator", "IPv4 Ping Tool"}

    ''' <summary>
    ''' Sorts the main list's controls by their Top position and reads each one's text. Each control
    ''' is cast to SensePanelMoreItem, so any other control type in the list throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function Shown(ByVal ui As FormDriver) As String()
        Return ui.List.Controls.Cast(Of Control)().OrderBy(Function(row) row.Top).Select(Function(row) DirectCast(row, SensePanelMoreItem).PrimaryText).ToArray()
    End Function

    ''' <summary>
    ''' At the top level the menu button reads Exit, and inside a tool it reads Back.
    ''' </summary>
    <Fact>
    Public Sub Start_ShowsTheSixToolsAndExit()
        Using ui As New FormDriver()
            Assert.Equal(Tools, Shown(ui))
            Assert.Equal("Exit", ui.Menu.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The menu button goes back one level at a time. From class B it returns to the subnet
    ''' calculator's class list, then to the main list, and Exit at the top disposes the form.
    ''' </summary>
    <Fact>
    Public Sub Navigation_OpensToolsAndGoesBackLevelByLevel()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_conversion")
            Assert.Equal("Back", ui.Menu.Text)
            Assert.NotNull(ui.Row(Of SensePanelTextboxItem)("spnl_textboxitem_ipv4_decimal"))
            ui.Menu.PerformClick()
            Assert.Equal("Exit", ui.Menu.Text)
            Assert.Equal(Tools, Shown(ui))

            ui.Open("spnl_moreitem_main_ipv4_subnet_calculator")
            ui.Open("spnl_moreitem_main_ipv4_subnet_calculator_network_class_b")
            Assert.Equal("128 - 191", ui.Read("spnl_textboxitem_ipv4_first_octet_range"))
            ui.Menu.PerformClick()
            Assert.Equal("Back", ui.Menu.Text)
            Assert.NotNull(ui.Row(Of SensePanelMoreItem)("spnl_moreitem_main_ipv4_subnet_calculator_network_class_c"))
            ui.Menu.PerformClick()
            Assert.Equal("Exit", ui.Menu.Text)

            ui.Menu.PerformClick()
            Assert.True(ui.Form.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' The typed address fills every other format. 3232235786 is 192*16777216 + 168*65536 + 1*256 +
    ''' 10, and the plain binary is the dotted binary without its dots.
    ''' </summary>
    <Fact>
    Public Sub Conversions_ConvertsAValidAddressAndReportsAnInvalidOne()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_conversion")
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "192.168.1.10")
            Assert.Equal("3232235786", ui.Read("spnl_textboxitem_ipv4_decimal"))
            Assert.Equal("c0a8010a", ui.Read("spnl_textboxitem_ipv4_hexadecimal"))
            Assert.Equal("c0.a8.01.0a", ui.Read("spnl_textboxitem_ipv4_dotted_hexadecimal"))
            Assert.Equal("11000000.10101000.00000001.00001010", ui.Read("spnl_textboxitem_ipv4_dotted_binary"))
            Assert.Equal("11000000101010000000000100001010", ui.Read("spnl_textboxitem_ipv4_binary"))

            ' Emptying the address empties the outputs instead of reporting an error.
            ui.Row(Of SensePanelTextboxItem)("spnl_textboxitem_ipv4_dotted_decimal").Textbox.Clear()
            Assert.Equal("", ui.Read("spnl_textboxitem_ipv4_decimal"))
            Assert.Equal("", ui.Read("spnl_textboxitem_ipv4_binary"))

            ' A letter, a fourth dot and a second dot in a row are refused.
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "300.1.x.1..1.5")
            ' Keystrokes are filtered but octet values are not, so 300 stays in the box. The
            ' decimal field then shows the message and the other outputs stay blank.
            Assert.Equal("300.1.1.15", ui.Read("spnl_textboxitem_ipv4_dotted_decimal"))
            Assert.Equal("Invalid IP Entered", ui.Read("spnl_textboxitem_ipv4_decimal"))
            Assert.Equal("", ui.Read("spnl_textboxitem_ipv4_hexadecimal"))

            ' Pasted text with a fifth part is refused too.
            ui.Row(Of SensePanelTextboxItem)("spnl_textboxitem_ipv4_dotted_decimal").Textbox.Text = "10.0.0.1.5"
            Assert.Equal("Invalid IP Entered", ui.Read("spnl_textboxitem_ipv4_decimal"))
        End Using
    End Sub

    ''' <summary>
    ''' The class list opens on Private Class A Range with its range already filled. Picking a class
    ''' fills its default address and bit usage.
    ''' </summary>
    <Fact>
    Public Sub Addresses_PickingOrTypingShowsTheClassDetails()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_addresses")
            Assert.Equal("Private Class A Range", ui.Picked("spnl_comboitem_ipv4_address_names"))
            Assert.Equal("10.0.0.0 - 10.255.255.255", ui.Read("spnl_textboxitem_ipv4_address_address_range"))

            ui.Pick("spnl_comboitem_ipv4_address_names", "Class D/Multicast")
            Assert.Equal("224.0.0.0", ui.Read("spnl_textboxitem_ipv4_address_address_default"))
            Assert.Equal("1110gggg.gggggggg.gggggggg.gggggggg", ui.Read("spnl_textboxitem_ipv4_address_bit_usage"))

            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "172.16.5.4")
            Assert.Equal("Private Class B Range", ui.Picked("spnl_comboitem_ipv4_address_names"))
            Assert.Equal("172.16.0.0", ui.Read("spnl_textboxitem_ipv4_address_address_default"))
            Assert.Equal("172.16.0.0 - 172.31.255.255", ui.Read("spnl_textboxitem_ipv4_address_address_range"))
            Assert.Equal("255.240.0.0 = /12", ui.Read("spnl_textboxitem_ipv4_address_address_mask"))
            Assert.Equal("10nnnnnn.sssshhhh.hhhhhhhh.hhhhhhhh", ui.Read("spnl_textboxitem_ipv4_address_bit_usage"))
            Assert.Equal("RFC1918 | http://www.iana.org/go/rfc1918", ui.Read("spnl_textboxitem_ipv4_address_rfc"))
            Assert.Equal("Reserved for Private-Use Networks.", ui.Read("spnl_textboxitem_ipv4_address_description"))
        End Using
    End Sub

    <Fact>
    Public Sub SubnetCalculator_ClassA_KeepsTheListsInStepAndGivesTheSubnet()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_subnet_calculator")
            ui.Open("spnl_moreitem_main_ipv4_subnet_calculator_network_class_a")
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "10.20.30.40")
            ui.Pick("spnl_comboitem_ipv4_address_subnet_mask", "255.255.240.0")
            Assert.Equal("20", ui.Picked("spnl_comboitem_ipv4_address_mask_bits"))
            Assert.Equal("12", ui.Picked("spnl_comboitem_ipv4_address_subnet_bits"))
            Assert.Equal("0.0.15.255", ui.Picked("spnl_comboitem_ipv4_address_wildcard_mask"))
            Assert.Equal("4096", ui.Picked("spnl_comboitem_ipv4_address_maximum_subnets"))
            Assert.Equal("4094", ui.Picked("spnl_comboitem_ipv4_address_hosts_per_subnet"))
            Assert.Equal("0a.14.1e.28", ui.Read("spnl_textboxitem_ipv4_dotted_hexadecimal"))
            Assert.Equal("10.20.16.1 - 10.20.31.254", ui.Read("spnl_textboxitem_ipv4_address_address_range"))
            Assert.Equal("10.20.16.0", ui.Read("spnl_textboxitem_ipv4_network_address"))
            Assert.Equal("10.20.31.255", ui.Read("spnl_textboxitem_ipv4_broadcast_address"))
            Assert.Equal("0nnnnnnn.ssssssss.sssshhhh.hhhhhhhh", ui.Read("spnl_textboxitem_ipv4_address_bit_usage"))

            ' Choosing 254 hosts selects the /24 mask, and the network follows to 10.20.30.0.
            ui.Pick("spnl_comboitem_ipv4_address_hosts_per_subnet", "254")
            Assert.Equal("255.255.255.0", ui.Picked("spnl_comboitem_ipv4_address_subnet_mask"))
            Assert.Equal("10.20.30.0", ui.Read("spnl_textboxitem_ipv4_network_address"))
        End Using
    End Sub

    <Fact>
    Public Sub CidrCalculator_KeepsTheListsInStepAndGivesTheBlock()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_cidr_calculator")
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "192.168.77.9")
            ui.Pick("spnl_comboitem_ipv4_address_maximum_addresses", "254")
            Assert.Equal("255.255.255.0", ui.Picked("spnl_comboitem_ipv4_address_cidr_netmask"))
            Assert.Equal("24", ui.Picked("spnl_comboitem_ipv4_address_mask_bits"))
            Assert.Equal("0.0.0.255", ui.Picked("spnl_comboitem_ipv4_address_wildcard_mask"))
            Assert.Equal("256", ui.Picked("spnl_comboitem_ipv4_address_maximum_subnets"))
            Assert.Equal("192.168.77.0", ui.Read("spnl_textboxitem_ipv4_address_cidr_network_route"))
            Assert.Equal("192.168.77.0/24", ui.Read("spnl_textboxitem_ipv4_address_net_cidr_notation"))
            Assert.Equal("192.168.77.0 - 192.168.77.255", ui.Read("spnl_textboxitem_ipv4_address_cidr_address_range"))

            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", New String(ControlChars.Back, 12) & "10.20.30.40")
            ui.Pick("spnl_comboitem_ipv4_address_cidr_netmask", "252.0.0.0")
            Assert.Equal("6", ui.Picked("spnl_comboitem_ipv4_address_mask_bits"))
            Assert.Equal("8.0.0.0/6", ui.Read("spnl_textboxitem_ipv4_address_net_cidr_notation"))
        End Using
    End Sub

    <Fact>
    Public Sub WildcardMaskCalculator_GivesTheBlockAndFollowsTheAddress()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_wildcard_mask_calculator")
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "192.168.1.130")
            ui.Pick("spnl_comboitem_ipv4_address_wildcard_mask", "0.0.0.63")
            Assert.Equal("192.168.1.128", ui.Read("spnl_textboxitem_ipv4_network_address"))
            Assert.Equal("192.168.1.129", ui.Read("spnl_textboxitem_ipv4_first_address"))
            Assert.Equal("192.168.1.190", ui.Read("spnl_textboxitem_ipv4_last_address"))
            Assert.Equal("192.168.1.191", ui.Read("spnl_textboxitem_ipv4_broadcast_address"))

            ' Two backspaces drop the 30 of 130, and the 0 makes 192.168.1.10. The results follow
            ' the address without the mask being picked again, and 10 AND 192 = 0 moves the block
            ' to .0 through .63.
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", ControlChars.Back & ControlChars.Back & "0")
            Assert.Equal("192.168.1.0", ui.Read("spnl_textboxitem_ipv4_network_address"))
            Assert.Equal("192.168.1.1", ui.Read("spnl_textboxitem_ipv4_first_address"))
            Assert.Equal("192.168.1.62", ui.Read("spnl_textboxitem_ipv4_last_address"))
            Assert.Equal("192.168.1.63", ui.Read("spnl_textboxitem_ipv4_broadcast_address"))

            ' The placeholder entry blanks the results, and an empty address disables the mask
            ' list.
            ui.Pick("spnl_comboitem_ipv4_address_wildcard_mask", "Select Mask")
            Assert.Equal("", ui.Read("spnl_textboxitem_ipv4_network_address"))

            ui.Row(Of SensePanelTextboxItem)("spnl_textboxitem_ipv4_dotted_decimal").Textbox.Clear()
            Assert.False(ui.Row(Of SensePanelComboItem)("spnl_comboitem_ipv4_address_wildcard_mask").Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' An address typed in Conversions reappears in the CIDR calculator after going back. The
    ''' results there match a /1 block, since 192 AND 128 = 128.
    ''' </summary>
    <Fact>
    Public Sub AnAddressTypedInOneToolIsCarriedIntoTheNext()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_conversion")
            ui.Type("spnl_textboxitem_ipv4_dotted_decimal", "192.168.77.9")
            ui.Menu.PerformClick()
            ui.Open("spnl_moreitem_main_ipv4_cidr_calculator")
            Assert.Equal("192.168.77.9", ui.Read("spnl_textboxitem_ipv4_dotted_decimal"))
            Assert.Equal("128.0.0.0", ui.Read("spnl_textboxitem_ipv4_address_cidr_network_route"))
            Assert.Equal("128.0.0.0/1", ui.Read("spnl_textboxitem_ipv4_address_net_cidr_notation"))
        End Using
    End Sub

    ''' <summary>
    ''' Runs the ping tool in its own form. It fills the host, sets the count through the
    ''' NumericUpDown in the count row, and clicks the Button in the button row named like the
    ''' tool's menu entry. Splitting on CRLF with StringSplitOptions.None keeps empty pieces, so a
    ''' trailing line break would add an empty last line.
    ''' </summary>
    Private Shared Function Ping(ByVal host As String, ByVal count As Integer) As String()
        Using ui As New FormDriver()
            ui.Open("spnl_moreitem_main_ipv4_ping_tool")
            ui.Row(Of SensePanelTextboxItem)("spnl_textboxitem_ipv4_ping_address").Textbox.Text = host
            ui.Row(Of SensePanelNumericItem)("spnl_numericitem_ipv4_ping_count").Controls.OfType(Of NumericUpDown)().Single().Value = count
            ui.Row(Of SensePanelButtonItem)("spnl_moreitem_main_ipv4_ping_tool").Controls.OfType(Of Button)().Single().PerformClick()
            Return ui.Read("spnl_textboxitem_ipv4_ping_results").Split(New String() {vbCrLf}, StringSplitOptions.None)
        End Using
    End Function

    ''' <summary>
    ''' Two echoes give four lines: the host line, one RTT line per reply with a 64-byte data size
    ''' and a TTL of at least 1, then the completion line. The host line has two spaces before the
    ''' address.
    ''' </summary>
    <Fact>
    Public Sub PingTool_EchoesLoopback()
        Dim lines As String() = Ping("127.0.0.1", 2)
        Assert.Equal(4, lines.Length)
        Assert.Equal("Info: Host IP is  127.0.0.1", lines(0))
        Assert.Matches("^RTT: \d+, Data Size: 64; TTL: [1-9]\d*$", lines(1))
        Assert.Matches("^RTT: \d+, Data Size: 64; TTL: [1-9]\d*$", lines(2))
        Assert.Equal("Action Completed", lines(3))
    End Sub

    ''' <summary>
    ''' A name that does not resolve yields only the error line, with no completion line after it.
    ''' </summary>
    <Fact>
    Public Sub PingTool_ReportsANameThatDoesNotResolve()
        Assert.Equal({"Error: Could not resolve no-such-host.invalid"}, Ping("no-such-host.invalid", 1))
    End Sub

End Class
