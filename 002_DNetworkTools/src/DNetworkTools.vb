' Pings a host through the native ICMP API and keeps the IPv4 calculator's linked combo boxes in
' step, all inside the main form's partial class. When one combo changes, its selected value is
' copied to its sibling combos while their handlers are detached, and then the dotted-decimal
' recalculation reruns for the current calculator section. The ping handler resolves the typed
' name and sends a chosen number of echoes. It uses a native handle and buffer, which it releases
' before leaving once they are allocated, and it appends each result to the results box.
' ICMP_ECHO_REPLY is a raw byte buffer laid out like the native echo reply; the native call fills
' it, and its properties read fields at fixed offsets.
Imports StedySoft.SenseSDK
Imports BelsaTor.Net
Imports BelsaTor.Conversions
Imports System.Net
Imports System.Net.NetworkInformation
Partial Public Class frm_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' List control whose ShowParent is called when the menu item reads "Back", returning to the
    ''' parent list.
    ''' </summary>
    Dim s_list As SenseListControl
    ''' <summary>
    ''' Host name or address typed for the ping; it is resolved through DNS before use.
    ''' </summary>
    Dim spnl_textboxitem_ipv4_ping_address As SensePanelTextboxItem
    ''' <summary>
    ''' Receives the ping log; it is cleared at the start of each run and then appended to line by
    ''' line.
    ''' </summary>
    Dim spnl_textboxitem_ipv4_ping_results As SensePanelTextboxItem
    ''' <summary>
    ''' Number of echo requests sent per run; a value of 0 makes the loop run no times.
    ''' </summary>
    Dim spnl_numericitem_ipv4_ping_count As SensePanelNumericItem
    ''' <summary>
    ''' Dual-purpose menu item: in mnuExit_Click its Text decides whether it navigates back or
    ''' exits.
    ''' </summary>
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Allocation flag passed to LocalAlloc so the native reply buffer starts zero-filled.
    ''' </summary>
    Const LMEM_ZEROINIT As Integer = &H40

    ''' <summary>
    ''' Syncs the sibling calculator combos to a new maximum-subnets choice, with tools_section
    ''' picking the set. In the class A, B or C subnet calculator sections, five combos are synced
    ''' from the value argument; any other section syncs the four CIDR combos from the sender's
    ''' SelectedValue. Handlers are removed first so that assigning SelectedValue does not re-enter
    ''' them and bounce the change back and forth.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)
        If tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_a" Or tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_b" Or tools_section = "spnl_moreitem_main_ipv4_subnet_calculator_network_class_c" Then
            RemoveHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged
            ' Every sibling gets the identical selected value.
            spnl_comboitem_ipv4_address_subnet_mask.SelectedValue = value
            spnl_comboitem_ipv4_address_subnet_bits.SelectedValue = value
            spnl_comboitem_ipv4_address_mask_bits.SelectedValue = value
            spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = value
            spnl_comboitem_ipv4_address_hosts_per_subnet.SelectedValue = value
            ' Handlers go back on only after all assignments are done, so later user changes sync
            ' again.
            AddHandler spnl_comboitem_ipv4_address_subnet_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_mask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_subnet_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_subnet_bits_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_hosts_per_subnet.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_hosts_per_subnet_OnSelectedValueChanged
            ' Recomputes results for the subnet calculator view, passing the section name as the
            ' sender and no event args.
            spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_subnet_calculator", Nothing)
        Else
            ' sender is implicitly converted to the combo type; a sender of another type would
            ' throw here.
            Dim spnl_comboitem_general_ipv4_address_maximum_subnets As SensePanelComboItem = sender
            RemoveHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            RemoveHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged
            spnl_comboitem_ipv4_address_cidr_netmask.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_subnets.SelectedValue
            spnl_comboitem_ipv4_address_mask_bits.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_subnets.SelectedValue
            spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_subnets.SelectedValue
            spnl_comboitem_ipv4_address_maximum_addresses.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_subnets.SelectedValue
            AddHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
            AddHandler spnl_comboitem_ipv4_address_maximum_addresses.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged
            ' Recomputes results for the CIDR calculator section.
            spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_cidr_calculator", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the maximum-addresses combo: its value is copied to the CIDR netmask, mask
    ''' bits, wildcard mask and maximum-subnets combos while their handlers are detached, then the
    ''' CIDR results are recomputed. The maximum-subnets handler is detached too, since it would
    ''' otherwise copy the value straight back.
    ''' </summary>
    Public Sub spnl_comboitem_ipv4_address_maximum_addresses_OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)
        Dim spnl_comboitem_general_ipv4_address_maximum_addresses As SensePanelComboItem = sender
        RemoveHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        RemoveHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        spnl_comboitem_ipv4_address_cidr_netmask.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_addresses.SelectedValue
        spnl_comboitem_ipv4_address_mask_bits.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_addresses.SelectedValue
        spnl_comboitem_ipv4_address_wildcard_mask.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_addresses.SelectedValue
        spnl_comboitem_ipv4_address_maximum_subnets.SelectedValue = spnl_comboitem_general_ipv4_address_maximum_addresses.SelectedValue
        AddHandler spnl_comboitem_ipv4_address_cidr_netmask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_cidr_netmask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_mask_bits.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_mask_bits_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_wildcard_mask.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_wildcard_mask_OnSelectedValueChanged
        AddHandler spnl_comboitem_ipv4_address_maximum_subnets.OnSelectedValueChanged, AddressOf spnl_comboitem_ipv4_address_maximum_subnets_OnSelectedValueChanged
        spnl_textboxitem_ipv4_dotted_decimal_TextChanged("spnl_moreitem_main_ipv4_cidr_calculator", Nothing)
    End Sub

    ''' <summary>
    ''' Resolves the typed host, then sends the chosen number of ICMP echoes, appending one line per
    ''' attempt and a final "Action Completed". Everything runs on the UI thread, so DoEvents calls
    ''' let the results box repaint between steps, and each echo can block for up to the 1000 ms
    ''' timeout.
    ''' </summary>
    Private Sub spnl_buttonitem_ipv4_ping_ip_OnClick(ByVal sender As Object)
        Dim ICMP_Status As Integer
        Dim ip_address As String = spnl_textboxitem_ipv4_ping_address.Text

        Dim ipAddresses As IPHostEntry = Nothing

        Dim ipAddress As String = Nothing

        Try
            ' A SocketException is swallowed, so a failed lookup leaves ipAddresses as Nothing and
            ' shows the "Could not resolve" message below.
            ipAddresses = Dns.GetHostEntry(ip_address)
        Catch ex As System.Net.Sockets.SocketException
        End Try

        spnl_textboxitem_ipv4_ping_results.Text = Nothing
        Application.DoEvents()

        ' Exits before any native resource is allocated, so nothing needs releasing on this path.
        If ipAddresses Is Nothing OrElse ipAddresses.AddressList.Length = 0 Then
            spnl_textboxitem_ipv4_ping_results.Text = "Error: Could not resolve " & ip_address
            Exit Sub
        Else
            ' Only the first resolved address is pinged; for example, a host with two addresses
            ' pings the first one listed.
            ipAddress = ipAddresses.AddressList(0).ToString()
        End If
        spnl_textboxitem_ipv4_ping_results.Text += "Info: Host IP is  " & ipAddress
        Application.DoEvents()
        ' The request payload is 64 zero bytes.
        Dim mRequestData As Byte() = System.Text.Encoding.ASCII.GetBytes(New String(ChrW(0), 64))
        ' 255-byte managed buffer that receives the echo reply; DataSize is written into it at
        ' offset 12 before the call.
        Dim ICMP_REPLY As New ICMP_ECHO_REPLY(255)
        ICMP_REPLY.DataSize = 255
        ' Zero-filled native block whose pointer is stored in the reply's Data field at offset 16;
        ' it is released with LocalFree.
        Dim mReplyData As IntPtr = LocalAlloc(LMEM_ZEROINIT, ICMP_REPLY.DataSize)
        ICMP_REPLY.Data = mReplyData
        ' Handle for the ICMP calls; it is closed with IcmpCloseHandle both on the invalid-address
        ' path and after the loop.
        Dim h As IntPtr = IcmpCreateFile()
        Dim dwAddress As UInteger = 0
        Try
            ' Converts the text address into the numeric form passed to IcmpSendEcho; a parse
            ' failure releases the handle and buffer before leaving.
            dwAddress = BelsaTor.Net.IPAddress.Parse(ipAddress).Address
        Catch ex As Exception
            spnl_textboxitem_ipv4_ping_results.Text += vbCrLf + "Error: Invalid address"
            IcmpCloseHandle(h)
            LocalFree(mReplyData)
            Exit Sub
        End Try
        Dim ReplySize As UInteger


        ' Runs Value times; for example, 4 gives n = 0 to 3 and four echoes.
        For n As Integer = 0 To spnl_numericitem_ipv4_ping_count.Value - 1
            ' Sends one echo and blocks up to 1000 ms. The reply is written into the managed byte
            ' array, and the returned count is the number of replies, 0 when none arrived.
            ReplySize = IcmpSendEcho( _
            h, _
            dwAddress, _
            mRequestData, _
            CType(mRequestData.Length, Short), _
            IntPtr.Zero, _
            ICMP_REPLY.Data_Value, _
            ICMP_REPLY.Data_Value.Length, _
            1000)
            ' Reset on each pass so a failure from the previous echo does not carry into this one.
            ICMP_Status = 0
            If ReplySize = 0 Then
                ' With no reply, the Win32 last error supplies the status, which is then compared
                ' with IPStatus values.
                ICMP_Status = GetLastError()
                If ICMP_Status <> IPStatus.TimedOut Then
                    spnl_textboxitem_ipv4_ping_results.Text += vbCrLf + "Error: " & CType(ICMP_Status, IPStatus).ToString()
                End If
            End If
            ' A time-out is reported as such and any other failure as its error above. Only
            ' a reply prints the fields read from the reply buffer.
            If ICMP_Status = 0 Then
                spnl_textboxitem_ipv4_ping_results.Text += vbCrLf + String.Format( _
                                                    "RTT: {0}, Data Size: {1}; TTL: {2}", _
                                                    ICMP_REPLY.RoundTripTime, _
                                                    ICMP_REPLY.DataSize, _
                                                    ICMP_REPLY.Ttl)
            ElseIf ICMP_Status = IPStatus.TimedOut Then
                spnl_textboxitem_ipv4_ping_results.Text += vbCrLf + "Request timed out"

            End If
            ' Keeps the newest line visible in the results box.
            spnl_textboxitem_ipv4_ping_results.ScrollToCaret()
            Application.DoEvents()
        Next
        ' The native handle is closed once, after all echoes.
        IcmpCloseHandle(h)
        Try
            ' Frees the native reply block; any exception here is ignored so the completion line
            ' is still written.
            LocalFree(mReplyData)
        Catch ex As Exception

        End Try
        spnl_textboxitem_ipv4_ping_results.Text += vbCrLf & "Action Completed"

    End Sub

    ''' <summary>
    ''' Menu action: when the label reads "Back" it returns the list to its parent view; otherwise
    ''' it closes the form and ends the application.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If mnuExit.Text = "Back" Then
            s_list.ShowParent()
        Else
            Me.Close()
            Application.Exit()
        End If
    End Sub

