/*
 * Checks that Axbp_Projekt's events pass through Axbp_ProjektEventMulticaster in both directions.
 * One test builds a SQLite file, points Datenbank at it and selects a list entry, then checks that
 * Change carries that row's ID. The others call multicaster methods directly with ref arguments:
 * handlers must see the passed values, values they assign must come back, and nothing comes back
 * when there is no handler or a handler throws. The assembly attribute runs the tests one at a
 * time.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Axbp_Pro;
using Microsoft.Data.Sqlite;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class MulticasterTests
{
    /// <summary>
    /// xUnit makes a new class instance for each test, so each test gets a fresh wrapper with no
    /// handlers left over from another.
    /// </summary>
    readonly Axbp_Projekt ax = new Axbp_Projekt();
    /// <summary>
    /// Builds a new multicaster over ax on each read, so tests keep one in a local when they make
    /// several calls.
    /// </summary>
    Axbp_ProjektEventMulticaster Mc => new Axbp_ProjektEventMulticaster(ax);

    [Fact]
    public void PickingAProjectRaisesChangeWithItsId()
    {
        // The GUID name keeps each run's database file apart from any other.
        string db = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".BP3DB");
        using (var con = new SqliteConnection("Data Source=" + db))
        {
            con.Open();
            new SqliteCommand("CREATE TABLE Projekt (ID INTEGER PRIMARY KEY, ProNr TEXT, Probez TEXT); INSERT INTO Projekt VALUES (4, 'P1', 'Eins'), (9, 'P2', 'Zwei')", con).ExecuteNonQuery();
        }
        var ids = new System.Collections.Generic.List<int>();
        // The sender must be the wrapper itself, not the inner control.
        ax.Change += (s, e) => { Assert.Same(ax, s); ids.Add(e.lProjID); };
        ax.Datenbank = db;
        ((Control)ax.GetOcx()).Controls.OfType<ListBox>().Single().SelectedIndex = 1;
        // Only 9 is expected. Selecting index 1, the second inserted row, raises Change once, and
        // setting Datenbank raises none.
        Assert.Equal(new[] { 9 }, ids);
        File.Delete(db);
    }

    [Fact]
    public void SingleValueEventsHandTheirArgumentThroughAndTakeTheHandlersValueBack()
    {
        // Two distinct exceptions act as identity markers. Assert.Same checks that the very object
        // passed in reaches the handler, and that the handler's replacement reaches the caller.
        object err = new Exception("a"), neu = new Exception("b");
        ax.Change += (s, e) => { Assert.Equal(4, e.lProjID); e.lProjID = 5; };
        ax.KeyPressEvent += (s, e) => { Assert.Equal(65, e.keyAscii); e.keyAscii = 0; };
        ax.SumGliederung += (s, e) => { Assert.Equal("LV", e.sSumArt); e.sSumArt = "KS"; };
        ax.oErr += (s, e) => { Assert.Same(err, e.oErr); e.oErr = neu; };
        ax.ErrorLoad += (s, e) => { Assert.Same(err, e.oErr); e.oErr = neu; };
        ax.ErrorSave += (s, e) => { Assert.Same(err, e.oErr); e.oErr = neu; };
        int id = 4; short key = 65; string art = "LV"; object o1 = err, o2 = err, o3 = err;
        var mc = Mc;
        mc.Change(ref id); mc.KeyPress(ref key); mc.SumGliederung(ref art); mc.oErr(ref o1); mc.ErrorLoad(ref o2); mc.ErrorSave(ref o3);
        // The short cast makes the expected tuple's types match (int, short, string).
        Assert.Equal((5, (short)0, "KS"), (id, key, art));
        Assert.All(new[] { o1, o2, o3 }, o => Assert.Same(neu, o));
    }

    [Fact]
    public void ManyValueEventsHandEveryArgumentThroughAndTakeEveryValueBack()
    {
        ax.ProjektSaved += (s, e) =>
        {
            Assert.Equal((7, "P1", "Bau", true, false, true, false, "d"), (e.lId, e.sProNr, e.sProBez, e.bNeu, e.bNrChanged, e.bBezChanged, e.bGroesseChanged, e.sD));
            (e.lId, e.sProNr, e.sProBez, e.bNeu, e.bNrChanged, e.bBezChanged, e.bGroesseChanged, e.sD) = (8, "P2", "Neu", false, true, false, true, "x");
        };
        ax.ElementRenamed += (s, e) => { Assert.Equal(("LV", "A", "B"), (e.sTyp, e.sKuerzelAlt, e.sKuerzelNeu)); e.sKuerzelNeu = "C"; };
        // Each mouse handler changes a different field, so the check after the three calls shows
        // each ref argument is copied back on its own. xd becomes 10, ym becomes 20, and bu and su
        // become 4, while the rest keep 2 or 3.
        ax.MouseDownEvent += (s, e) => { Assert.Equal((1, 0, 2f, 3f), (e.button, e.shift, e.x, e.y)); e.x = 10; };
        ax.MouseMoveEvent += (s, e) => { Assert.Equal((0, 2, 2f, 3f), (e.button, e.shift, e.x, e.y)); e.y = 20; };
        ax.MouseUpEvent += (s, e) => { Assert.Equal((2, 1, 2f, 3f), (e.button, e.shift, e.x, e.y)); e.button = 4; e.shift = 4; };
        int lId = 7; string nr = "P1", bez = "Bau", d = "d", typ = "LV", alt = "A", kneu = "B"; bool b1 = true, b2 = false, b3 = true, b4 = false;
        var mc = Mc;
        mc.ProjektSaved(ref lId, ref nr, ref bez, ref b1, ref b2, ref b3, ref b4, ref d);
        mc.ElementRenamed(ref typ, ref alt, ref kneu);
        Assert.Equal((8, "P2", "Neu", false, true, false, true, "x", "LV", "A", "C"), (lId, nr, bez, b1, b2, b3, b4, d, typ, alt, kneu));
        short bd = 1, sd = 0, bm = 0, sm = 2, bu = 2, su = 1; float xd = 2, yd = 3, xm = 2, ym = 3, xu = 2, yu = 3;
        mc.MouseDown(ref bd, ref sd, ref xd, ref yd); mc.MouseMove(ref bm, ref sm, ref xm, ref ym); mc.MouseUp(ref bu, ref su, ref xu, ref yu);
        Assert.Equal((10f, 3f, 2f, 20f, (short)4, (short)4), (xd, yd, xm, ym, bu, su));
    }

    [Fact]
    public void WithoutHandlerOrWhenAHandlerThrowsTheValuesStayAsPassed()
    {
        int id = 4; string art = "LV";
        object sender = null;
        ax.ProjektNrUpdate += (s, e) => sender = s;
        var mc = Mc;
        // With no Change handler, id keeps 4. ProjektNrUpdate takes no arguments but still raises
        // with ax as sender.
        mc.Change(ref id); mc.ProjektNrUpdate();
        Assert.Equal(4, id);
        Assert.Same(ax, sender);
        // The handler assigns sSumArt before throwing. The exception leaves the multicaster call
        // and art stays "LV", so values are copied back only when handlers return normally.
        ax.SumGliederung += (s, e) => { e.sSumArt = "KS"; throw new InvalidOperationException(); };
        Assert.Throws<InvalidOperationException>(() => mc.SumGliederung(ref art));
        Assert.Equal("LV", art);
    }
}
