' A plain stand-in for Flight Simulator X and its SimConnect client library, which can't be had
' here: only the types and members that ObjectPlacement calls. The simulator is the text file of
' simulation variables (one "name=value" a line) that the environment variable FSX_SIMVARS names,
' and every reply is computed from that file and the calls made.
Public Enum SIMCONNECT_DATATYPE
    INT32
    FLOAT64
    STRING256
End Enum

Public Enum SIMCONNECT_SIMOBJECT_TYPE
    USER
End Enum

Public Class SIMCONNECT_RECV
End Class

Public Class SIMCONNECT_RECV_OPEN
    Inherits SIMCONNECT_RECV
End Class

Public Class SIMCONNECT_RECV_EXCEPTION
    Inherits SIMCONNECT_RECV
    Public dwException As UInteger
End Class

Public Class SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE
    Inherits SIMCONNECT_RECV
    Public dwData As Object()
End Class

Public Structure SIMCONNECT_DATA_INITPOSITION
    Public Latitude As Double
    Public Longitude As Double
    Public Altitude As Double
    Public Pitch As Double
    Public Bank As Double
    Public Heading As Double
    Public OnGround As Integer
    Public Airspeed As UInteger
End Structure

Public Class SimConnect
    Implements IDisposable

    Public Event OnRecvOpen(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_OPEN)
    Public Event OnRecvQuit(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV)
    Public Event OnRecvException(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_EXCEPTION)
    Public Event OnRecvSimobjectDataBytype(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE)

    Private ReadOnly simvarsFile As String
    Private ReadOnly window As Control
    Private ReadOnly userMessage As Integer
    Private ReadOnly definitions As New Dictionary(Of [Enum], List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE)))
    Private ReadOnly structs As New Dictionary(Of [Enum], Type)
    Private ReadOnly replies As New Queue(Of SIMCONNECT_RECV)
    Private closed As Boolean

    ' Throws when the simulator is not running: FSX_SIMVARS unset, or its file absent.
    Public Sub New(ByVal szName As String, ByVal hWnd As IntPtr, ByVal UserEventWin32 As Integer, ByVal hEventHandle As Threading.WaitHandle, ByVal ConfigIndex As Integer)
        simvarsFile = Environment.GetEnvironmentVariable("FSX_SIMVARS")
        If String.IsNullOrEmpty(simvarsFile) OrElse Not File.Exists(simvarsFile) Then
            Throw New COMException("Flight Simulator X is not running")
        End If
        window = Control.FromHandle(hWnd)
        userMessage = UserEventWin32
        Reply(New SIMCONNECT_RECV_OPEN())
    End Sub

    Public Sub AddToDataDefinition(ByVal DefineID As [Enum], ByVal DatumName As String, ByVal UnitsName As String, ByVal DatumType As SIMCONNECT_DATATYPE, ByVal fEpsilon As Single, ByVal DatumID As Integer)
        If Not definitions.ContainsKey(DefineID) Then
            definitions(DefineID) = New List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE))
        End If
        definitions(DefineID).Add(New KeyValuePair(Of String, SIMCONNECT_DATATYPE)(DatumName, DatumType))
    End Sub

    Public Sub RegisterDataDefineStruct(Of T)(ByVal dwID As [Enum])
        structs(dwID) = GetType(T)
    End Sub

    ' Reads the simulator's variables, lays them out by the recorded types and marshals them into
    ' the registered structure. A missing variable replies exception 7; the file gone, quit.
    Public Sub RequestDataOnSimObjectType(ByVal RequestID As [Enum], ByVal DefineID As [Enum], ByVal dwRadiusMeters As Integer, ByVal type As SIMCONNECT_SIMOBJECT_TYPE)
        If Not File.Exists(simvarsFile) Then
            Reply(New SIMCONNECT_RECV())
            Return
        End If
        Dim simvars As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line As String In File.ReadAllLines(simvarsFile)
            Dim parts As String() = line.Split(New Char() {"="c}, 2)
            If parts.Length = 2 Then simvars(parts(0).Trim()) = parts(1).Trim()
        Next
        Dim bytes As New List(Of Byte)
        For Each datum In definitions(DefineID)
            If Not simvars.ContainsKey(datum.Key) Then
                Reply(New SIMCONNECT_RECV_EXCEPTION With {.dwException = 7})
                Return
            End If
            Dim value As String = simvars(datum.Key)
            Select Case datum.Value
                Case SIMCONNECT_DATATYPE.STRING256
                    Dim title(255) As Byte
                    Text.Encoding.ASCII.GetBytes(value, 0, Math.Min(value.Length, 255), title, 0)
                    bytes.AddRange(title)
                Case SIMCONNECT_DATATYPE.FLOAT64
                    bytes.AddRange(BitConverter.GetBytes(Double.Parse(value, CultureInfo.InvariantCulture)))
                Case SIMCONNECT_DATATYPE.INT32
                    bytes.AddRange(BitConverter.GetBytes(CInt(Double.Parse(value, CultureInfo.InvariantCulture))))
            End Select
        Next
        Dim buffer As IntPtr = Marshal.AllocHGlobal(Math.Max(bytes.Count, Marshal.SizeOf(structs(DefineID))))
        Marshal.Copy(bytes.ToArray(), 0, buffer, bytes.Count)
        Dim data As Object = Marshal.PtrToStructure(buffer, structs(DefineID))
        Marshal.FreeHGlobal(buffer)
        Reply(New SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE With {.dwData = New Object() {data}})
    End Sub

    Public Sub AICreateSimulatedObject(ByVal szContainerTitle As String, ByVal InitPos As SIMCONNECT_DATA_INITPOSITION, ByVal RequestID As [Enum])
        Create(szContainerTitle, "", InitPos)
    End Sub

    Public Sub AICreateNonATCAircraft(ByVal szContainerTitle As String, ByVal szTailNumber As String, ByVal InitPos As SIMCONNECT_DATA_INITPOSITION, ByVal RequestID As [Enum])
        Create(szContainerTitle, " " & szTailNumber, InitPos)
    End Sub

    ' An empty title replies exception 22; otherwise the object is created and reported on one line.
    Private Sub Create(ByVal title As String, ByVal tailNumber As String, ByVal position As SIMCONNECT_DATA_INITPOSITION)
        If String.IsNullOrEmpty(title) Then
            Reply(New SIMCONNECT_RECV_EXCEPTION With {.dwException = 22})
            Return
        End If
        Console.WriteLine(String.Format(CultureInfo.InvariantCulture,
            "Created ""{0}""{1} at {2}, {3}, {4} ft heading {5} pitch {6} bank {7} on ground {8} airspeed {9}",
            title, tailNumber, position.Latitude, position.Longitude, position.Altitude,
            position.Heading, position.Pitch, position.Bank, position.OnGround, position.Airspeed))
    End Sub

    ' Raises the queued replies: the open, exception and data replies by their types, any other as quit.
    Public Sub ReceiveMessage()
        While Not closed AndAlso replies.Count > 0
            Dim data As SIMCONNECT_RECV = replies.Dequeue()
            If TypeOf data Is SIMCONNECT_RECV_OPEN Then
                RaiseEvent OnRecvOpen(Me, data)
            ElseIf TypeOf data Is SIMCONNECT_RECV_EXCEPTION Then
                RaiseEvent OnRecvException(Me, data)
            ElseIf TypeOf data Is SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE Then
                RaiseEvent OnRecvSimobjectDataBytype(Me, data)
            Else
                RaiseEvent OnRecvQuit(Me, data)
            End If
        End While
    End Sub

    ' Queues the reply and sends the user message to the window on its own thread: there is no
    ' PostMessage under Mono, so the window's WndProc is called, which hands it to DefWndProc.
    Private Sub Reply(ByVal data As SIMCONNECT_RECV)
        replies.Enqueue(data)
        window.BeginInvoke(New MethodInvoker(AddressOf Deliver))
    End Sub

    Private Sub Deliver()
        If closed Then Return
        Dim message As Message = Message.Create(window.Handle, userMessage, IntPtr.Zero, IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window, New Object() {message})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closed = True
    End Sub
End Class