End Class

''' <summary>
''' struct ICMP_ECHO_REPLY. Used as output argument
''' </summary>
Public Class ICMP_ECHO_REPLY

    ''' <summary>
    ''' Byte image of the native echo reply: Address at 0, Status at 4, RoundTripTime at 8, DataSize
    ''' at 12 (2 bytes), the Data pointer at 16, then the Ttl, Tos, Flags and OptionsSize bytes at
    ''' 20 to 23 and OptionsData at 24. Fields go through BitConverter, so they use the machine's
    ''' byte order, and the buffer needs at least 28 bytes for every property to work.
    ''' </summary>
    Private m_data As Byte()

    Public Sub New(ByVal size As Integer)
        ' The bound is size - 1, so the array holds exactly size bytes; 255 gives indices 0 to
        ' 254.
        m_data = New Byte(size - 1) {}
    End Sub

    ''' <summary>
    ''' Raw data. This one is used to interop with iphlpapi
    ''' </summary>
    Public ReadOnly Property Data_Value() As Byte()
        Get
            ' Returns the array reference itself, so the native call writes straight into the
            ' buffer the other properties read.
            Return m_data
        End Get
    End Property

    ''' <summary>
    ''' The replying IP address, in network-byte order
    ''' </summary>
    Public ReadOnly Property Address() As Integer
        Get
            Return BitConverter.ToInt32(m_data, 0)
        End Get
    End Property

    ''' <summary>
    ''' Reply IP_STATUS code
    ''' </summary>
    Public ReadOnly Property Status() As Integer
        Get
            Return BitConverter.ToInt32(m_data, 4)
        End Get
    End Property

    ''' <summary>
    ''' Round Trip Time in milliseconds
    ''' </summary>
    Public ReadOnly Property RoundTripTime() As Integer
        Get
            Return BitConverter.ToInt32(m_data, 8)
        End Get
    End Property


    ''' <summary>
    ''' Reply data size in bytes
    ''' </summary>
    Public Property DataSize() As Short
        Get
            ' Two-byte field; no property reads bytes 14 and 15.
            Return BitConverter.ToInt16(m_data, 12)
        End Get
        Set(ByVal value As Short)
            ' GetBytes on a Short yields two bytes, so only offsets 12 and 13 change.
            BitConverter.GetBytes(value).CopyTo(m_data, 12)
        End Set
    End Property


    ''' <summary>
    ''' Pointer to reply data buffer
    ''' </summary>
    Public Property Data() As IntPtr

        Get
            ' Stored as four bytes at offset 16 and read back as a 32-bit integer.
            Return New IntPtr(BitConverter.ToInt32(m_data, 16))
        End Get
        Set(ByVal value As IntPtr)
            BitConverter.GetBytes(value.ToInt32()).CopyTo(m_data, 16)
        End Set
    End Property

    ''' <summary>
    ''' Reply options
    ''' </summary>
    Public ReadOnly Property Ttl() As Byte
        Get
            ' Single byte; Ttl, Tos, Flags and OptionsSize occupy consecutive offsets 20 to 23.
            Return m_data(20)
        End Get
    End Property

    ''' <summary>
    ''' Reply options
    ''' </summary>
    Public ReadOnly Property Tos() As Byte
        Get
            Return m_data(21)
        End Get
    End Property

    ''' <summary>
    ''' Reply options
    ''' </summary>
    Public ReadOnly Property Flags() As Byte
        Get
            Return m_data(22)
        End Get
    End Property

    ''' <summary>
    ''' Reply options
    ''' </summary>
    Public ReadOnly Property OptionsSize() As Byte
        Get
            Return m_data(23)
        End Get
    End Property

    ''' <summary>
    ''' Reply options
    ''' </summary>
    Public Property OptionsData() As IntPtr
        Get
            ' Four-byte pointer at offsets 24 to 27, the last field the layout uses.
            Return New IntPtr(BitConverter.ToInt32(m_data, 24))
        End Get
        Set(ByVal value As IntPtr)
            BitConverter.GetBytes(value.ToInt32()).CopyTo(m_data, 24)
        End Set
    End Property


End Class
