' Event handlers for the main form's tools screens. They count how deep the user has opened nested
' list items to switch the menu between Exit and Back, limit what can be typed into the IPv4 entry
' box, and recompute the result boxes for whichever tool the shared tools_section string names.
' The text-changed handler is the hub: every tool reads the same dotted-decimal box, parses it
' again, records valid input in entered_ipv4_dotted_decimal, and then fills or clears that tool's
' outputs. The mask combo handlers copy one chosen value into the sibling combos while their
' change handlers are detached, so no combo re-enters another, and then call the text-changed
' handler directly so the outputs follow the new mask.
Imports StedySoft.SenseSDK
Imports BelsaTor.Net
Imports BelsaTor.Conversions

#Region "Tools"

Partial Public Class frm_main
    Inherits Form

#Region "Declerations"


    ''' <summary>
    ''' Raised when a list item opens its children; each call counts one level deeper, and any level
    ''' below the top shows Back instead of Exit.
    ''' </summary>
    Private Sub OnShowItemChildren(ByVal sender As StedySoft.SenseSDK.SenseListControl.ISenseListItem)

        _childLevel = _childLevel + 1

        mnuExit.Text = "Back"

    End Sub

    Private Sub OnHideItemChildren(ByVal sender As StedySoft.SenseSDK.SenseListControl.ISenseListItem)

        _childLevel = _childLevel - 1
        ' This undoes one level of OnShowItemChildren. The label goes back to Exit only when the
        ' count reaches -1, so -1 is the top list: starting from -1, one show and one hide give 0
        ' and then -1 again.
        If _childLevel.Equals(-1) Then

            mnuExit.Text = "Exit"

        End If

    End Sub

#End Region

#Region "Handlers"

    Public Sub OnClickGeneric(ByVal sender As Object)

    End Sub

