// Own code: the interop interfaces that the type library import of briteRo names but lacks (the coclass bp_HEClass
// implements them), and the enum bp_Borderstyle of the bpKlassen type library that bp_HE___v1 names as a type.
using System.Runtime.InteropServices;

namespace briteRo
{
    public interface _bp_HE { }

    public interface bp_HE : _bp_HE, __bp_HE_Event { }

    [ComEventInterface(typeof(__bp_HE), typeof(__bp_HE_EventProvider))]
    public interface __bp_HE_Event { }
}

namespace bpKlassen
{
    public enum bp_Borderstyle { }
}
