Imports StedySoft.SenseSDK

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_main
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu

    ''' <summary>
    ''' Builds the list with the six tools, and the menu whose one item reads Exit at the top level
    ''' and Back below it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.s_list = New SenseListControl()
        Me.mnuMain = New System.Windows.Forms.MainMenu()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        ' Blank placeholder for the arrow art of the more-items.
        Me.icon_go = New System.Drawing.Bitmap(16, 16)
        Me.SuspendLayout()

        Me.mnuExit.Text = "Exit"
        AddHandler Me.mnuExit.Click, AddressOf Me.mnuExit_Click
        Me.mnuMain.MenuItems.Add(Me.mnuExit)

        Me.s_list.Name = "s_list"
        Me.s_list.Dock = DockStyle.Fill
        AddHandler Me.s_list.OnBeforeShowItemChildren, AddressOf Me.OnBeforeShowItemChildren
        AddHandler Me.s_list.OnShowItemChildren, AddressOf Me.OnShowItemChildren
        AddHandler Me.s_list.OnHideItemChildren, AddressOf Me.OnHideItemChildren
        For Each tool As String() In New String()() { _
            New String() {"spnl_moreitem_main_ipv4_conversion", "IPv4 Conversions"}, _
            New String() {"spnl_moreitem_main_ipv4_addresses", "IPv4 Addresses"}, _
            New String() {"spnl_moreitem_main_ipv4_subnet_calculator", "IPv4 Subnet Calculator"}, _
            New String() {"spnl_moreitem_main_ipv4_cidr_calculator", "IPv4 CIDR Calculator"}, _
            New String() {"spnl_moreitem_main_ipv4_wildcard_mask_calculator", "IPv4 Wildcard Mask Calculator"}, _
            New String() {"spnl_moreitem_main_ipv4_ping_tool", "IPv4 Ping Tool"}}
            Dim spnl_moreitem_main As New SensePanelMoreItem(tool(0))
            spnl_moreitem_main.PrimaryText = tool(1)
            spnl_moreitem_main.IThumbnail = Me.icon_go
            Me.s_list.Items.Add(spnl_moreitem_main)
        Next

        Me.ClientSize = New System.Drawing.Size(480, 640)
        Me.Controls.Add(Me.s_list)
        Me.Menu = Me.mnuMain
        Me.Name = "frm_main"
        Me.Text = "DNetworkTools"
        Me.ResumeLayout(False)
    End Sub

End Class
