// Stand-in for the OLE Automation type library stdole (stdole2.tlb, Microsoft's interop assembly stdole.dll):
// only the two interfaces that the code names as types; no member of them is called.
namespace stdole
{
    public interface StdFont { }
    public interface StdPicture { }
}
