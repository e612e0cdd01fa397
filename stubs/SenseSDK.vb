' Stand-in for the StedySoft SenseSDK list controls, which cannot be had here. Plain Windows Forms
' controls with only the members that DNetworkTools calls: a list that shows one level of rows at a
' time, and the rows it shows.
Namespace StedySoft.SenseSDK

    ''' <summary>
    ''' Shows the rows of one level. Clicking a more-item opens its children; ShowParent goes back.
    ''' </summary>
    Public Class SenseListControl
        Inherits Panel

        Public Interface ISenseListItem
        End Interface

        ''' <summary>
        ''' Raised before a more-item opens, so its children can be filled; cancel keeps it closed.
        ''' </summary>
        Public Event OnBeforeShowItemChildren(ByVal sender As ISenseListItem, ByRef cancel As Boolean)
        Public Event OnShowItemChildren(ByVal sender As ISenseListItem)
        Public Event OnHideItemChildren(ByVal sender As ISenseListItem)

        ''' <summary>
        ''' The rows of the top level.
        ''' </summary>
        Public ReadOnly Property Items As New List(Of ISenseListItem)

        Private ReadOnly _opened As New Stack(Of SensePanelMoreItem)

        Public Sub New()
            AutoScroll = True
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ShowLevel(Items)
        End Sub

        Friend Sub ShowChildren(ByVal item As SensePanelMoreItem)
            Dim cancel As Boolean = False
            RaiseEvent OnBeforeShowItemChildren(item, cancel)
            If cancel Then Return
            _opened.Push(item)
            ShowLevel(item.Children)
            RaiseEvent OnShowItemChildren(item)
        End Sub

        ''' <summary>
        ''' Closes the open level and shows the one above it.
        ''' </summary>
        Public Sub ShowParent()
            If _opened.Count = 0 Then Return
            Dim item As SensePanelMoreItem = _opened.Pop()
            ShowLevel(If(_opened.Count = 0, Items, _opened.Peek().Children))
            RaiseEvent OnHideItemChildren(item)
        End Sub

        Private Sub ShowLevel(ByVal rows As List(Of ISenseListItem))
            SuspendLayout()
            Controls.Clear()
            ' Rows docked to the top stack up from the last one added, so they go in backwards.
            For index As Integer = rows.Count - 1 To 0 Step -1
                Controls.Add(DirectCast(rows(index), Control))
                DirectCast(rows(index), Control).TabIndex = index
            Next
            ResumeLayout()
        End Sub

    End Class

    ''' <summary>
    ''' A row that opens a level of child rows when clicked.
    ''' </summary>
    Public Class SensePanelMoreItem
        Inherits Button
        Implements SenseListControl.ISenseListItem

        Public ReadOnly Property Children As New List(Of SenseListControl.ISenseListItem)

        Public Sub New(ByVal name As String)
            Me.Name = name
            Dock = DockStyle.Top
            Height = 40
            TextAlign = ContentAlignment.MiddleLeft
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public Property PrimaryText As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property IThumbnail As Image
            Get
                Return Image
            End Get
            Set(ByVal value As Image)
                Image = value
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            DirectCast(Parent, SenseListControl).ShowChildren(Me)
        End Sub

    End Class

    ''' <summary>
    ''' A titled or blank row between groups.
    ''' </summary>
    Public Class SensePanelDividerItem
        Inherits Label
        Implements SenseListControl.ISenseListItem

        Public Sub New(ByVal name As String, ByVal text As String)
            Me.Name = name
            Me.Text = text
            Dock = DockStyle.Top
            Height = 24
            TextAlign = ContentAlignment.BottomLeft
            Font = New Font(Font, FontStyle.Bold)
        End Sub

    End Class

    ''' <summary>
    ''' A row with a caption above one editing control, and an optional separator line below.
    ''' </summary>
    Public MustInherit Class SensePanelItemBase
        Inherits Panel
        Implements SenseListControl.ISenseListItem

        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .Height = 18}

        Protected Sub New(ByVal name As String)
            Me.Name = name
            Dock = DockStyle.Top
            Padding = New Padding(6, 2, 6, 4)
        End Sub

        Protected Sub AddEditor(ByVal editor As Control)
            Height = _caption.Height + editor.Height + Padding.Vertical
            editor.Dock = DockStyle.Fill
            Controls.Add(editor)
            Controls.Add(_caption)
        End Sub

        Public Property LabelText As String
            Get
                Return _caption.Text
            End Get
            Set(ByVal value As String)
                _caption.Text = value
            End Set
        End Property

        Public Property ShowSeparator As Boolean

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ShowSeparator Then e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - 1, Width, Height - 1)
        End Sub

    End Class

    ''' <summary>
    ''' A captioned text box. Its Text, KeyPress and TextChanged are those of the inner Textbox, so a
    ''' KeyPress handler that sets e.Handled refuses the key.
    ''' </summary>
    Public Class SensePanelTextboxItem
        Inherits SensePanelItemBase

        Public ReadOnly Property Textbox As New System.Windows.Forms.TextBox

        Public Sub New(ByVal name As String)
            MyBase.New(name)
            AddEditor(Textbox)
            AddHandler Textbox.KeyPress, Sub(sender, e) OnKeyPress(e)
            AddHandler Textbox.TextChanged, Sub(sender, e) OnTextChanged(e)
        End Sub

        Public Overrides Property Text As String
            Get
                Return Textbox.Text
            End Get
            Set(ByVal value As String)
                Textbox.Text = value
            End Set
        End Property

        Public Property Multiline As Boolean
            Get
                Return Textbox.Multiline
            End Get
            Set(ByVal value As Boolean)
                Textbox.Multiline = value
                Textbox.ScrollBars = If(value, ScrollBars.Vertical, ScrollBars.None)
            End Set
        End Property

        Public Sub ScrollToCaret()
            Textbox.SelectionStart = Textbox.TextLength
            Textbox.ScrollToCaret()
        End Sub

    End Class

    ''' <summary>
    ''' A captioned drop-down list of items that each show a text and hold a value.
    ''' </summary>
    Public Class SensePanelComboItem
        Inherits SensePanelItemBase

        Public Class Item
            Public ReadOnly Text As String
            Public ReadOnly Value As Object

            Public Sub New(ByVal text As String, ByVal value As Object)
                Me.Text = text
                Me.Value = value
            End Sub

            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        ''' <summary>
        ''' Raised with the combo itself as sender whenever another row is selected, by code or by
        ''' the user.
        ''' </summary>
        Public Event OnSelectedValueChanged(ByVal sender As Object, ByVal value As Object)

        Private ReadOnly _combo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}

        Public Sub New(ByVal name As String)
            MyBase.New(name)
            AddEditor(_combo)
            AddHandler _combo.SelectedIndexChanged, Sub(sender, e) RaiseEvent OnSelectedValueChanged(Me, SelectedValue)
        End Sub

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return _combo.Items
            End Get
        End Property

        Private ReadOnly Property SelectedItem As Item
            Get
                Return DirectCast(_combo.SelectedItem, Item)
            End Get
        End Property

        ''' <summary>
        ''' Setting it selects the row holding that value; with no such row the selection stays.
        ''' </summary>
        Public Property SelectedValue As Object
            Get
                Return If(SelectedItem Is Nothing, Nothing, SelectedItem.Value)
            End Get
            Set(ByVal value As Object)
                For index As Integer = 0 To _combo.Items.Count - 1
                    If Equals(DirectCast(_combo.Items(index), Item).Value, value) Then
                        _combo.SelectedIndex = index
                        Return
                    End If
                Next
            End Set
        End Property

        Public ReadOnly Property SelectedText As String
            Get
                Return If(SelectedItem Is Nothing, Nothing, SelectedItem.Text)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A captioned number box.
    ''' </summary>
    Public Class SensePanelNumericItem
        Inherits SensePanelItemBase

        Private ReadOnly _numeric As New NumericUpDown()

        Public Sub New(ByVal name As String)
            MyBase.New(name)
            AddEditor(_numeric)
        End Sub

        Public Property PrimaryText As String
            Get
                Return LabelText
            End Get
            Set(ByVal value As String)
                LabelText = value
            End Set
        End Property

        Public Property Value As Decimal
            Get
                Return _numeric.Value
            End Get
            Set(ByVal value As Decimal)
                _numeric.Value = value
            End Set
        End Property

        Public Property Minimum As Decimal
            Get
                Return _numeric.Minimum
            End Get
            Set(ByVal value As Decimal)
                _numeric.Minimum = value
            End Set
        End Property

        Public Property Maximum As Decimal
            Get
                Return _numeric.Maximum
            End Get
            Set(ByVal value As Decimal)
                _numeric.Maximum = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A row holding one push button.
    ''' </summary>
    Public Class SensePanelButtonItem
        Inherits SensePanelItemBase

        Public Shadows Event OnClick(ByVal sender As Object)

        Private ReadOnly _button As New Button()

        Public Sub New(ByVal name As String)
            MyBase.New(name)
            AddEditor(_button)
            AddHandler _button.Click, Sub(sender, e) RaiseEvent OnClick(Me)
        End Sub

        Public Overrides Property Text As String
            Get
                Return _button.Text
            End Get
            Set(ByVal value As String)
                _button.Text = value
            End Set
        End Property

    End Class

End Namespace
