Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading

''' <summary>
''' Exchange of requests between zenleTro, ElementEditor and PririRio through window messages: an
''' RData is serialized and handed to the other program's main window with WM_COPYDATA. The
''' receiving window passes each message to ReadData, which gives back the RData or Nothing when
''' the message is not one of these.
''' </summary>
Public NotInheritable Class OEWinDial

    Public Enum EnuActionType
        None = 0
        ''' <summary>ElementEditor to zenleTro: an element DLL was built (Param "Path").</summary>
        SetFile = 1
        ' zenleTro to PririRio (Param "Serial", and "Path", "Cultures", "CultureDefLang", "Command").
        GLProjectOpen = 10
        GLProjectClose = 11
        GLProjectChanged = 12
        GLPageOpened = 13
        GLPageClosed = 14
        GLPageChanged = 15
        GLSpecialCommand = 16
        GLCrashTest = 17
        ' The same requests made by PririRio's own console.
        ProjectOpen = 30
        ProjectClose = 31
        ProjectChanged = 32
        PageChanged = 33
        ' PririRio to zenleTro (Param "Serial", and "PageSerial", "BugReport", "DBBroken").
        GLStartAnalysis = 50
        GLEndPageAnalysis = 51
        GLEndAnalysis = 52
    End Enum

    ''' <summary>
    ''' One request: its action and its named parameters.
    ''' </summary>
    <Serializable()>
    Public Class RData
        Public ReadOnly Property ActionType As EnuActionType
        Public ReadOnly Property Param As New Dictionary(Of String, Object)

        Public Sub New(actionType As EnuActionType)
            Me.ActionType = actionType
        End Sub

        ''' <summary>
        ''' The parameter as text, or Nothing when it is missing.
        ''' </summary>
        Public Function GetParam(name As String) As String
            If Not Param.ContainsKey(name) OrElse Param(name) Is Nothing Then Return Nothing
            Return Param(name).ToString()
        End Function
    End Class

    Private Const WM_COPYDATA As Integer = &H4A
    ''' <summary>
    ''' Marks the messages of this exchange among other WM_COPYDATA senders.
    ''' </summary>
    Private Const DataMark As Integer = &H4F45574E

    <StructLayout(LayoutKind.Sequential)>
    Private Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
    Private Shared Function FindWindow(className As String, windowName As String) As IntPtr
    End Function

    ''' <summary>
    ''' Sends rData to the window hWnd and waits until it has been handled. handle is the sender's
    ''' window. True when the receiver took the message.
    ''' </summary>
    Public Shared Function SendData(handle As IntPtr, hWnd As IntPtr, rData As RData) As Boolean
        Dim bytes As Byte()
        Using ms As New MemoryStream()
            Dim bf As New BinaryFormatter()
            bf.Serialize(ms, rData)
            bytes = ms.ToArray()
        End Using

        Dim data As IntPtr = Marshal.AllocHGlobal(bytes.Length)
        Try
            Marshal.Copy(bytes, 0, data, bytes.Length)
            Dim cds As New COPYDATASTRUCT With {.dwData = New IntPtr(DataMark), .cbData = bytes.Length, .lpData = data}
            Return SendMessage(hWnd, WM_COPYDATA, handle, cds) <> IntPtr.Zero
        Finally
            Marshal.FreeHGlobal(data)
        End Try
    End Function

    ''' <summary>
    ''' Sends on a pool thread, so the caller does not wait for the receiver. Failures are dropped.
    ''' </summary>
    Public Shared Sub SendDataAsync(handle As IntPtr, hWnd As IntPtr, rData As RData)
        ThreadPool.QueueUserWorkItem(Sub(state)
                                         Try
                                             SendData(handle, hWnd, rData)
                                         Catch ex As Exception
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Sends to the top-level window titled windowName; nothing is sent when there is none.
    ''' </summary>
    Public Shared Sub SendDataAsync(handle As IntPtr, windowName As String, rData As RData)
        Dim hWnd As IntPtr = FindWindow(Nothing, windowName)
        If hWnd = IntPtr.Zero Then Exit Sub
        SendDataAsync(handle, hWnd, rData)
    End Sub

    ''' <summary>
    ''' The request carried by m, or Nothing when m is not a message of this exchange. A request
    ''' read is answered as handled.
    ''' </summary>
    Public Shared Function ReadData(ByRef m As Message) As RData
        If m.Msg <> WM_COPYDATA OrElse m.LParam = IntPtr.Zero Then Return Nothing
        Dim cds As COPYDATASTRUCT = CType(Marshal.PtrToStructure(m.LParam, GetType(COPYDATASTRUCT)), COPYDATASTRUCT)
        If cds.dwData <> New IntPtr(DataMark) OrElse cds.cbData <= 0 Then Return Nothing

        Dim bytes(cds.cbData - 1) As Byte
        Marshal.Copy(cds.lpData, bytes, 0, cds.cbData)
        Using ms As New MemoryStream(bytes)
            Dim bf As New BinaryFormatter()
            Dim rData As RData = TryCast(bf.Deserialize(ms), RData)
            If rData IsNot Nothing Then m.Result = New IntPtr(1)
            Return rData
        End Using
    End Function

End Class
