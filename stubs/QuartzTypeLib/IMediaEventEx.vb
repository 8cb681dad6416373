' Stand-in for DirectShow's QuartzTypeLib type library (a Windows COM type library that is not
' available here). It holds only the two members of IMediaEventEx that Demo.OnPlayEvent calls, so
' its vtable is IUnknown's 3 slots, IDispatch's 4, then GetEvent and FreeEventParams; the board
' stand-in (stubs/mid2246) hands in an event object with exactly that layout.
Imports System.Runtime.InteropServices

<ComImport, Guid("6E0E03B4-E4BC-40DA-A4B1-2A4DE848F633"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface IMediaEventEx
    Sub GetEvent(ByRef lEventCode As Integer, ByRef lParam1 As Integer, ByRef lParam2 As Integer, ByVal msTimeout As Integer)
    Sub FreeEventParams(ByVal lEventCode As Integer, ByVal lParam1 As Integer, ByVal lParam2 As Integer)
End Interface
