// Own code: the interop interfaces that the type library import of bp_Schnelldruck names but lacks, and the managed
// half of clsSchnelldruckClass, which hands each call to the quick-print stand-in (stubs/Com/bp_Schnelldruck)
// because a ComImport coclass can't be created here. DispIds as in clsSchnelldruck___v7.
using System.Runtime.InteropServices;

namespace bp_Schnelldruck
{
    [Guid("9871FF31-CB30-4787-BA89-15D08F955296")]
    public interface clsSchnelldruck : _clsSchnelldruck, __clsSchnelldruck_Event
    {
        [DispId(1745027076)] object FlexGrid { get; set; }
        [DispId(1745027090)] object FlexGrid2 { get; set; }
        [DispId(1745027111)] bool bShowSecondGridOnNewPage { get; set; }
        [DispId(1745027072)] string sKopfZeile { get; set; }
        [DispId(1745027073)] string sFusszeile { get; set; }
        [DispId(1745027074)] string sTextVorFlex { get; set; }
        [DispId(1745027085)] bool bMitDialog { get; set; }
        [DispId(1745027094)] string sAcrobatFileName { get; set; }
    }

    [ComEventInterface(typeof(__clsSchnelldruck), typeof(__clsSchnelldruck_EventProvider))]
    public interface __clsSchnelldruck_Event { }

    public interface clsRand { }

    public partial class clsSchnelldruckClass
    {
        readonly Server.clsSchnelldruck s = new Server.clsSchnelldruck();

        [DispId(1745027076)] public virtual object FlexGrid { get => s.FlexGrid; set => s.FlexGrid = value; }
        [DispId(1745027090)] public virtual object FlexGrid2 { get => s.FlexGrid2; set => s.FlexGrid2 = value; }
        [DispId(1745027111)] public virtual bool bShowSecondGridOnNewPage { get => s.bShowSecondGridOnNewPage; set => s.bShowSecondGridOnNewPage = value; }
        [DispId(1745027072)] public virtual string sKopfZeile { get => s.sKopfZeile; set => s.sKopfZeile = value; }
        [DispId(1745027073)] public virtual string sFusszeile { get => s.sFusszeile; set => s.sFusszeile = value; }
        [DispId(1745027074)] public virtual string sTextVorFlex { get => s.sTextVorFlex; set => s.sTextVorFlex = value; }
        [DispId(1745027085)] public virtual bool bMitDialog { get => s.bMitDialog; set => s.bMitDialog = value; }
        [DispId(1745027094)] public virtual string sAcrobatFileName { get => s.sAcrobatFileName; set => s.sAcrobatFileName = value; }
    }
}
