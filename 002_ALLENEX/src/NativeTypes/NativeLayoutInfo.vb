' The fields marshal to native code in declared order; the IntPtr fields are pointer-sized, so the
' structure's size differs between 32-bit and 64-bit processes.
Imports System.Runtime.InteropServices

Namespace NativeTypes
<StructLayout(LayoutKind.Sequential)>
Friend Structure NativeLayoutInfo
    Friend Flags As Integer

    Friend Reserved1 As Integer

    Friend Handle1 As IntPtr

    Friend Handle2 As IntPtr

    Friend Offset1 As Integer

    Friend Offset2 As Integer

    Friend Handle3 As IntPtr

    Friend Size1 As Integer

    Friend Size2 As Integer

    Friend Mask As UInteger

    Friend Handle4 As IntPtr
End Structure
End Namespace
