Namespace NativeMethodes
    ''' <summary>
    ''' The Windows socket functions and types that the advanced recorder's connect hook calls.
    ''' </summary>
    Public Class NativeSocketMethode
        <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)>
        Public Structure in_addr
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)>
            Public sin_addr As Byte()
        End Structure

        <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)>
        Public Structure sockaddr
            Public sin_family As Short
            Public sin_port As UShort
            Public sin_addr As in_addr
        End Structure

        <Runtime.InteropServices.UnmanagedFunctionPointer(Runtime.InteropServices.CallingConvention.StdCall, SetLastError:=True)>
        Public Delegate Function DConnect(ByVal s As IntPtr, ByRef name As sockaddr, ByRef namelen As Integer) As Integer

        <Runtime.InteropServices.DllImport("ws2_32.dll")>
        Public Shared Function ntohs(ByVal netshort As UShort) As UShort
        End Function

        <Runtime.InteropServices.DllImport("ws2_32.dll")>
        Public Shared Function inet_ntoa(ByVal inaddr As in_addr) As IntPtr
        End Function

        <Runtime.InteropServices.DllImport("ws2_32.dll", SetLastError:=True)>
        Public Shared Function connect(ByVal s As IntPtr, ByRef name As sockaddr, ByRef namelen As Integer) As Integer
        End Function
    End Class
End Namespace
