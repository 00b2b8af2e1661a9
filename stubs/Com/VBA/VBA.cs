// Stand-in for the Visual Basic for Applications type library VBA (the VB6 runtime msvbvm60.dll, interop namespace
// VBA): only Collection, which the interop declarations name as a type; no member of it is called.
namespace VBA
{
    public interface Collection { }
}
