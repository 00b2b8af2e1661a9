' Declares a COM interop view of an IUnknown-based interface so managed code can call a native
' object's in-place methods; declaration order must match the native vtable.
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComImportAttribute(),
System.Runtime.InteropServices.GuidAttribute("00000113-0000-0000-C000-000000000046"),
System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)>
Public Interface IOleInPlaceObject
    ''' <summary>
    ''' PreserveSig here and on UIDeactivate keeps a failing HRESULT from being raised as an
    ''' exception.
    ''' </summary>
    <System.Runtime.InteropServices.PreserveSigAttribute()>
    Sub GetWindow(<[Out]> ByRef phwnd As IntPtr)
    Sub ContextSensitiveHelp(<[In]> ByVal fEnterMode As Integer)
    Sub InPlaceDeactivate()
    <System.Runtime.InteropServices.PreserveSigAttribute()>
    Sub UIDeactivate()
    Sub SetObjectRects(<[In]> ByVal lprcPosRect As IntPtr, <[In]> ByVal lprcClipRect As IntPtr)
    Sub ReactivateAndUndo()
End Interface
