// Interop source for the type library bp_Pro (what tlbimp would make of it): the source interface of the
// control bp_Projekt, which Axbp_ProjektEventMulticaster implements. The control is the stand-in
// stubs/Com/bp_Pro (bp_Pro.bp_ProjektClass).
namespace bp_Pro
{
    using System.Runtime.InteropServices;

    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __bp_Projekt
    {
        void oErr(ref object oErr);
        void KeyPress(ref short keyAscii);
        void MouseDown(ref short button, ref short shift, ref float x, ref float y);
        void MouseMove(ref short button, ref short shift, ref float x, ref float y);
        void MouseUp(ref short button, ref short shift, ref float x, ref float y);
        void Change(ref int lProjID);
        void ErrorLoad(ref object oErr);
        void ErrorSave(ref object oErr);
        void ProjektNrUpdate();
        void ElementRenamed(ref string sTyp, ref string sKuerzelAlt, ref string sKuerzelNeu);
        void ProjektSaved(ref int lId, ref string sProNr, ref string sProBez, ref bool bNeu, ref bool bNrChanged, ref bool bBezChanged, ref bool bGroesseChanged, ref string sD);
        void SumGliederung(ref string sSumArt);
    }
}
