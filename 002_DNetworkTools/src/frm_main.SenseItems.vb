' Keeps the linked IPv4 mask drop-downs in step and refreshes the results whenever one of them
' changes. There are two groups that overlap. The subnet group is subnet mask, subnet bits,
' wildcard mask, mask bits, maximum subnets and hosts per subnet. The CIDR group is CIDR netmask,
' mask bits, wildcard mask, maximum subnets and maximum addresses. The tools_section string
' decides which group a change to a shared list feeds. Each handler detaches the other lists'
' handlers, copies one selected value into them, reattaches the handlers, and then calls
' spnl_textboxitem_ipv4_dotted_decimal_TextChanged with a section name as the sender so the
' results are recomputed.
Imports BelsaTor
Imports BelsaTor.Net
Imports StedySoft.SenseSDK

Partial Public Class frm_main
    Inherits Form

#Region " Variables (SensePanel) "

    Private spnl_moreitem_general As SensePanelMoreItem
    Private entered_ipv4_dotted_decimal As String
    ''' <summary>
    ''' The number of child levels open, less one: -1 is the top level.
    ''' </summary>
    Private _childLevel As Integer = -1
    Private icon_go As System.Drawing.Image
    Private spnl_textboxitem_ipv4_decimal As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_hexadecimal As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_dotted_hexadecimal As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_dotted_binary As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_binary As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_first_octet_range As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_address_default As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_address_range As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_address_mask As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_bit_usage As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_rfc As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_description As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_cidr_network_route As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_net_cidr_notation As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_address_cidr_address_range As SensePanelTextboxItem
    Private spnl_comboitem_ipv4_address_names As SensePanelComboItem
    Private spnl_buttonitem_ipv4_ping_ip As SensePanelButtonItem
    ''' <summary>
    ''' Holds the address the user types. The wildcard mask handler reads it directly, and every
    ''' recalculation in this file goes through its TextChanged handler.
    ''' </summary>
    Private spnl_textboxitem_ipv4_dotted_decimal As SensePanelTextboxItem
    ''' <summary>
    ''' Result boxes written only by the wildcard mask calculator branch below. They are cleared
    ''' whenever no address text or no real mask is selected.
    ''' </summary>
    Private spnl_textboxitem_ipv4_network_address As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_first_address As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_last_address As SensePanelTextboxItem
    Private spnl_textboxitem_ipv4_broadcast_address As SensePanelTextboxItem
    ''' <summary>
    ''' Linked mask lists. The handlers copy one SelectedValue into the others unchanged, so each
    ''' list in a group must key a given mask under the same value. Mask bits, wildcard mask and
    ''' maximum subnets belong to both the subnet and the CIDR groups.
    ''' </summary>
    Private spnl_comboitem_ipv4_address_subnet_mask As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_subnet_bits As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_cidr_netmask As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_mask_bits As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_wildcard_mask As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_maximum_subnets As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_maximum_addresses As SensePanelComboItem
    Private spnl_comboitem_ipv4_address_hosts_per_subnet As SensePanelComboItem
    ''' <summary>
    ''' Name of the calculator section in use, compared against fixed strings. The class A, B and C
    ''' subnet names select the subnet branch, and the wildcard mask name selects the direct
    ''' calculation. In the shared handlers, any other value falls through to the CIDR branch.
    ''' </summary>
    Private tools_section As String

#End Region

#Region " Events (SenseItem) "

    ''' <summary>
    ''' Handles a change to hosts per subnet, which belongs only to the subnet group. The new value
    ''' taken from the event's value argument is pushed into the other five subnet lists; CIDR
    ''' netmask and maximum addresses are not touched.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)
        ' Detaching first keeps the assignments below from running those lists' own handlers if
        ' setting SelectedValue raises the event, which would repeat this sync and the
        ' recalculation once per list.
        RemoveHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged

        ' If the chosen entry's value is 24, each of these five lists is set to its own entry with
        ' value 24.
        spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = value
        spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = value
        spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = value
        spnl_comboitem_ipv4_address_mask_bits.SelectedValue = value
        spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = value

        ' The same five handlers that were removed are added back, so the wiring after the call
        ' matches the wiring before it. The hosts list itself was never detached.
        AddHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged

        ' Recalculates by passing the section name as the sender in place of a control. The subnet
        ' calculator name is used because this list belongs only to the subnet group.
        spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_subnet_calculator", Nothing)
    End Sub

    ''' <summary>
    ''' Handles a change to CIDR netmask in the CIDR group. The value is read back from the sender,
    ''' so this must stay attached only to a SensePanelComboItem; CType throws InvalidCastException
    ''' for any other object.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)
        Dim spnl_comboitem_general_ipv4_address_cidr_netmask As SensePanelComboItem = CType(sender, SensePanelComboItem)

        ' Only the four other CIDR lists are detached and updated. Subnet-only lists keep their
        ' current selection.
        RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged

        spnl_comboitem_ipv4_address_mask_bits.SelectedValue = spnl_comboitem_general_ipv4_address_cidr_netmask.SelectedValue
        spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = spnl_comboitem_general_ipv4_address_cidr_netmask.SelectedValue
        spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = spnl_comboitem_general_ipv4_address_cidr_netmask.SelectedValue
        spnl_comboitem_ipv4_address_maximum_addresses.SelectedValue = spnl_comboitem_general_ipv4_address_cidr_netmask.SelectedValue

        AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged

        ' Recalculates as the CIDR calculator, after all four lists hold the new value and their
        ' handlers are back.
        spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_cidr_calculator", Nothing)
    End Sub

    ''' <summary>
    ''' Mask bits is shared by both groups, so tools_section picks which group follows it. The three
    ''' class subnet sections drive the subnet group, and every other section, including the
    ''' wildcard mask calculator, drives the CIDR group.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)
        If tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_a" Or tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_b" Or tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_c" Then
            ' Subnet branch: the same steps as the hosts-per-subnet handler, except hosts per
            ' subnet is now a target. Mask bits, being the source, stays attached.
            RemoveHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

            spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = value
            spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = value
            spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = value
            spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = value
            spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = value

            AddHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

            ' Recalculates as the subnet calculator once all five targets match and are rewired.
            spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_subnet_calculator", Nothing)
        Else
            ' CIDR branch: the same steps as the CIDR netmask handler, with CIDR netmask now a
            ' target. The value comes from the sender rather than the value argument.
            Dim spnl_comboitem_general_ipv4_address_mask_bits As SensePanelComboItem = CType(sender, SensePanelComboItem)

            RemoveHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged

            spnl_comboitem_ipv4_address_cidr_netmask.SelectedValue = spnl_comboitem_general_ipv4_address_mask_bits.SelectedValue
            spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = spnl_comboitem_general_ipv4_address_mask_bits.SelectedValue
            spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = spnl_comboitem_general_ipv4_address_mask_bits.SelectedValue
            spnl_comboitem_ipv4_address_maximum_addresses.SelectedValue = spnl_comboitem_general_ipv4_address_mask_bits.SelectedValue

            AddHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged

            ' Recalculates as the CIDR calculator after the four CIDR lists are synced.
            spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_cidr_calculator", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Wildcard mask is also shared, but in the wildcard mask calculator section it fills the four
    ''' address boxes itself and does not sync any other list.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)
        If tools_section = "spnl_moreitem_main_ipv4_wildcard_mask_calculator" Then
            ' In VB, comparing a String with Nothing treats Nothing and an empty string as equal.
            ' So this branch runs only when some address text has been typed.
            If spnl_textboxitem_ipv4_dotted_decimal.Text <> Nothing Then
                ' select_mask marks the placeholder entry. Any other value goes through CInt, so
                ' each real entry's value must convert to an Integer; for example, the text 24
                ' becomes the Integer 24.
                If Not value = "select_mask" Then
                    ' The typed text is parsed and GetIPv4SubnetDetails is recomputed separately
                    ' for each of the four boxes. All four calls use the same text and number, so
                    ' the boxes describe one subnet.
                    spnl_textboxitem_ipv4_network_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(CInt(value)).NetworkAddress
                    spnl_textboxitem_ipv4_first_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(CInt(value)).FirstIP
                    spnl_textboxitem_ipv4_last_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(CInt(value)).LastIP
                    spnl_textboxitem_ipv4_broadcast_address.Text = IPAddress.Parse(spnl_textboxitem_ipv4_dotted_decimal.Text).GetIPv4SubnetDetails(CInt(value)).BroadcastAddress
                Else
                    ' With the placeholder chosen, the four boxes are blanked so no result from an
                    ' earlier mask stays on screen.
                    spnl_textboxitem_ipv4_network_address.Text = Nothing
                    spnl_textboxitem_ipv4_first_address.Text = Nothing
                    spnl_textboxitem_ipv4_last_address.Text = Nothing
                    spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
                End If
            Else
                ' With no address typed, the boxes are blanked in the same way, whatever mask is
                ' selected.
                spnl_textboxitem_ipv4_network_address.Text = Nothing
                spnl_textboxitem_ipv4_first_address.Text = Nothing
                spnl_textboxitem_ipv4_last_address.Text = Nothing
                spnl_textboxitem_ipv4_broadcast_address.Text = Nothing
            End If
        Else
            ' Outside the wildcard section, this handler behaves like the mask bits handler. The
            ' class sections sync the subnet group from the value argument, and wildcard mask, as
            ' the source, stays attached.
            If tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_a" Or tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_b" Or tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_c" Then
                RemoveHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

                spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = value
                spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = value
                spnl_comboitem_ipv4_address_mask_bits.SelectedValue = value
                spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = value
                spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = value

                AddHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged

                ' Recalculates as the subnet calculator after the five subnet lists are synced and
                ' rewired.
                spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_subnet_calculator", Nothing)
            Else
                ' Any other section syncs the four CIDR lists from the sender's SelectedValue and
                ' then recalculates as the CIDR calculator.
                Dim spnl_comboitem_general_ipv4_address_wildcard_mask As SensePanelComboItem = CType(sender, SensePanelComboItem)

                RemoveHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                RemoveHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged

                spnl_comboitem_ipv4_address_cidr_netmask.SelectedValue = spnl_comboitem_general_ipv4_address_wildcard_mask.SelectedValue
                spnl_comboitem_ipv4_address_mask_bits.SelectedValue = spnl_comboitem_general_ipv4_address_wildcard_mask.SelectedValue
                spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = spnl_comboitem_general_ipv4_address_wildcard_mask.SelectedValue
                spnl_comboitem_ipv4_address_maximum_addresses.SelectedValue = spnl_comboitem_general_ipv4_address_wildcard_mask.SelectedValue

                AddHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                AddHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged

                ' Same recalculation as the CIDR netmask handler, run only after every detached
                ' handler is restored.
                spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_cidr_calculator", Nothing)
            End If
        End If
    End Sub

#End Region

End Class
