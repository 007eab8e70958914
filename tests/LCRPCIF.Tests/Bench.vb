Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's window as a user has it: created as the start creates it, with the meter
''' stand-in's component file on the probes, its timers running and its dialogs answered.
''' </summary>
Friend NotInheritable Class Bench
    Implements IDisposable

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public ReadOnly Form As frmLCR_DBG
    Public ReadOnly Probes As String = Path.Combine(Path.GetTempPath(), "lcr-probes.txt")
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Picks the button of a message box by its text; Nothing presses OK.</summary>
    Public Answer As Func(Of String, String) = Function(message) Nothing
    ''' <summary>The file name typed into the file dialogs.</summary>
    Public FileName As String
    Private ReadOnly watcher As New System.Windows.Forms.Timer With {.Interval = 100}

    ''' <summary>component is the meter's component file, or Nothing for no meter.</summary>
    Public Sub New(ByVal component As String)
        If component Is Nothing Then File.Delete(Probes) Else Place(component)
        Environment.SetEnvironmentVariable("LCR_METER", Probes)
        AddHandler watcher.Tick, AddressOf AnswerDialogs
        watcher.Start()
        Form = New frmLCR_DBG()
        Form.Show()
    End Sub

    Public ReadOnly Property Meter As LCR_INTERFACE
        Get
            Return Field(Of LCR_INTERFACE)("lcr_if")
        End Get
    End Property

    Public Function Field(Of T)(ByVal name As String) As T
        Return CType(GetType(frmLCR_DBG).GetField(name, Hidden).GetValue(Form), T)
    End Function

    Public Sub Place(ByVal component As String)
        File.WriteAllText(Probes, component)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("The program did not get there.")
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Public Sub Run(ByVal seconds As Double)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        WaitFor(Function() DateTime.Now > deadline)
    End Sub

    ''' <summary>Waits for the meter and sets it to its defaults with the Autoset button.</summary>
    Public Sub ConnectAndAutoset()
        WaitFor(Function() Meter.isOpen AndAlso {0, 1, 4}.Contains(CInt(Meter.GetMeasurementStatus())))
        Click(Form.btAutoSet)
        ShowTab(0)
    End Sub

    ''' <summary>Waits for count ticks of the measure timer, each a reading or a settings update.</summary>
    Public Sub Ticks(ByVal count As Integer)
        Dim ticked As Integer = 0
        Dim tick As EventHandler = Sub(sender, e) ticked += 1
        AddHandler Form.measureTimer.Tick, tick
        WaitFor(Function() ticked >= count)
        RemoveHandler Form.measureTimer.Tick, tick
    End Sub

    ''' <summary>Selects a settings tab as a click on it does.</summary>
    Public Sub ShowTab(ByVal index As Integer)
        Form.TabControlSettings.SelectedIndex = index
        Raise(Form.TabControlSettings, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
    End Sub

    ''' <summary>Clicks a button, on its tab.</summary>
    Public Sub Click(ByVal button As Button)
        Dim page As Control = button.Parent
        While page IsNot Nothing AndAlso Not TypeOf page Is TabPage
            page = page.Parent
        End While
        If page IsNot Nothing AndAlso page.Parent Is Form.TabControlSettings AndAlso Form.TabControlSettings.SelectedTab IsNot page Then
            ShowTab(Form.TabControlSettings.TabPages.IndexOf(CType(page, TabPage)))
        End If
        button.PerformClick()
    End Sub

    Public Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Hidden).Invoke(control, {e})
    End Sub

    Private Iterator Function Descendants(ByVal control As Control) As IEnumerable(Of Control)
        For Each child As Control In control.Controls
            Yield child
            For Each grandchild As Control In Descendants(child)
                Yield grandchild
            Next
        Next
    End Function

    ' Presses the chosen button of a message box; types FileName into a file dialog and saves or opens.
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If dialog Is Form OrElse Not dialog.Visible Then Continue For
            Dim buttons As IEnumerable(Of Button) = Descendants(dialog).OfType(Of Button)()
            Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", Hidden)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(dialog)))
                Dim choice As String = If(Answer(Messages.Last()), "OK")
                buttons.First(Function(b) b.Text = choice).PerformClick()
            Else
                Descendants(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                buttons.First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Closes the window and reads the meter's words through a new link.</summary>
    Public Function CloseAndReadMeter() As LCR_INTERFACE
        Form.Close()
        Dim link As New LCR_INTERFACE()
        Assert.True(link.ConnectToLCR() AndAlso link.LCR_SyncWith_GUI())
        Return link
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then Form.Close()
        Form.Dispose()
        watcher.Dispose()
    End Sub

End Class
