Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Plays the meter's side over TCP on 127.0.0.1, where the USB driver stand-in reaches it. Every
''' request is recorded; a reply is looked up by the request's command character.
''' </summary>
Public Class Meter
    Private Shared ReadOnly m_Requests As New List(Of String)
    Private Shared m_Client As Socket
    Public Shared Port As Integer
    ''' <summary>Replies by command character: Nothing leaves the request unanswered; none gets "c,1".</summary>
    Public Shared ReadOnly Replies As New Concurrent.ConcurrentDictionary(Of Char, Func(Of String, String))
    ''' <summary>The A/D counts that the status reply carries.</summary>
    Public Shared Counts As Integer = 1234

    Public Shared Sub Start()
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Port = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Dim Worker As New Thread(Sub() Serve(Listener)) With {.IsBackground = True}
        Worker.Start()
    End Sub

    Public Shared Sub Reset()
        Replies.Clear()
        Replies("C"c) = Function(r) "C,1.05"
        Replies("D"c) = Function(r) "E," & Counts & ",12.50,Nm"
        Replies("_"c) = Function(r) "_,3"
        Replies("V"c) = Function(r) "V,1,MSN1,01/01/2026 08:00:00,100,1.5,200,2.0"
        For Each Acknowledged As Char In "LPXi"
            Replies(Acknowledged) = Function(r) "A"
        Next
        Counts = 1234
        SyncLock m_Requests
            m_Requests.Clear()
        End SyncLock
    End Sub

    Private Shared Sub Serve(ByVal Listener As TcpListener)
        Do
            m_Client = Listener.AcceptSocket()
            Dim Request As New Text.StringBuilder
            Dim Data(0) As Byte
            Try
                While m_Client.Receive(Data) = 1
                    Dim c As Char = ChrW(Data(0))
                    If c = vbLf Then
                        Request.Clear()
                    ElseIf c = vbCr Then
                        Dim strRequest As String = Request.ToString()
                        SyncLock m_Requests
                            m_Requests.Add(strRequest)
                        End SyncLock
                        Dim Answer As Func(Of String, String) = Nothing
                        Dim strReply As String = If(Replies.TryGetValue(strRequest(0), Answer), Answer(strRequest), strRequest(0) & ",1")
                        If strReply IsNot Nothing Then Send(vbLf & strReply & vbCr)
                    Else
                        Request.Append(c)
                    End If
                End While
            Catch ex As SocketException
            End Try
        Loop
    End Sub

    ''' <summary>Sends bytes to the program as the meter would.</summary>
    Public Shared Sub Send(ByVal Data As String)
        m_Client.Send(Text.Encoding.GetEncoding(28591).GetBytes(Data))
    End Sub

    ''' <summary>The requests received so far whose command character is Command.</summary>
    Public Shared Function Requests(ByVal Command As Char) As List(Of String)
        SyncLock m_Requests
            Return m_Requests.FindAll(Function(r) r(0) = Command)
        End SyncLock
    End Function
End Class

