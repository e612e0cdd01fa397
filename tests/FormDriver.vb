Imports System.Reflection
Imports StedySoft.SenseSDK

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the real frm_main as the program does and uses it as a person would: clicks rows of its
''' list and its menu, types into boxes key by key, picks combo rows and reads what they show.
''' </summary>
Public NotInheritable Class FormDriver
    Implements IDisposable

    Private Shared ReadOnly KeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)

    Public ReadOnly Form As New frm_main()

    Public Sub New()
        Form.Show()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property List As SenseListControl
        Get
            Return DirectCast(Form.Controls("s_list"), SenseListControl)
        End Get
    End Property

    Public ReadOnly Property Menu As MenuItem
        Get
            Return Form.Menu.MenuItems(0)
        End Get
    End Property

    ''' <summary>
    ''' The rows the list shows now, by Name.
    ''' </summary>
    Public Function Row(Of T As Control)(ByVal name As String) As T
        Return DirectCast(List.Controls(name), T)
    End Function

    Public Sub Open(ByVal name As String)
        Row(Of SensePanelMoreItem)(name).PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Read(ByVal name As String) As String
        Return Row(Of SensePanelTextboxItem)(name).Textbox.Text
    End Function

    ''' <summary>
    ''' Presses each key at the end of the box; a key no handler refuses goes in, a Backspace
    ''' takes out the last character.
    ''' </summary>
    Public Sub Type(ByVal name As String, ByVal keys As String)
        Dim box As TextBox = Row(Of SensePanelTextboxItem)(name).Textbox
        For Each key As Char In keys
            Dim e As New KeyPressEventArgs(key)
            KeyPress.Invoke(box, New Object() {e})
            If e.Handled Then Continue For
            If key = ControlChars.Back Then
                box.Text = box.Text.Remove(box.TextLength - 1)
            Else
                box.SelectionStart = box.TextLength
                box.SelectedText = key
            End If
        Next
        Application.DoEvents()
    End Sub

    Public Function Combo(ByVal name As String) As ComboBox
        Return Row(Of SensePanelComboItem)(name).Controls.OfType(Of ComboBox)().Single()
    End Function

    Public Sub Pick(ByVal name As String, ByVal text As String)
        Dim box As ComboBox = Combo(name)
        box.SelectedIndex = box.FindStringExact(text)
        Application.DoEvents()
    End Sub

    Public Function Picked(ByVal name As String) As String
        Return Combo(name).SelectedItem.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

End Class
