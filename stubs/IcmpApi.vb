' Stand-in for the Windows ICMP and memory API (IcmpCreateFile, IcmpSendEcho and IcmpCloseHandle of
' iphlpapi.dll; LocalAlloc, LocalFree and GetLastError of kernel32.dll), which cannot be had here.
' The echo itself is sent by the framework's System.Net.NetworkInformation.Ping.
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices

Namespace Iphlpapi

    Public Module IcmpApi

        Private _lastError As Integer

        ''' <summary>
        ''' Opens a handle for a run of echoes.
        ''' </summary>
        Public Function IcmpCreateFile() As IntPtr
            Return GCHandle.ToIntPtr(GCHandle.Alloc(New Ping()))
        End Function

        Public Function IcmpCloseHandle(ByVal handle As IntPtr) As Boolean
            Dim pingHandle As GCHandle = GCHandle.FromIntPtr(handle)
            DirectCast(pingHandle.Target, Ping).Dispose()
            pingHandle.Free()
            Return True
        End Function

        ''' <summary>
        ''' Sends one echo carrying the request data to the address (first octet in the low byte).
        ''' A reply fills the ICMP_ECHO_REPLY fields of the reply buffer and gives 1; no reply gives 0,
        ''' with its IP_STATUS code (11010 for a time-out) left for GetLastError.
        ''' </summary>
        Public Function IcmpSendEcho(ByVal handle As IntPtr, ByVal destinationAddress As UInteger, ByVal requestData As Byte(), ByVal requestSize As Short, ByVal requestOptions As IntPtr, ByVal replyBuffer As Byte(), ByVal replySize As Integer, ByVal timeout As Integer) As Integer
            Dim data(requestSize - 1) As Byte
            Array.Copy(requestData, data, requestSize)
            Dim reply As PingReply = DirectCast(GCHandle.FromIntPtr(handle).Target, Ping).Send(New System.Net.IPAddress(destinationAddress), timeout, data)
            If reply.Status <> IPStatus.Success Then
                ' IPStatus carries the same numbers as the Windows IP_STATUS codes.
                _lastError = reply.Status
                Return 0
            End If
            reply.Address.GetAddressBytes().CopyTo(replyBuffer, 0)
            BitConverter.GetBytes(CInt(reply.Status)).CopyTo(replyBuffer, 4)
            BitConverter.GetBytes(CInt(reply.RoundtripTime)).CopyTo(replyBuffer, 8)
            BitConverter.GetBytes(CShort(reply.Buffer.Length)).CopyTo(replyBuffer, 12)
            replyBuffer(20) = CByte(reply.Options.Ttl)
            Return 1
        End Function

        ''' <summary>
        ''' Allocates zero-filled unmanaged memory.
        ''' </summary>
        Public Function LocalAlloc(ByVal flags As Integer, ByVal size As Integer) As IntPtr
            Dim memory As IntPtr = Marshal.AllocHGlobal(size)
            Marshal.Copy(New Byte(size - 1) {}, 0, memory, size)
            Return memory
        End Function

        Public Function LocalFree(ByVal memory As IntPtr) As IntPtr
            Marshal.FreeHGlobal(memory)
            Return IntPtr.Zero
        End Function

        Public Function GetLastError() As Integer
            Return _lastError
        End Function

    End Module

End Namespace