''' <summary>
''' The program's window, started once as the program starts (with /cfg on its command line) on a
''' thread of its own; the tests act on it as a user would, through that thread.
''' </summary>
Public Module Ui
    Private m_Form As FormMain
    Private ReadOnly m_Answered As New List(Of Form)
    Private ReadOnly m_Seen As New HashSet(Of Form)
    Private m_UiThread As Thread
    Private ReadOnly m_Started As New ManualResetEvent(False)
    Public ReadOnly DataPath As String = Application.UserAppDataPath

    ''' <summary>The program's main window, started and online with the meter.</summary>
    Public Function Program() As FormMain
        SyncLock m_Started
            If m_Form Is Nothing Then
                Meter.Start()
                Meter.Reset()
                Environment.SetEnvironmentVariable("METER_ADDRESS", "127.0.0.1:" & Meter.Port)
                Environment.SetEnvironmentVariable("METER_DESCRIPTION", "Cytavex Torque Meter")
                Environment.SetEnvironmentVariable("METER_SERIAL", "FT1234")
                m_UiThread = New Thread(AddressOf RunProgram) With {.IsBackground = True}
                m_UiThread.SetApartmentState(ApartmentState.STA)
                m_UiThread.Start()
                m_Started.WaitOne()
            End If
        End SyncLock
        Meter.Reset()
        ' A dialog that an earlier test left open is closed, as a user would before going on.
        For Each Left As Form In [Get](AddressOf VisibleDialogs).AsEnumerable().Reverse()
            Post(AddressOf Left.Close)
        Next
        WaitFor(Function() VisibleDialogs().Count = 0 AndAlso USB_Comm.MeterOnline(0) AndAlso Not USB_Comm.WaitingForResponse())
        Return m_Form
    End Function

    ''' <summary>Closes the window, as File > Exit does, and ends its thread.</summary>
    Public Sub Close()
        If m_Form Is Nothing Then Return
        ' The dialogs that the program left to the collector are disposed here, while drawing still works.
        m_Form.Invoke(New Action(Sub()
                                     For Each Seen As Form In m_Seen
                                         Seen.Dispose()
                                     Next
                                     m_Form.Close()
                                     Application.ExitThread()
                                 End Sub))
        m_UiThread.Join(5000)
    End Sub

    Private Sub RunProgram()
        Dim App As TorqueMeterInterface_Program.My.MyApplication = TorqueMeterInterface_Program.My.MyProject.Application
        GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(App, New ObjectModel.ReadOnlyCollection(Of String)({"/cfg"}))
        m_Form = TorqueMeterInterface_Program.My.MyProject.Forms.FormMain
        m_Form.Show()
        m_Started.Set()
        Application.Run()
    End Sub

    ''' <summary>Runs F on the program's thread and returns its result.</summary>
    Public Function [Get](Of T)(ByVal F As Func(Of T)) As T
        Return CType(m_Form.Invoke(F), T)
    End Function

    ''' <summary>Runs A on the program's thread and waits for it (it must open no dialog).</summary>
    Public Sub [Do](ByVal A As Action)
        m_Form.Invoke(A)
    End Sub

    ''' <summary>Starts A on the program's thread without waiting, as a click that opens a dialog.</summary>
    Public Sub Post(ByVal A As Action)
        m_Form.BeginInvoke(A)
    End Sub

    ''' <summary>Clicks a button of the window as a user would: its tab is brought to the front first.</summary>
    Public Sub Click(ByVal B As Button)
        Post(Sub()
                 Dim Page As Control = B.Parent
                 While Page IsNot Nothing AndAlso Not TypeOf Page Is TabPage
                     Page = Page.Parent
                 End While
                 If Page IsNot Nothing Then CType(Page.Parent, TabControl).SelectedTab = CType(Page, TabPage)
                 B.PerformClick()
             End Sub)
    End Sub

    Public Sub WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Double = 15)
        Dim Deadline As Date = Date.Now.AddSeconds(Seconds)
        While Not [Get](Condition)
            If Date.Now > Deadline Then Throw New TimeoutException("condition not met in " & Seconds & " s; open: " & [Get](AddressOf OpenDialogs))
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Waits for a dialog of the program to open and returns it.</summary>
    Public Function Dialog(Optional ByVal Seconds As Double = 15) As Form
        Dim Found As Form = Nothing
        WaitFor(Function()
                    Found = VisibleDialogs().LastOrDefault()
                    Return Found IsNot Nothing
                End Function, Seconds)
        Return Found
    End Function

    Private Function OpenDialogs() As String
        Dim Names As String = ""
        For Each f As Form In Application.OpenForms
            If f IsNot m_Form Then Names &= "[" & f.Text & If(f.GetType().Name = "MessageBoxForm", ": " & Message(f), "")& "] "
        Next
        Return Names
    End Function

    ''' <summary>The text of a message box.</summary>
    Public Function Message(ByVal Box As Form) As String
        Return CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
    End Function

    Public Function Find(Of T As Control)(ByVal Parent As Control, Optional ByVal Text As String = Nothing, Optional ByVal Test As Func(Of T, Boolean) = Nothing) As T
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is T AndAlso (Text Is Nothing OrElse Child.Text.Replace("&", "") = Text) AndAlso (Test Is Nothing OrElse Test(CType(Child, T))) Then Return CType(Child, T)
            Dim Inner As T = Find(Of T)(Child, Text, Test)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Presses the dialog's button that reads Text and returns what the dialog showed. It returns once
    ''' the dialog has closed, has stayed open after the click, or has opened another on top of it. A
    ''' message box has closed once its window is destroyed, which is when the program returns from it.
    ''' </summary>
    Public Function Press(ByVal Box As Form, ByVal Text As String) As String
        Dim blnMessage As Boolean = Box.GetType().Name = "MessageBoxForm"
        Dim Shown As String = [Get](Function() If(blnMessage, Message(Box), Box.Text))
        Dim Before As List(Of Form) = [Get](AddressOf VisibleDialogs)
        If blnMessage Then m_Answered.Add(Box)
        Dim Clicked As IAsyncResult = m_Form.BeginInvoke(New Action(Sub() Find(Of Button)(Box, Text).PerformClick()))
        Dim Done As Date = Date.MaxValue
        WaitFor(Function()
                    If Clicked.IsCompleted AndAlso Done = Date.MaxValue Then Done = Date.Now
                    Return If(blnMessage, Not Box.IsHandleCreated, Not Box.Visible) OrElse VisibleDialogs().Except(Before).Any() OrElse
                           (Not blnMessage AndAlso Done <> Date.MaxValue AndAlso Date.Now > Done.AddSeconds(0.5))
                End Function)
        Return Shown
    End Function

    Private Function VisibleDialogs() As List(Of Form)
        m_Seen.UnionWith(Application.OpenForms.Cast(Of Form)())
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot m_Form AndAlso f.Visible AndAlso Not m_Answered.Contains(f)).ToList()
    End Function

    ''' <summary>Answers the next message box with the button that reads Text and returns its message.</summary>
    Public Function Answer(Optional ByVal Text As String = "OK") As String
        Dim Box As Form = Nothing
        WaitFor(Function()
                    Box = VisibleDialogs().LastOrDefault()
                    Return Box IsNot Nothing AndAlso Box.GetType().Name = "MessageBoxForm"
                End Function)
        Return Press(Box, Text)
    End Function

    ''' <summary>Types into the dialog's first text field (a password, a file name) and presses Text.</summary>
    Public Sub TypeAndPress(ByVal Typed As String, ByVal Text As String)
        Dim Box As Form = Dialog()
        [Do](Sub()
                 Dim Field As Control = If(CType(Find(Of TextBoxBase)(Box), Control), Find(Of ComboBox)(Box, Test:=Function(c) c.DropDownStyle = ComboBoxStyle.DropDown))
                 Field.Text = Typed
             End Sub)
        Press(Box, Text)
    End Sub

    ''' <summary>The pages printed so far: the PDF printer's files.</summary>
    Public Function Printed() As String()
        Dim strFolder As String = Environment.GetEnvironmentVariable("PDF_DIR")
        Return If(IO.Directory.Exists(strFolder), IO.Directory.GetFiles(strFolder), New String() {})
    End Function

    ''' <summary>Waits for a whole PDF that the printer writes beside the files Before, and returns its text as pdftotext lays it out.</summary>
    Public Function PrintedText(ByVal Before() As String) As String
        Dim Deadline As Date = Date.Now.AddSeconds(60)
        Do
            For Each strFile As String In Printed().Except(Before)
                If Not IO.File.ReadAllText(strFile).TrimEnd().EndsWith("%%EOF") Then Continue For
                Dim Info As New ProcessStartInfo("pdftotext", "-layout """ & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using Pdf As Process = Process.Start(Info)
                    Return Pdf.StandardOutput.ReadToEnd()
                End Using
            Next
            If Date.Now > Deadline Then Throw New TimeoutException("nothing printed")
            Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>Whether each column of the grid is as wide as its header's text and each of its cells' as shown, in the grid's font.</summary>
    Public Function ColumnsFit(ByVal Grid As DataGridView) As Boolean
        Return Grid.Columns.Cast(Of DataGridViewColumn)().All(
            Function(c) Grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(c.Index).FormattedValue)).Concat({c.HeaderText}) _
                            .All(Function(t) c.Width >= TextRenderer.MeasureText(t, Grid.Font).Width))
    End Function

    ''' <summary>Waits until the meter has been sent N requests of this command.</summary>
    Public Function Sent(ByVal Command As Char, Optional ByVal N As Integer = 1) As List(Of String)
        Dim Deadline As Date = Date.Now.AddSeconds(15)
        While Meter.Requests(Command).Count < N
            If Date.Now > Deadline Then Throw New TimeoutException("no " & Command & " request")
            Thread.Sleep(50)
        End While
        Return Meter.Requests(Command)
    End Function
End Module

''' <summary>All tests share the one program window, which is closed when they are done.</summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramWindow)
End Class

Public Class ProgramWindow
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Close()
    End Sub
End Class
