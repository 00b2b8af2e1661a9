// Stand-in for the maker's COM server bp_GetMailAddress (addresses taken over from Outlook, a host program that
// isn't there): GetOutlookMail and Replicate_Outlook say so; nothing is taken over (False, no AdressIDs).
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace bp_GetMailAddress
{
    [ComImport, Guid("c2b97f64-1a0c-455f-a9f5-cd96217de301"), CoClass(typeof(clsGetMailAddressClass))]
    public interface clsGetMailAddress
    {
        string AdressDateiName { get; set; }
        string AdressIDs { get; }
        bool GetOutlookMail();
        void Replicate_Outlook();
    }

    public class clsGetMailAddressClass : clsGetMailAddress
    {
        public string AdressDateiName { get; set; } = "";
        public string AdressIDs { get; private set; } = "";

        public bool GetOutlookMail()
        {
            Melden();
            return false;
        }

        public void Replicate_Outlook() => Melden();

        private static void Melden() =>
            MessageBox.Show("Outlook ist hier nicht verfügbar; es wurden keine Adressen übernommen.", "Adressübernahme Outlook", MessageBoxButtons.OK, MessageBoxIcon.Information);
    }
}
