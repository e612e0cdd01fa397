Imports BelsaTor
Imports BelsaTor.Conversions
Imports StedySoft.SenseSDK
Partial Public Class frm_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the child rows of the more-item that is about to expand, picking the layout from
    ''' the item's Name. Every Case recreates its controls from scratch and stores them in the same
    ''' form-level fields that other sections use. Each field therefore points at the control of the
    ''' section built most recently. Fields that the current section does not assign keep pointing
    ''' at controls from an earlier build. The cancel argument is never assigned here, so this
    ''' method never vetoes the expansion.
    ''' </summary>
    Private Sub OnBeforeShowItemChildren(ByVal sender As StedySoft.SenseSDK.SenseListControl.ISenseListItem, ByRef cancel As Boolean)
        ' DirectCast throws InvalidCastException if the sender is any other ISenseListItem type,
        ' so this handler must only be wired to SensePanelMoreItem rows. Storing the sender in
        ' spnl_moreitem_general makes every Children.Add below target the row being expanded.
        Me.spnl_moreitem_general = DirectCast(sender, SensePanelMoreItem)
        ' The children are cleared before anything is added. Without this, every expansion would
        ' append another full copy of the section below the previous one. A Name that matches no
        ' Case leaves the panel empty and leaves tools_section unchanged.
        Me.spnl_moreitem_general.Children.Clear()
        ' Matching is by exact Name string, so renaming a row where it is created requires the
        ' same change here.
        Select Case spnl_moreitem_general.Name
            ' The conversion section has one input and five outputs. The address box is the only
            ' row that gets handlers here. The Decimal, Dotted Hexadecimal, Hexadecimal, Dotted
            ' Binary and Binary rows get neither handlers nor Text in this Case, so whatever they
            ' show is written into their fields by other code, such as the text-change handler
            ' that the Case runs by hand at its end. Opening the section again rebuilds all six
            ' rows and both dividers as new objects, and the fields are pointed at the new ones.
            Case "spnl_moreitem_main_ipv4_conversion"
                ' tools_section always holds the same string as the Case label. It records which
                ' section the shared control fields currently belong to.
                Me.tools_section = "spnl_moreitem_main_ipv4_conversion"
                ' Each section is framed by a titled divider at the top and an untitled divider at
                ' the bottom. The ids end in _title and _footer, so the rows stay distinct from
                ' the section's own Name.
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_conversion_title", "IPv4 Conversions"))
                ' A new textbox replaces the one stored in the field, so any code reading
                ' spnl_textboxitem_ipv4_dotted_decimal now reaches the control on this panel.
                ' Because the instance is new, the handlers attached below are added exactly once
                ' to it and never stack up across repeated expansions.
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                ' Every Case that creates this box gives it the same label. Although each section
                ' builds a new control, the user sees one address field that reappears with the
                ' carried-over text in each of them. The ping section does not build this box, so
                ' while it is the latest section the field still points at the box from whichever
                ' earlier section created one last.
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                ' Only here is the separator drawn under the address box. The other sections set
                ' it False on their box and put the separator on the combo that follows instead.
                ' In this section it is the line that parts the single input from the five result
                ' rows below.
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = True
                ' When the field is a String, VB's "= Nothing" is also true for an empty string,
                ' so both null and "" leave the box empty. Otherwise the address typed in an
                ' earlier section is carried into this one.
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                ' The handlers are attached after Text has been set. Restoring the carried-over
                ' address therefore does not fire TextChanged while the remaining rows of the
                ' section are still missing.
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                ' The same text-change method is attached in every section that builds an address
                ' box, seven in all, so one handler serves layouts with very different result
                ' rows. It has to work out which rows exist from form state such as tools_section.
                ' The fields it could write to may still hold controls from sections that are no
                ' longer being shown.
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                ' Children are listed in the order they are added. The address box therefore sits
                ' directly under the title divider, and the outputs follow in the order they are
                ' created below. Moving an Add call moves the row within the panel, but it does
                ' not change which form field refers to that row.
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                ' The Decimal field is assigned only in this Case, as are the Hexadecimal, Dotted
                ' Binary and Binary fields. After any other section is built, these four still
                ' point at the controls created the last time this Case ran. Code that writes to
                ' them from another section reaches controls that are not part of the panel being
                ' shown.
                Me.spnl_textboxitem_ipv4_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_decimal")
                Me.spnl_textboxitem_ipv4_decimal.LabelText = "Decimal"
                ' The result rows have no separators, so the five outputs read as one block
                ' between the address box and the footer divider. Every result row in this Case
                ' repeats the same four steps: create, label, turn the separator off, add.
                Me.spnl_textboxitem_ipv4_decimal.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_decimal)
                ' This field is also rebuilt by the three class subnet sections, where it is
                ' labelled Hex IP Address. Whichever of those sections or this one ran last owns
                ' the field. After a subnet section is built, a write to it fills the Hex IP
                ' Address row, not this Dotted Hexadecimal row.
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_hexadecimal")
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.LabelText = "Dotted Hexadecimal"
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_hexadecimal)
                Me.spnl_textboxitem_ipv4_hexadecimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_hexadecimal")
                Me.spnl_textboxitem_ipv4_hexadecimal.LabelText = "Hexadecimal"
                Me.spnl_textboxitem_ipv4_hexadecimal.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_hexadecimal)
                ' Rows are reached through their form fields rather than by searching Children, so
                ' each result row needs its own field. Adding another form of the address would
                ' mean a new field, the same four setup steps, and an Add placed where the row
                ' should appear.
                Me.spnl_textboxitem_ipv4_dotted_binary = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_binary")
                Me.spnl_textboxitem_ipv4_dotted_binary.LabelText = "Dotted Binary"
                Me.spnl_textboxitem_ipv4_dotted_binary.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_binary)
                Me.spnl_textboxitem_ipv4_binary = New SensePanelTextboxItem("spnl_textboxitem_ipv4_binary")
                Me.spnl_textboxitem_ipv4_binary.LabelText = "Binary"
                Me.spnl_textboxitem_ipv4_binary.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_binary)
                ' The footer is added before the manual handler call. By the time that call runs,
                ' the panel already holds every child of the section in its final order, and
                ' nothing is appended afterwards.
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_conversion_footer", ""))
                ' The change handler is invoked by hand so the conversion rows show values for a
                ' carried-over address as soon as the section opens. The text was assigned before
                ' the handler was attached, so that assignment never triggered it. The section
                ' name is passed as sender and Nothing as the event args, so the handler must not
                ' assume a textbox sender or non-null args. This call stays last so any row the
                ' handler touches already exists on this panel.
                Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_conversion", Nothing)
            ' The address-class section lists named address ranges in a combo and shows details
            ' for the chosen one in six rows beneath it. Those rows are driven by the combo's
            ' selection through its change handler, which the end of the Case calls by hand. The
            ' carried-over address is consulted once, at build time, to pick the starting combo
            ' entry. Without one, the private Class A entry is used instead.
            Case "spnl_moreitem_main_ipv4_addresses"
                ' tools_section is set before any row is built. The handler calls at the end of
                ' this Case, and any handler fired while the rows are being built, therefore see
                ' this section's name rather than the name of the section built before.
                Me.tools_section = "spnl_moreitem_main_ipv4_addresses"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_addresses_title", "IPv4 Addresses"))
                ' The address box is rebuilt here as in the conversion section, with the same two
                ' handlers. This Case never calls the text-change handler by hand, though. The
                ' carried-over address reaches the detail rows only through the class lookup in
                ' the If block at the end.
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                ' Here the separator goes under the combo rather than under the address box, so
                ' the box and the class list read as one group of inputs above the detail rows.
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = False
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                ' The address-names combo field is assigned only in this Case, and its change
                ' handler is attached only here. After another section is built, the field still
                ' refers to this control.
                Me.spnl_comboitem_ipv4_address_names = New SensePanelComboItem("spnl_comboitem_ipv4_address_names")
                Me.spnl_comboitem_ipv4_address_names.LabelText = "Addresses"
                Me.spnl_comboitem_ipv4_address_names.ShowSeparator = True
                ' The combo was created on the line above, so this Clear only guarantees that the
                ' list holds exactly the entries the loop below adds, and nothing else.
                Me.spnl_comboitem_ipv4_address_names.Items.Clear()
                ' Each key of the collection becomes a combo value and each name stored under it
                ' becomes the visible text. GetValues returns every value stored under a key, so
                ' one key can produce several rows that share the same value.
                Dim loEntries As System.Collections.Specialized.NameValueCollection = BelsaTor.Net.IPAddress.GetIPv4ClassNames()
                ' For Each assigns these three variables on every pass, so the initial Nothing
                ' values are replaced before any of them is read.
                Dim lsSituation As String = Nothing
                Dim lsName As String = Nothing
                Dim laNames As String() = Nothing
                ' Keys is enumerated once and GetValues is called for each key. The number of
                ' combo entries is therefore the total count of names under all keys, not the
                ' number of keys. If the collection is empty, the combo stays empty and the
                ' SelectedValue assignments further down have no entry to match.
                For Each lsSituation In loEntries.Keys
                    ' GetValues returns every name stored under the key as a string array. A key
                    ' added with three names yields three entries here, all carrying that key as
                    ' their value. Selecting by value therefore cannot tell those three apart.
                    laNames = loEntries.GetValues(lsSituation)
                    For Each lsName In laNames
                        ' Item takes the display text first and the value second. Here the name is
                        ' shown and the key is stored as the value.
                        Me.spnl_comboitem_ipv4_address_names.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item(lsName, lsSituation))
                    Next
                Next
                ' This selection is made before the handler is attached, so any change event from
                ' it reaches no handler of this form. The If block at the end of the Case decides
                ' the selection that is finally shown.
                Me.spnl_comboitem_ipv4_address_names.SelectedValue = "address_class_a_range"
                ' The handler is attached after the first SelectedValue assignment and before the
                ' If block at the end. Only the selection made in that block can reach the handler
                ' through the event.
                AddHandler Me.spnl_comboitem_ipv4_address_names.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_names_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_names)
                ' The default address, range, mask, bit usage, RFC and description rows get no
                ' Text here. They are left empty for the selection handler, which the If block at
                ' the end calls once all six exist on the panel.
                Me.spnl_textboxitem_ipv4_address_address_default = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_address_default")
                Me.spnl_textboxitem_ipv4_address_address_default.LabelText = "Default Address IP"
                Me.spnl_textboxitem_ipv4_address_address_default.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_address_default)
                ' The address-range field is shared with the three class subnet sections, which
                ' rebuild it with the label Host Address Range. The section built most recently
                ' decides which row a write to this field lands in.
                Me.spnl_textboxitem_ipv4_address_address_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_address_range")
                Me.spnl_textboxitem_ipv4_address_address_range.LabelText = "Address Range"
                Me.spnl_textboxitem_ipv4_address_address_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_address_range)
                ' The default address, address mask, RFC and description fields are assigned only
                ' in this Case. They keep referring to this section's controls after any other
                ' section is built.
                Me.spnl_textboxitem_ipv4_address_address_mask = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_address_mask")
                Me.spnl_textboxitem_ipv4_address_address_mask.LabelText = "Address Mask"
                Me.spnl_textboxitem_ipv4_address_address_mask.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_address_mask)
                Me.spnl_textboxitem_ipv4_address_bit_usage = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_bit_usage")
                ' The letters in the label are the legend for the symbols shown in this row.
                Me.spnl_textboxitem_ipv4_address_bit_usage.LabelText = "Bit Usage (n=network, h=host, x=open, g=group)"
                ' This is the section's second separator, after the one on the combo. It sits
                ' under the bit map and separates the addressing rows above from the RFC and
                ' description rows below.
                Me.spnl_textboxitem_ipv4_address_bit_usage.ShowSeparator = True
                ' Green text sets the bit map apart from the plain text rows around it. It is set
                ' on the inner Textbox because the panel item exposes it there.
                Me.spnl_textboxitem_ipv4_address_bit_usage.Textbox.ForeColor = System.Drawing.Color.Green
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_bit_usage)
                Me.spnl_textboxitem_ipv4_address_rfc = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_rfc")
                Me.spnl_textboxitem_ipv4_address_rfc.LabelText = "RFC Number | RFC URL"
                Me.spnl_textboxitem_ipv4_address_rfc.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_rfc)
                Me.spnl_textboxitem_ipv4_address_description = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_description")
                Me.spnl_textboxitem_ipv4_address_description.LabelText = "Description"
                Me.spnl_textboxitem_ipv4_address_description.ShowSeparator = False
                ' Multiline with a fixed height of 500 lets a long description show without
                ' resizing the panel.
                Me.spnl_textboxitem_ipv4_address_description.Multiline = True
                Me.spnl_textboxitem_ipv4_address_description.Height = 500
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_description)
                ' The footer is added before the If block. The panel's children are complete and
                ' in final order when the selection handler runs, and nothing is appended after
                ' the detail rows are filled.
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_addresses_footer", ""))
                ' With no carried-over address, the private Class A entry is shown. This replaces
                ' the class A selection made before the handler was attached.
                If Me.entered_ipv4_dotted_decimal = Nothing Then
                    ' The handler is already attached at this point. If the combo raises its
                    ' change event for this assignment, the handler runs once from the event and
                    ' once from the direct call below, both times with the same value. It must
                    ' give the same result when run twice in a row.
                    Me.spnl_comboitem_ipv4_address_names.SelectedValue = "address_private_class_a_range"
                    ' This SensePanelComboItem is created only to act as the sender and is never
                    ' added to the panel. The handler reads the chosen class from its second
                    ' argument. The handler is called directly so the detail rows are filled
                    ' whether or not assigning SelectedValue above raised the event.
                    Me.spnl_comboitem_ipv4_address_names_OnSelectedValueChanged(New SensePanelComboItem("spnl_moreitem_main_ipv4_addresses"), "address_private_class_a_range")
                Else
                    ' The combo value comes from the class details of the carried-over address. A
                    ' key of GetIPv4ClassNames must use the same identifier for this assignment to
                    ' land on an entry.
                    Me.spnl_comboitem_ipv4_address_names.SelectedValue = BelsaTor.Net.IPAddress.Parse(Me.entered_ipv4_dotted_decimal).GetIPv4ClassDetails.IPAddressInnerVariable
                    ' The stored address text is parsed again to produce the argument, so the
                    ' combo selection and the handler argument come from the same string.
                    ' SelectedValue is assigned first and the handler is called second, in the
                    ' same order as the default branch. When the identifier matches an entry, both
                    ' branches leave the combo showing the class that the detail rows describe.
                    Me.spnl_comboitem_ipv4_address_names_OnSelectedValueChanged(New SensePanelComboItem("spnl_moreitem_main_ipv4_addresses"), BelsaTor.Net.IPAddress.Parse(Me.entered_ipv4_dotted_decimal).GetIPv4ClassDetails.IPAddressInnerVariable)

                End If
            ' This Case only lists three nested more-items, one per address class. Their Names
            ' must stay equal to the three Case labels that follow, because this same Select
            ' builds their contents when one of them arrives as the sender.
            Case "spnl_moreitem_main_ipv4_subnet_calculator"
                ' This parent section has no input or result rows, yet tools_section is still set
                ' to its name. No shared field is reassigned here, so after this Case the fields
                ' still hold the controls of the section built before it.
                Me.tools_section = "spnl_moreitem_main_ipv4_subnet_calculator"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_title", "IPv4 Subnet Calculator"))
                ' The three class rows are held in local variables, not form fields. After this
                ' method returns they are reachable only through the parent's Children list. When
                ' one of them expands, it reaches this method as the sender.
                Dim spnl_moreitem_ipv4_subnet_calculator_network_class_a As SensePanelMoreItem = New SensePanelMoreItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_a")
                spnl_moreitem_ipv4_subnet_calculator_network_class_a.PrimaryText = "Network Class A"
                ' The thumbnail comes from the form field icon_go. Each of the three rows shows
                ' whatever image that field holds when this Case runs.
                spnl_moreitem_ipv4_subnet_calculator_network_class_a.IThumbnail = Me.icon_go
                Me.spnl_moreitem_general.Children.Add(spnl_moreitem_ipv4_subnet_calculator_network_class_a)
                Dim spnl_moreitem_ipv4_subnet_calculator_network_class_b As SensePanelMoreItem = New SensePanelMoreItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_b")
                spnl_moreitem_ipv4_subnet_calculator_network_class_b.PrimaryText = "Network Class B"
                spnl_moreitem_ipv4_subnet_calculator_network_class_b.IThumbnail = Me.icon_go
                Me.spnl_moreitem_general.Children.Add(spnl_moreitem_ipv4_subnet_calculator_network_class_b)
                Dim spnl_moreitem_ipv4_subnet_calculator_network_class_c As SensePanelMoreItem = New SensePanelMoreItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_c")
                spnl_moreitem_ipv4_subnet_calculator_network_class_c.PrimaryText = "Network Class C"
                spnl_moreitem_ipv4_subnet_calculator_network_class_c.IThumbnail = Me.icon_go
                Me.spnl_moreitem_general.Children.Add(spnl_moreitem_ipv4_subnet_calculator_network_class_c)
                ' The footer closes the list of three nested rows. Expanding one of them later
                ' clears and refills only that nested row's own children, so this divider and the
                ' sibling rows stay where they are.
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_footer", ""))
            ' This Case runs when the nested Class A row expands. The top of the method reassigned
            ' spnl_moreitem_general to that nested row. The Clear and every Add here act on the
            ' nested row's children, and the form field no longer refers to the parent subnet
            ' calculator row.
            Case "spnl_moreitem_main_ipv4_subnet_calculator_network_class_a"
                ' The Class A name replaces the parent section's name in tools_section. Code that
                ' reads it now sees the class-specific section, whose combos and result rows this
                ' Case is about to rebuild.
                Me.tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_a"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_a_title", "IPv4 Subnet Calculator - Class A"))
                ' The Class A calculator reuses the same address box and handlers as the other
                ' sections. Unlike the conversion and CIDR sections, it ends without a manual call
                ' to the text-change handler. A carried-over address appears in the box, while the
                ' result rows are left as built when the section opens.
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = False
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                ' The Class A combos are all built the same way, with value strings 0 to 22, one
                ' per borrowed bit count. The row with a given value in one combo describes the
                ' same subnet size as the row with that value in each of the others.
                Me.spnl_comboitem_ipv4_address_subnet_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_subnet_mask")
                Me.spnl_comboitem_ipv4_address_subnet_mask.LabelText = "Subnet Mask"
                Me.spnl_comboitem_ipv4_address_subnet_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.0.0.0", "0"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.128.0.0", "1"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.192.0.0", "2"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.224.0.0", "3"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.240.0.0", "4"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.248.0.0", "5"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.252.0.0", "6"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.254.0.0", "7"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.0.0", "8"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.128.0", "9"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.192.0", "10"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.224.0", "11"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.240.0", "12"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.248.0", "13"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.252.0", "14"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.254.0", "15"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.0", "16"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.128", "17"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.192", "18"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.224", "19"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.240", "20"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.248", "21"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.252", "22"))

                Me.spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = "0"
                ' SelectedValue was set to "0" on the line above, before this handler was
                ' attached. Building the section therefore does not run the change logic on a
                ' half-built panel. The same order is kept for every combo below.
                AddHandler Me.spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_subnet_mask)

                ' This combo states the same prefix as the subnet mask combo above, but as a plain
                ' bit count.
                Me.spnl_comboitem_ipv4_address_mask_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_mask_bits")
                Me.spnl_comboitem_ipv4_address_mask_bits.LabelText = "Mask Bits"
                Me.spnl_comboitem_ipv4_address_mask_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Clear()
                ' The visible text is 8 plus the value. For example, value 16 shows 24, the same
                ' row whose subnet mask is 255.255.255.0.
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "0"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("9", "1"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("10", "2"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("11", "3"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("12", "4"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("13", "5"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "6"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("15", "7"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "8"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("17", "9"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("18", "10"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("19", "11"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("20", "12"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("21", "13"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("22", "14"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("23", "15"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("24", "16"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("25", "17"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("26", "18"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("27", "19"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("28", "20"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("29", "21"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "22"))
                Me.spnl_comboitem_ipv4_address_mask_bits.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_mask_bits)

                ' Borrowed bits added to the 8 class bits give the mask bits. Value 16 here
                ' therefore pairs with mask bits 24 and subnet mask 255.255.255.0.
                Me.spnl_comboitem_ipv4_address_subnet_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_subnet_bits")
                Me.spnl_comboitem_ipv4_address_subnet_bits.LabelText = "Subnet Bits"
                Me.spnl_comboitem_ipv4_address_subnet_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Clear()
                ' Here text and value are the same number of borrowed bits, 0 to 22. This is the
                ' index the other Class A combos are aligned to.
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0", "0"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "1"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "2"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("3", "3"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "4"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("5", "5"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "6"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("7", "7"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "8"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("9", "9"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("10", "10"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("11", "11"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("12", "12"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("13", "13"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "14"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("15", "15"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "16"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("17", "17"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("18", "18"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("19", "19"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("20", "20"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("21", "21"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("22", "22"))
                ' Starting at 0 borrowed bits makes the section open on the undivided Class A
                ' network.
                Me.spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_subnet_bits)

                Me.spnl_comboitem_ipv4_address_wildcard_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_wildcard_mask")
                Me.spnl_comboitem_ipv4_address_wildcard_mask.LabelText = "Wildcard Mask"
                Me.spnl_comboitem_ipv4_address_wildcard_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.255.255.255", "0"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.127.255.255", "1"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.63.255.255", "2"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.31.255.255", "3"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.15.255.255", "4"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.7.255.255", "5"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.3.255.255", "6"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.1.255.255", "7"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.255.255", "8"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.127.255", "9"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.63.255", "10"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.31.255", "11"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.15.255", "12"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.7.255", "13"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.3.255", "14"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.1.255", "15"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.255", "16"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.127", "17"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.63", "18"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.31", "19"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.15", "20"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.7", "21"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.3", "22"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_wildcard_mask)

                Me.spnl_comboitem_ipv4_address_maximum_subnets = New SensePanelComboItem("spnl_comboitem_ipv4_address_maximum_subnets")
                Me.spnl_comboitem_ipv4_address_maximum_subnets.LabelText = "Maximum Subnets"
                Me.spnl_comboitem_ipv4_address_maximum_subnets.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Clear()
                ' Row i shows 2^i. The last row, 22, gives 4194304 subnets of 2 hosts each.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "0"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "1"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "2"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "3"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "4"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32", "5"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("64", "6"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("128", "7"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("256", "8"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("512", "9"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1024", "10"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2048", "11"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4096", "12"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8192", "13"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16384", "14"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32768", "15"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("65536", "16"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("131072", "17"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("262144", "18"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("524288", "19"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1048576", "20"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2097152", "21"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4194304", "22"))
                ' The default "0" shows 1, a single undivided network.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_maximum_subnets)

                Me.spnl_comboitem_ipv4_address_hosts_per_subnet = New SensePanelComboItem("spnl_comboitem_ipv4_address_hosts_per_subnet")
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.LabelText = "Hosts Per Subnet"
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Clear()
                ' Row i shows 2^(24-i)-2, with two addresses per subnet excluded from the host
                ' count. For example, value 16 gives 2^8-2 = 254.
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16777214", "0"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8388606", "1"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4194302", "2"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2097150", "3"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1048574", "4"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("524286", "5"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("262142", "6"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("131070", "7"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("65534", "8"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32766", "9"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16382", "10"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8190", "11"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4094", "12"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2046", "13"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1022", "14"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("510", "15"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("254", "16"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("126", "17"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("62", "18"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "19"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "20"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "21"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "22"))
                ' The default "0" shows 16777214, which is 2^24-2 for a /8 with no borrowed bits.
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_hosts_per_subnet)

                Me.spnl_textboxitem_ipv4_first_octet_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_first_octet_range")
                Me.spnl_textboxitem_ipv4_first_octet_range.LabelText = "First Octet Range"
                ' The first-octet range is a fixed label for the class. It is not derived from the
                ' entered address.
                Me.spnl_textboxitem_ipv4_first_octet_range.Text = "1 -126"
                Me.spnl_textboxitem_ipv4_first_octet_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_first_octet_range)

                ' The dotted hexadecimal field is reused here under a different label. Whatever
                ' writes to that field fills this row while a subnet calculator section is the
                ' latest one built.
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_hexadecimal")
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.LabelText = "Hex IP Address"
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_hexadecimal)

                ' This reuses the address-range field from the addresses section, now labelled as
                ' the host range of the subnet.
                Me.spnl_textboxitem_ipv4_address_address_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_address_range")
                Me.spnl_textboxitem_ipv4_address_address_range.LabelText = "Host Address Range"
                Me.spnl_textboxitem_ipv4_address_address_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_address_range)

                ' The network address field is shown here as the subnet ID. The wildcard
                ' calculator reuses it under its own label.
                Me.spnl_textboxitem_ipv4_network_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_network_address")
                Me.spnl_textboxitem_ipv4_network_address.LabelText = "Subnet ID"
                Me.spnl_textboxitem_ipv4_network_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_network_address)

                ' The broadcast field is shared with the other two class sections and the wildcard
                ' calculator, and all of them label it Broadcast Address. Only the row of the
                ' section built last is reached through this field.
                Me.spnl_textboxitem_ipv4_broadcast_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_broadcast_address")
                Me.spnl_textboxitem_ipv4_broadcast_address.LabelText = "Broadcast Address"
                Me.spnl_textboxitem_ipv4_broadcast_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_broadcast_address)


                ' The bit usage field from the addresses section is reused as the subnet bitmap.
                ' In this section it keeps the default text colour, because only the addresses
                ' section sets it green.
                Me.spnl_textboxitem_ipv4_address_bit_usage = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_bit_usage")
                Me.spnl_textboxitem_ipv4_address_bit_usage.LabelText = "Subnet Bitmap"
                Me.spnl_textboxitem_ipv4_address_bit_usage.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_bit_usage)
                ' The footer id carries the class letter, so each class section ends with its own
                ' divider. Each nested row keeps its children after a sibling expands, so more
                ' than one of these footers can exist at the same time.
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_a_footer", ""))


            ' The Class B Case mirrors Class A row for row, with 15 values, 0 to 14, in each combo
            ' instead of 23. Its combos follow the same shared-index scheme. Apart from the title
            ' and footer ids, only the tables and the first-octet text differ between the two
            ' Cases.
            Case "spnl_moreitem_main_ipv4_subnet_calculator_network_class_b"
                Me.tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_b"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_b_title", "IPv4 Subnet Calculator - Class B"))
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = False
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                Me.spnl_comboitem_ipv4_address_subnet_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_subnet_mask")
                Me.spnl_comboitem_ipv4_address_subnet_mask.LabelText = "Subnet Mask"
                Me.spnl_comboitem_ipv4_address_subnet_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.0.0", "0"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.128.0", "1"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.192.0", "2"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.224.0", "3"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.240.0", "4"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.248.0", "5"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.252.0", "6"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.254.0", "7"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.0", "8"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.128", "9"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.192", "10"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.224", "11"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.240", "12"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.248", "13"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.252", "14"))

                Me.spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_subnet_mask)

                Me.spnl_comboitem_ipv4_address_mask_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_mask_bits")
                Me.spnl_comboitem_ipv4_address_mask_bits.LabelText = "Mask Bits"
                Me.spnl_comboitem_ipv4_address_mask_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Clear()
                ' The visible text is 16 plus the value. For example, value 8 shows 24.
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "0"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("17", "1"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("18", "2"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("19", "3"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("20", "4"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("21", "5"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("22", "6"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("23", "7"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("24", "8"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("25", "9"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("26", "10"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("27", "11"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("28", "12"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("29", "13"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "14"))
                ' The default "0" shows 16, which agrees with the default 255.255.0.0.
                Me.spnl_comboitem_ipv4_address_mask_bits.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_mask_bits)

                Me.spnl_comboitem_ipv4_address_subnet_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_subnet_bits")
                Me.spnl_comboitem_ipv4_address_subnet_bits.LabelText = "Subnet Bits"
                Me.spnl_comboitem_ipv4_address_subnet_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Clear()
                ' Text and value are both the borrowed-bit count, 0 to 14, which is the shared
                ' index for the Class B combos.
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0", "0"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "1"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "2"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("3", "3"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "4"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("5", "5"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "6"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("7", "7"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "8"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("9", "9"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("10", "10"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("11", "11"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("12", "12"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("13", "13"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "14"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_subnet_bits)

                Me.spnl_comboitem_ipv4_address_wildcard_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_wildcard_mask")
                Me.spnl_comboitem_ipv4_address_wildcard_mask.LabelText = "Wildcard Mask"
                Me.spnl_comboitem_ipv4_address_wildcard_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.255.255", "0"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.127.255", "1"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.63.255", "2"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.31.255", "3"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.15.255", "4"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.7.255", "5"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.3.255", "6"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.1.255", "7"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.255", "8"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.127", "9"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.63", "10"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.31", "11"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.15", "12"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.7", "13"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.3", "14"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_wildcard_mask)

                Me.spnl_comboitem_ipv4_address_maximum_subnets = New SensePanelComboItem("spnl_comboitem_ipv4_address_maximum_subnets")
                Me.spnl_comboitem_ipv4_address_maximum_subnets.LabelText = "Maximum Subnets"
                Me.spnl_comboitem_ipv4_address_maximum_subnets.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Clear()
                ' Row i shows 2^i, ending at 16384 for 14 borrowed bits.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "0"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "1"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "2"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "3"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "4"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32", "5"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("64", "6"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("128", "7"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("256", "8"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("512", "9"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1024", "10"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2048", "11"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4096", "12"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8192", "13"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16384", "14"))
                ' The default "0" shows 1, the undivided Class B network.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_maximum_subnets)

                Me.spnl_comboitem_ipv4_address_hosts_per_subnet = New SensePanelComboItem("spnl_comboitem_ipv4_address_hosts_per_subnet")
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.LabelText = "Hosts Per Subnet"
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Clear()
                ' Row i shows 2^(16-i)-2. For example, value 4 gives 4096-2 = 4094.
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("65534", "0"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32766", "1"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16382", "2"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8190", "3"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4094", "4"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2046", "5"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1022", "6"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("510", "7"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("254", "8"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("126", "9"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("62", "10"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "11"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "12"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "13"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "14"))
                ' The default "0" shows 65534, which is 2^16-2 for a /16 with no borrowed bits.
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_hosts_per_subnet)

                ' The first-octet range field is rebuilt by each class section with that class's
                ' own fixed text. The field holds the row of whichever class section was built
                ' last.
                Me.spnl_textboxitem_ipv4_first_octet_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_first_octet_range")
                Me.spnl_textboxitem_ipv4_first_octet_range.LabelText = "First Octet Range"
                ' This is the fixed first-octet range for Class B. It is not computed from the
                ' entered address.
                Me.spnl_textboxitem_ipv4_first_octet_range.Text = "128 - 191"
                Me.spnl_textboxitem_ipv4_first_octet_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_first_octet_range)

                ' Hex IP Address reuses the dotted hexadecimal field here too. Building Class B
                ' takes that field away from any Class A or conversion row that held it before.
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_hexadecimal")
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.LabelText = "Hex IP Address"
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_hexadecimal)

                Me.spnl_textboxitem_ipv4_address_address_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_address_range")
                Me.spnl_textboxitem_ipv4_address_address_range.LabelText = "Host Address Range"
                Me.spnl_textboxitem_ipv4_address_address_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_address_range)

                Me.spnl_textboxitem_ipv4_network_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_network_address")
                Me.spnl_textboxitem_ipv4_network_address.LabelText = "Subnet ID"
                Me.spnl_textboxitem_ipv4_network_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_network_address)

                Me.spnl_textboxitem_ipv4_broadcast_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_broadcast_address")
                Me.spnl_textboxitem_ipv4_broadcast_address.LabelText = "Broadcast Address"
                Me.spnl_textboxitem_ipv4_broadcast_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_broadcast_address)


                Me.spnl_textboxitem_ipv4_address_bit_usage = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_bit_usage")
                Me.spnl_textboxitem_ipv4_address_bit_usage.LabelText = "Subnet Bitmap"
                Me.spnl_textboxitem_ipv4_address_bit_usage.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_bit_usage)
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_b_footer", ""))


            ' The Class C Case has the same layout again, with values 0 to 6. From a /24,
            ' borrowing 6 bits reaches /30, whose hosts row shows 2. That is the last row in each
            ' of these tables.
            Case "spnl_moreitem_main_ipv4_subnet_calculator_network_class_c"
                Me.tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_c"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_c_title", "IPv4 Subnet Calculator - Class C"))
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = False
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                Me.spnl_comboitem_ipv4_address_subnet_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_subnet_mask")
                Me.spnl_comboitem_ipv4_address_subnet_mask.LabelText = "Subnet Mask"
                Me.spnl_comboitem_ipv4_address_subnet_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.0", "0"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.128", "1"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.192", "2"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.224", "3"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.240", "4"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.248", "5"))
                Me.spnl_comboitem_ipv4_address_subnet_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.252", "6"))

                Me.spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_subnet_mask)

                Me.spnl_comboitem_ipv4_address_mask_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_mask_bits")
                Me.spnl_comboitem_ipv4_address_mask_bits.LabelText = "Mask Bits"
                Me.spnl_comboitem_ipv4_address_mask_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Clear()

                ' The visible text is 24 plus the value. For example, value 6 shows 30.
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("24", "0"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("25", "1"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("26", "2"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("27", "3"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("28", "4"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("29", "5"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "6"))

                ' The default "0" shows 24, which agrees with the default 255.255.255.0.
                Me.spnl_comboitem_ipv4_address_mask_bits.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_mask_bits)

                Me.spnl_comboitem_ipv4_address_subnet_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_subnet_bits")
                Me.spnl_comboitem_ipv4_address_subnet_bits.LabelText = "Subnet Bits"
                Me.spnl_comboitem_ipv4_address_subnet_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Clear()
                ' Text and value are both the borrowed-bit count, 0 to 6, which is the shared
                ' index for the Class C combos.
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0", "0"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "1"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "2"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("3", "3"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "4"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("5", "5"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "6"))
                Me.spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_subnet_bits)

                Me.spnl_comboitem_ipv4_address_wildcard_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_wildcard_mask")
                Me.spnl_comboitem_ipv4_address_wildcard_mask.LabelText = "Wildcard Mask"
                Me.spnl_comboitem_ipv4_address_wildcard_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Clear()
                ' Only the last octet varies here. Each row complements the subnet mask row with
                ' the same value, so value 3 pairs .224 with .31, since 255-224 = 31.
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.255", "0"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.127", "1"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.63", "2"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.31", "3"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.15", "4"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.7", "5"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.3", "6"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_wildcard_mask)

                Me.spnl_comboitem_ipv4_address_maximum_subnets = New SensePanelComboItem("spnl_comboitem_ipv4_address_maximum_subnets")
                Me.spnl_comboitem_ipv4_address_maximum_subnets.LabelText = "Maximum Subnets"
                Me.spnl_comboitem_ipv4_address_maximum_subnets.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Clear()
                ' Row i shows 2^i, ending at 64 for 6 borrowed bits.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "0"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "1"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "2"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "3"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "4"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32", "5"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("64", "6"))

                ' The default "0" shows 1, the undivided Class C network.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_maximum_subnets)

                Me.spnl_comboitem_ipv4_address_hosts_per_subnet = New SensePanelComboItem("spnl_comboitem_ipv4_address_hosts_per_subnet")
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.LabelText = "Hosts Per Subnet"
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Clear()
                ' Row i shows 2^(8-i)-2. For example, value 5 gives 8-2 = 6.
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("254", "0"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("126", "1"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("62", "2"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "3"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "4"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "5"))
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "6"))
                ' The default "0" shows 254, which is 2^8-2 for a /24.
                Me.spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = "0"
                AddHandler Me.spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_hosts_per_subnet)

                Me.spnl_textboxitem_ipv4_first_octet_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_first_octet_range")
                Me.spnl_textboxitem_ipv4_first_octet_range.LabelText = "First Octet Range"
                ' This is the fixed first-octet range for Class C. It is not computed from the
                ' entered address.
                Me.spnl_textboxitem_ipv4_first_octet_range.Text = "192 - 223"
                Me.spnl_textboxitem_ipv4_first_octet_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_first_octet_range)

                ' Class C also takes over the dotted hexadecimal field, so the Class A or Class B
                ' Hex IP Address row built before no longer receives writes through it.
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_hexadecimal")
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.LabelText = "Hex IP Address"
                Me.spnl_textboxitem_ipv4_dotted_hexadecimal.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_hexadecimal)

                Me.spnl_textboxitem_ipv4_address_address_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_address_range")
                Me.spnl_textboxitem_ipv4_address_address_range.LabelText = "Host Address Range"
                Me.spnl_textboxitem_ipv4_address_address_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_address_range)

                Me.spnl_textboxitem_ipv4_network_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_network_address")
                Me.spnl_textboxitem_ipv4_network_address.LabelText = "Subnet ID"
                Me.spnl_textboxitem_ipv4_network_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_network_address)

                Me.spnl_textboxitem_ipv4_broadcast_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_broadcast_address")
                Me.spnl_textboxitem_ipv4_broadcast_address.LabelText = "Broadcast Address"
                Me.spnl_textboxitem_ipv4_broadcast_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_broadcast_address)


                Me.spnl_textboxitem_ipv4_address_bit_usage = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_bit_usage")
                Me.spnl_textboxitem_ipv4_address_bit_usage.LabelText = "Subnet Bitmap"
                Me.spnl_textboxitem_ipv4_address_bit_usage.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_bit_usage)
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_subnet_calculator_network_class_c_footer", ""))


            ' The CIDR section differs from the class calculators. Its combo values run 0 to 32
            ' and equal the prefix length itself, with no class offset. It has Maximum Addresses
            ' in place of Hosts Per Subnet, has no subnet bits combo, and ends with three CIDR
            ' result rows. Like the conversion section, it closes with a manual call to the
            ' text-change handler.
            Case "spnl_moreitem_main_ipv4_cidr_calculator"
                Me.tools_section = "spnl_moreitem_main_ipv4_cidr_calculator"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_cidr_calculator_title", "IPv4 CIDR Calculator"))
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = False
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                ' The CIDR netmask combo field is assigned only in this Case, and its change
                ' handler is attached only here.
                Me.spnl_comboitem_ipv4_address_cidr_netmask = New SensePanelComboItem("spnl_comboitem_ipv4_address_cidr_netmask")
                Me.spnl_comboitem_ipv4_address_cidr_netmask.LabelText = "CIDR Netmask"
                Me.spnl_comboitem_ipv4_address_cidr_netmask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.0", "0"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("128.0.0.0", "1"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("192.0.0.0", "2"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("224.0.0.0", "3"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("240.0.0.0", "4"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("248.0.0.0", "5"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("252.0.0.0", "6"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("254.0.0.0", "7"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.0.0.0", "8"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.128.0.0", "9"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.192.0.0", "10"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.224.0.0", "11"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.240.0.0", "12"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.248.0.0", "13"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.252.0.0", "14"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.254.0.0", "15"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.0.0", "16"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.128.0", "17"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.192.0", "18"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.224.0", "19"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.240.0", "20"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.248.0", "21"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.252.0", "22"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.254.0", "23"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.0", "24"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.128", "25"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.192", "26"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.224", "27"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.240", "28"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.248", "29"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.252", "30"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.254", "31"))
                Me.spnl_comboitem_ipv4_address_cidr_netmask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.255", "32"))

                ' Every CIDR combo starts on value "1", the /1 row, rather than /0. All four
                ' defaults are set before their handlers are attached, so they agree without any
                ' handler running.
                Me.spnl_comboitem_ipv4_address_cidr_netmask.SelectedValue = "1"
                AddHandler Me.spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_cidr_netmask)

                ' The mask bits combo is rebuilt here with 33 rows whose text equals the value. In
                ' the class sections, the same field holds lists whose text is the value plus 8,
                ' 16 or 24.
                Me.spnl_comboitem_ipv4_address_mask_bits = New SensePanelComboItem("spnl_comboitem_ipv4_address_mask_bits")
                Me.spnl_comboitem_ipv4_address_mask_bits.LabelText = "Mask Bits"
                Me.spnl_comboitem_ipv4_address_mask_bits.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Clear()
                ' The visible text of each row is the prefix length itself, 0 to 32.
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0", "0"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "1"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "2"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("3", "3"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "4"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("5", "5"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "6"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("7", "7"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "8"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("9", "9"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("10", "10"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("11", "11"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("12", "12"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("13", "13"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "14"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("15", "15"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "16"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("17", "17"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("18", "18"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("19", "19"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("20", "20"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("21", "21"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("22", "22"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("23", "23"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("24", "24"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("25", "25"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("26", "26"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("27", "27"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("28", "28"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("29", "29"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "30"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("31", "31"))
                Me.spnl_comboitem_ipv4_address_mask_bits.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32", "32"))
                ' Starting on "1" matches the /1 row of the netmask combo, 128.0.0.0.
                Me.spnl_comboitem_ipv4_address_mask_bits.SelectedValue = "1"
                AddHandler Me.spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_mask_bits)

                ' The wildcard field now holds a 33-row list indexed by prefix length, not the
                ' borrowed-bit lists of the class sections.
                Me.spnl_comboitem_ipv4_address_wildcard_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_wildcard_mask")
                Me.spnl_comboitem_ipv4_address_wildcard_mask.LabelText = "Wildcard Mask"
                Me.spnl_comboitem_ipv4_address_wildcard_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Clear()
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.255", "0"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("127.255.255.255", "1"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("63.255.255.255", "2"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("31.255.255.255", "3"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("15.255.255.255", "4"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("7.255.255.255", "5"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("3.255.255.255", "6"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1.255.255.255", "7"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.255.255.255", "8"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.127.255.255", "9"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.63.255.255", "10"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.31.255.255", "11"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.15.255.255", "12"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.7.255.255", "13"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.3.255.255", "14"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.1.255.255", "15"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.255.255", "16"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.127.255", "17"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.63.255", "18"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.31.255", "19"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.15.255", "20"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.7.255", "21"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.3.255", "22"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.1.255", "23"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.255", "24"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.127", "25"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.63", "26"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.31", "27"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.15", "28"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.7", "29"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.3", "30"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.1", "31"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.0", "32"))

                Me.spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = "1"
                AddHandler Me.spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_wildcard_mask)

                ' In the class sections Maximum Subnets grows with the value. Here the list
                ' shrinks as the value rises, halving at each step from 2^32.
                Me.spnl_comboitem_ipv4_address_maximum_subnets = New SensePanelComboItem("spnl_comboitem_ipv4_address_maximum_subnets")
                Me.spnl_comboitem_ipv4_address_maximum_subnets.LabelText = "Maximum Subnets"
                Me.spnl_comboitem_ipv4_address_maximum_subnets.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Clear()
                ' Row i shows 2^(32-i), so value 24 shows 256. These are strings. The top row,
                ' 4294967296 (2^32), is one more than the largest UInt32 and does not fit in a
                ' 32-bit integer.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4294967296", "0"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2147483648", "1"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1073741824", "2"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("536870912", "3"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("268435456", "4"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("134217728", "5"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("67108864", "6"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("33554432", "7"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16777216", "8"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8388608", "9"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4194304", "10"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2097152", "11"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1048576", "12"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("524288", "13"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("262144", "14"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("131072", "15"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("65536", "16"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32768", "17"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16384", "18"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8192", "19"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4096", "20"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2048", "21"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1024", "22"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("512", "23"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("256", "24"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("128", "25"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("64", "26"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32", "27"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16", "28"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8", "29"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4", "30"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "31"))
                Me.spnl_comboitem_ipv4_address_maximum_subnets.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "32"))

                ' The default "1" shows 2147483648, which is 2^31 for a /1.
                Me.spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = "1"
                AddHandler Me.spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_maximum_subnets)

                ' The maximum addresses combo field is assigned only in this Case.
                Me.spnl_comboitem_ipv4_address_maximum_addresses = New SensePanelComboItem("spnl_comboitem_ipv4_address_maximum_addresses")
                Me.spnl_comboitem_ipv4_address_maximum_addresses.LabelText = "Maximum Addresses"
                Me.spnl_comboitem_ipv4_address_maximum_addresses.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Clear()
                ' Row i shows 2^(32-i)-2 addresses, so value 24 shows 254. Values 31 and 32 show 2
                ' and 1, where that formula would give 0 and -1.
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4294967294", "0"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2147483646", "1"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1073741822", "2"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("536870910", "3"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("268435454", "4"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("134217726", "5"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("67108862", "6"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("33554430", "7"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16777214", "8"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8388606", "9"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4194302", "10"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2097150", "11"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1048574", "12"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("524286", "13"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("262142", "14"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("131070", "15"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("65534", "16"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("32766", "17"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("16382", "18"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("8190", "19"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("4094", "20"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2046", "21"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1022", "22"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("510", "23"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("254", "24"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("126", "25"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("62", "26"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("30", "27"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("14", "28"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("6", "29"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "30"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("2", "31"))
                Me.spnl_comboitem_ipv4_address_maximum_addresses.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1", "32"))
                ' The default "1" shows 2147483646, which is 2^31-2.
                Me.spnl_comboitem_ipv4_address_maximum_addresses.SelectedValue = "1"
                AddHandler Me.spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_maximum_addresses)

                ' The route, CIDR notation and CIDR address range fields are assigned only in this
                ' Case, and they get no Text here. Whatever they show comes from other code, such
                ' as the handler called at the end of the Case.
                Me.spnl_textboxitem_ipv4_address_cidr_network_route = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_cidr_network_route")
                Me.spnl_textboxitem_ipv4_address_cidr_network_route.LabelText = "CIDR Network (Route)"
                Me.spnl_textboxitem_ipv4_address_cidr_network_route.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_cidr_network_route)

                Me.spnl_textboxitem_ipv4_address_net_cidr_notation = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_net_cidr_notation")
                Me.spnl_textboxitem_ipv4_address_net_cidr_notation.LabelText = "Net: CIDR Notation"
                Me.spnl_textboxitem_ipv4_address_net_cidr_notation.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_net_cidr_notation)

                Me.spnl_textboxitem_ipv4_address_cidr_address_range = New SensePanelTextboxItem("spnl_textboxitem_ipv4_address_cidr_address_range")
                Me.spnl_textboxitem_ipv4_address_cidr_address_range.LabelText = "CIDR Address Range"
                Me.spnl_textboxitem_ipv4_address_cidr_address_range.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_address_cidr_address_range)


                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_cidr_calculator_footer", ""))
                ' As in the conversion section, the change handler runs once after every row
                ' exists, so a carried-over address is evaluated against the default /1 selection.
                Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_cidr_calculator", Nothing)

            ' The wildcard calculator has one combo and four result rows. It attaches the
            ' text-change handler to its address box like the other sections, but it makes no
            ' manual call to it. A carried-over address therefore shows in the box without any
            ' handler running when the section opens.
            Case "spnl_moreitem_main_ipv4_wildcard_mask_calculator"
                Me.tools_section = "spnl_moreitem_main_ipv4_wildcard_mask_calculator"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_wildcard_mask_calculator_title", "IPv4 Wildcard Mask Calculator"))
                Me.spnl_textboxitem_ipv4_dotted_decimal = New SensePanelTextboxItem("spnl_textboxitem_ipv4_dotted_decimal")
                Me.spnl_textboxitem_ipv4_dotted_decimal.LabelText = "Dotted Decimal (Regular IP)"
                Me.spnl_textboxitem_ipv4_dotted_decimal.ShowSeparator = False
                Me.spnl_textboxitem_ipv4_dotted_decimal.Text = If(Me.entered_ipv4_dotted_decimal = Nothing, Nothing, Me.entered_ipv4_dotted_decimal)
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.KeyPress, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_KeyPress
                AddHandler Me.spnl_textboxitem_ipv4_dotted_decimal.TextChanged, AddressOf Me.spnl_textboxitem_ipv4_dotted_decimal_TextChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_dotted_decimal)
                ' The wildcard field here holds 34 entries: a placeholder, then values 0 to 32
                ' laid out like the CIDR wildcard list.
                Me.spnl_comboitem_ipv4_address_wildcard_mask = New SensePanelComboItem("spnl_comboitem_ipv4_address_wildcard_mask")
                Me.spnl_comboitem_ipv4_address_wildcard_mask.LabelText = "Wildcard Mask"
                Me.spnl_comboitem_ipv4_address_wildcard_mask.ShowSeparator = True
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Clear()
                ' The placeholder's value is the text select_mask rather than a number. The
                ' combo's change handler must check for a value that is not a prefix length before
                ' treating it as one.
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("Select Mask", "select_mask"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("255.255.255.255", "0"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("127.255.255.255", "1"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("63.255.255.255", "2"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("31.255.255.255", "3"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("15.255.255.255", "4"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("7.255.255.255", "5"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("3.255.255.255", "6"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("1.255.255.255", "7"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.255.255.255", "8"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.127.255.255", "9"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.63.255.255", "10"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.31.255.255", "11"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.15.255.255", "12"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.7.255.255", "13"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.3.255.255", "14"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.1.255.255", "15"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.255.255", "16"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.127.255", "17"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.63.255", "18"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.31.255", "19"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.15.255", "20"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.7.255", "21"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.3.255", "22"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.1.255", "23"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.255", "24"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.127", "25"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.63", "26"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.31", "27"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.15", "28"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.7", "29"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.3", "30"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.1", "31"))
                Me.spnl_comboitem_ipv4_address_wildcard_mask.Items.Add(New StedySoft.SenseSDK.SensePanelComboItem.Item("0.0.0.0", "32"))

                ' The placeholder is selected before the handler is attached. Building the section
                ' therefore computes nothing, and the four result rows stay empty until a mask is
                ' picked.
                Me.spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = "select_mask"
                AddHandler Me.spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf Me.spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
                Me.spnl_moreitem_general.Children.Add(Me.spnl_comboitem_ipv4_address_wildcard_mask)

                ' These four result rows reuse the shared network and broadcast fields. The first
                ' and last address fields exist only in this section.
                Me.spnl_textboxitem_ipv4_network_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_network_address")
                Me.spnl_textboxitem_ipv4_network_address.LabelText = "Network Address"
                Me.spnl_textboxitem_ipv4_network_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_network_address)


                ' The First Address and Last Address fields are assigned only in this Case. Their
                ' rows sit between the network and broadcast rows.
                Me.spnl_textboxitem_ipv4_first_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_first_address")
                Me.spnl_textboxitem_ipv4_first_address.LabelText = "First Address"
                Me.spnl_textboxitem_ipv4_first_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_first_address)

                Me.spnl_textboxitem_ipv4_last_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_last_address")
                Me.spnl_textboxitem_ipv4_last_address.LabelText = "Last Address"
                Me.spnl_textboxitem_ipv4_last_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_last_address)

                Me.spnl_textboxitem_ipv4_broadcast_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_broadcast_address")
                Me.spnl_textboxitem_ipv4_broadcast_address.LabelText = "Broadcast Address"
                Me.spnl_textboxitem_ipv4_broadcast_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_broadcast_address)
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_wildcard_mask_calculator_footer", ""))


            ' The ping section builds no dotted decimal box, so the carried-over address is not
            ' shown here. The address box field still points at the box from the last section that
            ' built one. The inputs are a separate ping address box, a count and a button whose
            ' click handler is attached here, and the output goes to a multiline results box.
            Case "spnl_moreitem_main_ipv4_ping_tool"
                Me.tools_section = "spnl_moreitem_main_ipv4_ping_tool"
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_ping_tool_title", "IPv4 Ping Tool"))
                ' The ping address field is assigned only in this Case. Its text is not carried
                ' between sections, so each expansion starts again from the prefilled host name.
                Me.spnl_textboxitem_ipv4_ping_address = New SensePanelTextboxItem("spnl_textboxitem_ipv4_ping_address")
                Me.spnl_textboxitem_ipv4_ping_address.LabelText = "Ping Address"
                ' The address box is prefilled with a host name rather than an IPv4 literal, so
                ' the box accepts names as well as addresses.
                Me.spnl_textboxitem_ipv4_ping_address.Text = "www.google.com"
                Me.spnl_textboxitem_ipv4_ping_address.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_ping_address)

                ' Minimum and Maximum bound the ping count to 1 through 99, and the starting value
                ' 1 is the lowest allowed.
                Me.spnl_numericitem_ipv4_ping_count = New SensePanelNumericItem("spnl_numericitem_ipv4_ping_count")
                Me.spnl_numericitem_ipv4_ping_count.PrimaryText = "Ping Count"
                Me.spnl_numericitem_ipv4_ping_count.Value = 1
                Me.spnl_numericitem_ipv4_ping_count.Minimum = 1
                Me.spnl_numericitem_ipv4_ping_count.Maximum = 99
                Me.spnl_numericitem_ipv4_ping_count.ShowSeparator = False
                Me.spnl_moreitem_general.Children.Add(Me.spnl_numericitem_ipv4_ping_count)

                ' The button's id is the section name string itself rather than a spnl_buttonitem_
                ' name. It matches both the Case label and the value stored in tools_section.
                Me.spnl_buttonitem_ipv4_ping_ip = New SensePanelButtonItem("spnl_moreitem_main_ipv4_ping_tool")
                Me.spnl_buttonitem_ipv4_ping_ip.Text = "Ping IP Address"
                Me.spnl_buttonitem_ipv4_ping_ip.ShowSeparator = True
                ' The click handler is attached to a new button on each expansion, so it is never
                ' attached twice to the same control.
                AddHandler Me.spnl_buttonitem_ipv4_ping_ip.OnClick, AddressOf Me.spnl_buttonitem_ipv4_ping_ip_OnClick
                Me.spnl_moreitem_general.Children.Add(Me.spnl_buttonitem_ipv4_ping_ip)


                ' The results box has no label and is multiline at 300 pixels, so the ping output
                ' gets the full width of the panel.
                Me.spnl_textboxitem_ipv4_ping_results = New SensePanelTextboxItem("spnl_textboxitem_ipv4_ping_results")
                Me.spnl_textboxitem_ipv4_ping_results.Multiline = True
                Me.spnl_textboxitem_ipv4_ping_results.Height = 300
                Me.spnl_moreitem_general.Children.Add(Me.spnl_textboxitem_ipv4_ping_results)
                ' This Case makes no handler call, so the results box stays empty as built when
                ' the section opens.
                Me.spnl_moreitem_general.Children.Add(New SensePanelDividerItem("spnl_moreitem_main_ipv4_ping_tool_footer", ""))

        End Select
    End Sub
End Class
