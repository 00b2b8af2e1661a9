// Stand-in for the maker's COM server bp_AS_Import (address search through the AS service, a host service that
// isn't there): Start_ASSuche says so and ends as cancelled.
using System.Windows.Forms;

namespace bp_AS_Import
{
    public class clssAS_Import
    {
        public string DatabasePath { get; set; } = "";
        public bool Abbruch { get; private set; }

        public void Start_ASSuche()
        {
            MessageBox.Show("Der AS-Dienst ist hier nicht verfügbar.", "AS-Daten importieren", MessageBoxButtons.OK, MessageBoxIcon.Information);
            Abbruch = true;
        }
    }
}