#Region "Custom Controls"

    ''' <summary>
    ''' Filters keystrokes in the dotted-decimal box so it holds only digits, control keys such as
    ''' Backspace, and at most three dots that are never adjacent; setting e.Handled drops the key
    ''' before it reaches the text.
    ''' </summary>
    Public Sub spnl_textboxitem_ipv4_dotted_decimal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' In Visual Basic a String compared with Nothing is compared with the empty string, so
        ' while the box is empty none of the checks below run and the first key is accepted as
        ' typed.
        If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

            '  Enforcing the correct number of dots '.' that an IP address should poses, So three dots at most.
            ' This handles some other exceptions, So we are safe when running the TryParse(String)
            ' Method of the IPAddress class

            If e.KeyChar = "." Then

                If spnl_textboxitem_ipv4_dotted_decimal.Text.Length - spnl_textboxitem_ipv4_dotted_decimal.Text.Replace(".", "").Length > 2 Then

                    e.Handled = True

                End If

                ' A dot straight after another dot is also refused, so an empty octet such as
                ' 192..1 cannot be typed; both checks only set Handled, so either one alone drops
                ' the key.
                If spnl_textboxitem_ipv4_dotted_decimal.Text.Last = "." Then

                    e.Handled = True

                End If

            Else

                ' If it is not a dot, then it must be a digit or a character that we can't see.
                If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then

                    ' Char.IsNumber accepts any Unicode numeric character, not only 0 to 9.
                    e.Handled = True

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Recomputes the output boxes of the tool named by tools_section from the current
    ''' dotted-decimal text. Neither sender nor e is read, which is why the mask combo handlers can
    ''' call it directly with any sender; a tools_section that matches no Case does nothing.
    ''' </summary>
    Public Sub spnl_textboxitem_ipv4_dotted_decimal_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

        Select Case tools_section

            Case "spnl_moreitem_main_ipv4_conversion"

                ' Each output parses the entry again on its own. The two hexadecimal forms and the
                ' two binary forms differ only in the separator argument: empty for the joined
                ' form and "." for the dotted form. The binary forms also pass 8 and "0"c.
                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    ' The one-argument TryParse chooses between filling and clearing, and the text
                    ' is stored in entered_ipv4_dotted_decimal only when it passes.
                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        spnl_textboxitem_ipv4_decimal.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToLong()
                        spnl_textboxitem_ipv4_hexadecimal.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToHex("")
                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToHex(".")
                        spnl_textboxitem_ipv4_dotted_binary.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToBinary(8, "0"c, ".")
                        spnl_textboxitem_ipv4_binary.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToBinary(8, "0"c, "")

                    Else

                        ' Invalid text puts a message in the decimal box and clears the other
                        ' four, while empty text (below) blanks all five, so the message appears
                        ' only for a non-empty entry that fails to parse.
                        spnl_textboxitem_ipv4_decimal.Text = "Invalid IP Entered"
                        spnl_textboxitem_ipv4_hexadecimal.Text = Nothing
                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing
                        spnl_textboxitem_ipv4_dotted_binary.Text = Nothing
                        spnl_textboxitem_ipv4_binary.Text = Nothing

                    End If

                Else

                    spnl_textboxitem_ipv4_decimal.Text = ""
                    spnl_textboxitem_ipv4_hexadecimal.Text = Nothing
                    spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing
                    spnl_textboxitem_ipv4_dotted_binary.Text = Nothing
                    spnl_textboxitem_ipv4_binary.Text = Nothing

                End If

            ' Class lookup finds the class of the entered address and shows its details through
            ' the names combo. Unlike the other tools, invalid or empty text clears nothing here,
            ' so the previous details stay on screen.
            Case "spnl_moreitem_main_ipv4_addresses"


                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        Dim _classname As String = _
                            IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text). _
                            GetIPv4ClassDetails().IPAddressInnerVariable

                        ' The combo's change handler is detached while its value is set, so
                        ' setting SelectedValue cannot run it here, and the direct call below is
                        ' its only run for this keystroke. That handler reads only the value
                        ' argument and never the sender.
                        RemoveHandler spnl_comboitem_ipv4_address_names.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_names_OnSelectedValueChanged
                        spnl_comboitem_ipv4_address_names.SelectedValue = _classname
                        AddHandler spnl_comboitem_ipv4_address_names.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_names_OnSelectedValueChanged

                        spnl_comboitem_ipv4_address_names_OnSelectedValueChanged(New SensePanelComboItem("spnl_moreitem_main_ipv4_addresses"), _classname)

                    End If

                End If

            ' The class A, B and C cases run the same steps and differ only in the network class
            ' passed to ToSubnetBitmap, so a change to one must be repeated in the other two to
            ' keep them alike.
            Case "spnl_moreitem_main_ipv4_subnet_calculator_network_class_a"

                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToHex(".")

                        ' Network, range and broadcast come from the mask-bits combo's
                        ' SelectedText, while the bit-usage map comes from the subnet-mask combo's
                        ' text; the mask combo handlers keep these combos on the same value, so
                        ' both outputs describe one mask.
                        spnl_textboxitem_ipv4_network_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).NetworkAddress
                        ' The range runs from FirstIP to LastIP, and each side parses the address
                        ' and computes the subnet details again.
                        spnl_textboxitem_ipv4_address_address_range.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).FirstIP & " - " & IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).LastIP
                        spnl_textboxitem_ipv4_broadcast_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).BroadcastAddress
                        spnl_textboxitem_ipv4_address_bit_usage.Text = SubnetMaskEx.Parse(spnl_comboitem_ipv4_address_subnet_mask.SelectedText).ToSubnetBitmap(BelsaTor.Conversions.NetworkTypes.SubnetBitmapNetworkClass.A)

                    Else

                        ' Invalid and empty text clear the same five boxes, so no result from an
                        ' earlier valid address is left beside a bad entry.
                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing

                        spnl_textboxitem_ipv4_network_address.Text = Nothing
                        spnl_textboxitem_ipv4_address_address_range.Text = Nothing
                        spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                        spnl_textboxitem_ipv4_address_bit_usage.Text = Nothing

                    End If

                Else

                    spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing

                    spnl_textboxitem_ipv4_network_address.Text = Nothing
                    spnl_textboxitem_ipv4_address_address_range.Text = Nothing
                    spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                    spnl_textboxitem_ipv4_address_bit_usage.Text = Nothing

                End If

            ' Same steps as class A, with class B passed for the bit map.
            Case "spnl_moreitem_main_ipv4_subnet_calculator_network_class_b"

                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToHex(".")

                        spnl_textboxitem_ipv4_network_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).NetworkAddress
                        spnl_textboxitem_ipv4_address_address_range.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).FirstIP & " - " & IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).LastIP
                        spnl_textboxitem_ipv4_broadcast_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).BroadcastAddress
                        spnl_textboxitem_ipv4_address_bit_usage.Text = SubnetMaskEx.Parse(spnl_comboitem_ipv4_address_subnet_mask.SelectedText).ToSubnetBitmap(BelsaTor.Conversions.NetworkTypes.SubnetBitmapNetworkClass.B)

                    Else

                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing

                        spnl_textboxitem_ipv4_network_address.Text = Nothing
                        spnl_textboxitem_ipv4_address_address_range.Text = Nothing
                        spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                        spnl_textboxitem_ipv4_address_bit_usage.Text = Nothing

                    End If

                Else

                    spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing

                    spnl_textboxitem_ipv4_network_address.Text = Nothing
                    spnl_textboxitem_ipv4_address_address_range.Text = Nothing
                    spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                    spnl_textboxitem_ipv4_address_bit_usage.Text = Nothing

                End If

            ' Same steps as class A, with class C passed for the bit map.
            Case "spnl_moreitem_main_ipv4_subnet_calculator_network_class_c"

                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = IPAddressEx.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).ToHex(".")

                        spnl_textboxitem_ipv4_network_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).NetworkAddress
                        spnl_textboxitem_ipv4_address_address_range.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).FirstIP & " - " & IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).LastIP
                        spnl_textboxitem_ipv4_broadcast_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).BroadcastAddress
                        spnl_textboxitem_ipv4_address_bit_usage.Text = SubnetMaskEx.Parse(spnl_comboitem_ipv4_address_subnet_mask.SelectedText).ToSubnetBitmap(BelsaTor.Conversions.NetworkTypes.SubnetBitmapNetworkClass.C)

                    Else

                        spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing

                        spnl_textboxitem_ipv4_network_address.Text = Nothing
                        spnl_textboxitem_ipv4_address_address_range.Text = Nothing
                        spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                        spnl_textboxitem_ipv4_address_bit_usage.Text = Nothing

                    End If

                Else

                    spnl_textboxitem_ipv4_dotted_hexadecimal.Text = Nothing

                    spnl_textboxitem_ipv4_network_address.Text = Nothing
                    spnl_textboxitem_ipv4_address_address_range.Text = Nothing
                    spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                    spnl_textboxitem_ipv4_address_bit_usage.Text = Nothing

                End If

            ' CIDR tool: unlike the subnet cases, its range runs from the network address to the
            ' broadcast address rather than from first to last host. Invalid or empty text clears
            ' nothing here.
            Case "spnl_moreitem_main_ipv4_cidr_calculator"

                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        spnl_textboxitem_ipv4_address_cidr_network_route.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).NetworkAddress
                        spnl_textboxitem_ipv4_address_cidr_address_range.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).NetworkAddress & " - " & IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).BroadcastAddress
                        spnl_textboxitem_ipv4_address_net_cidr_notation.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_mask_bits.SelectedText).NetworkAddress & "/" & spnl_comboitem_ipv4_address_mask_bits.SelectedText

                    End If

                End If

            ' Wildcard tool: the wildcard combo is enabled only while the entry parses, and its
            ' four outputs are filled only once a real mask has been picked.
            Case "spnl_moreitem_main_ipv4_wildcard_mask_calculator"

                If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then

                    If IPAddress.TryParse(spnl_textboxitem_ipv4_dotted_decimal.Text) Then

                        entered_ipv4_dotted_decimal = spnl_textboxitem_ipv4_dotted_decimal.Text

                        spnl_comboitem_ipv4_address_wildcard_mask.Enabled = True

                        ' select_mask is the combo's not-yet-chosen value; while it is selected
                        ' the outputs are cleared, and that value is never passed to
                        ' GetIPv4SubnetDetails.
                        If Not spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = "select_mask" Then

                            ' Here the wildcard combo's value, the prefix length, is passed to
                            ' GetIPv4SubnetDetails.
                            spnl_textboxitem_ipv4_network_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue).NetworkAddress
                            spnl_textboxitem_ipv4_first_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue).FirstIP
                            spnl_textboxitem_ipv4_last_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue).LastIP
                            spnl_textboxitem_ipv4_broadcast_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue).BroadcastAddress

                        Else

                            spnl_textboxitem_ipv4_network_address.Text = Nothing
                            spnl_textboxitem_ipv4_first_address.Text = Nothing
                            spnl_textboxitem_ipv4_last_address.Text = Nothing
                            spnl_textboxitem_ipv4_broadcast_address.Text = Nothing

                        End If
                    Else

                        ' A failed parse disables the combo as well as clearing the outputs, so no
                        ' mask can be picked until the entry parses again.
                        spnl_comboitem_ipv4_address_wildcard_mask.Enabled = False

                        spnl_textboxitem_ipv4_network_address.Text = Nothing
                        spnl_textboxitem_ipv4_first_address.Text = Nothing
                        spnl_textboxitem_ipv4_last_address.Text = Nothing
                        spnl_textboxitem_ipv4_broadcast_address.Text = Nothing

                    End If

                Else

                    ' Empty text is handled the same way as invalid text.
                    spnl_comboitem_ipv4_address_wildcard_mask.Enabled = False

                    spnl_textboxitem_ipv4_network_address.Text = Nothing
                    spnl_textboxitem_ipv4_first_address.Text = Nothing
                    spnl_textboxitem_ipv4_last_address.Text = Nothing
                    spnl_textboxitem_ipv4_broadcast_address.Text = Nothing

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Shows the stored details of one IPv4 address class. The value is turned into an
    ''' IPv4ClassNames member with case ignored; a value that names no member makes Enum.Parse throw
    ''' ArgumentException, so callers must pass names the enum holds.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_names_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)

        Dim IPClassDetails As BelsaTor.Net.NetworkTypes.IPv4ClassDetails = IPAddress.GetIPv4ClassDetail([Enum].Parse(GetType(BelsaTor.Net.NetworkTypes.IPv4ClassNames), value, True))

        ' The six boxes are written together from one details object; the range and bit-usage
        ' boxes are also written by the subnet tools, so they show whichever ran last.
        spnl_textboxitem_ipv4_address_address_default.Text = IPClassDetails.IPAddressDefault
        spnl_textboxitem_ipv4_address_address_range.Text = IPClassDetails.IPAddressRangeDefault
        spnl_textboxitem_ipv4_address_address_mask.Text = IPClassDetails.IPAddressMaskDetails
        spnl_textboxitem_ipv4_address_bit_usage.Text = IPClassDetails.IPAddressBitUsage
        spnl_textboxitem_ipv4_address_rfc.Text = IPClassDetails.IPAddressRFCDetails
        spnl_textboxitem_ipv4_address_description.Text = IPClassDetails.IPAddressDescription

    End Sub

    ''' <summary>
    ''' Keeps all the mask combos on the chosen mask. The value picked here is copied unchanged into
    ''' the five sibling combos, so they must all share one value key for each mask.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)

        ' The siblings' handlers are detached first so these assignments cannot run them;
        ' otherwise each one would copy the value back and chain into the others. This combo's own
        ' handler stays attached because its value is not set here.
        RemoveHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

        spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = value
        spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = value
        spnl_comboitem_ipv4_address_mask_bits.SelectedValue = value
        spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = value
        spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = value

        ' The handlers are reattached only after all five values are set, so the user's later
        ' picks on any combo are handled again.
        AddHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

        ' The outputs are then recomputed once for the new mask; the string passed as sender is
        ' not read, and the tool recomputed is the one named by tools_section.
        spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_subnet_calculator", Nothing)

    End Sub

    ''' <summary>
    ''' Mirror of the subnet-mask handler for the subnet-bits combo: the same steps with the roles
    ''' of these two combos swapped, so a pick in either one leaves all six combos on one value.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)

        RemoveHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

        spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = value
        spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = value
        spnl_comboitem_ipv4_address_mask_bits.SelectedValue = value
        spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = value
        spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = value

        AddHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

        ' The single recompute runs after the handlers are back, exactly as in the subnet-mask
        ' handler.
        spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_subnet_calculator", Nothing)

    End Sub

#End Region

#End Region

End Class
#End Region
