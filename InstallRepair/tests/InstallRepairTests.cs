using System;
using System.Diagnostics;
using System.IO;
using Xunit;

// Runs InstallRepair.exe from its start under Mono, with a registry folder of its own (MONO_REGISTRY_PATH)
// and the recording stand-ins of stubs/programs first on PATH.
public class InstallRepairTests : IDisposable
{
    /// <summary>
    /// xUnit builds a new instance for each test, so each test gets a folder with a new GUID name.
    /// </summary>
    readonly string dir = Path.Combine(Path.GetTempPath(), "ir-" + Guid.NewGuid().ToString("N"));
    string Log => Path.Combine(dir, "programs.log");
    string RepairLog => Path.Combine(dir, "InstallRepairLog.txt");

    public InstallRepairTests() { Directory.CreateDirectory(dir); }
    public void Dispose() { Directory.Delete(dir, true); }

    // Writes an Uninstall entry in Mono's registry format (a values.xml per key, key names lower-cased).
    void Entry(string key, params string[] nameValues)
    {
        // Calling Entry again for the same key rewrites values.xml and drops any value not given
        // again; the tests use this to remove InstallSource or UninstallString. Each name is
        // paired with the value after it, so an odd count throws IndexOutOfRangeException.
        var k = Path.Combine(dir, "reg", "LocalMachine", "software", "wow6432node", "microsoft", "windows",
            "currentversion", "uninstall", key.ToLowerInvariant());
        Directory.CreateDirectory(k);
        var xml = "<values>";
        for (int i = 0; i < nameValues.Length; i += 2)
            xml += $"<value name=\"{nameValues[i]}\" type=\"string\">{System.Security.SecurityElement.Escape(nameValues[i + 1])}</value>";
        File.WriteAllText(Path.Combine(k, "values.xml"), xml + "</values>");
    }

    static string Programs
    {
        get
        {
            // Walks up from the test binary's folder until one holds stubs/programs; with no such
            // folder above it, GetDirectoryName ends in null and Path.Combine throws.
            var root = AppContext.BaseDirectory;
            while (!Directory.Exists(Path.Combine(root, "stubs", "programs"))) root = Path.GetDirectoryName(root);
            return Path.Combine(root, "stubs", "programs");
        }
    }

    string[] Run(params string[] args)
    {
        // Runs the assembly that holds InstallRepair.Logger under mono, with each argument wrapped
        // in quotes so that names with spaces stay whole.
        var psi = new ProcessStartInfo("mono", "\"" + typeof(InstallRepair.Logger).Assembly.Location + "\" " +
            string.Join(" ", Array.ConvertAll(args, a => "\"" + a + "\""))) { UseShellExecute = false };
        psi.EnvironmentVariables["MONO_REGISTRY_PATH"] = Path.Combine(dir, "reg");
        psi.EnvironmentVariables["PATH"] = Programs + ":" + Environment.GetEnvironmentVariable("PATH");
        psi.EnvironmentVariables["ALDETRA_PROGRAM_LOG"] = Log;
        // Points the program's temp path at this test's folder, which is where RepairLog expects
        // InstallRepairLog.txt.
        psi.EnvironmentVariables["TMPDIR"] = dir + "/";
        // Exit code 0 is required even for runs that end in a logged error.
        using (var p = Process.Start(psi)) { p.WaitForExit(); Assert.Equal(0, p.ExitCode); }
        return File.Exists(Log) ? File.ReadAllLines(Log) : new string[0];
    }

    [Fact]
    public void RepairUninstallsAndReinstallsTheMatchingVersion()
    {
        var src = Path.Combine(dir, "pkg") + "/";
        Directory.CreateDirectory(src);
        Entry("{A1}", "DisplayName", "Other 2022", "DisplayVersion", "1.0", "InstallSource", "/nowhere/");
        Entry("{B2}", "DisplayName", "WebView 2022", "DisplayVersion", "1.2.3", "InstallSource", src);
        // The expected msi name follows the case of the name argument, not of DisplayName.
        Assert.Equal(new[] { $"msiexec [/x] [{src}webview 2022.msi] [/passive]", $"msiexec [/i] [{src}webview 2022.msi] [/passive]" },
            Run("repair", "webview", "1.2.3"));
        Assert.Contains("Repair finished succesfully", File.ReadAllText(RepairLog));
        File.Delete(Log);
        // A fourth argument of 1 drops /passive from both commands.
        Assert.Equal(new[] { $"msiexec [/x] [{src}WebView 2022.msi]", $"msiexec [/i] [{src}WebView 2022.msi]" },
            Run("REPAIR", "WebView", "1.2.3", "1"));
        File.Delete(Log);
        Entry("{B2}", "DisplayName", "WebView 2022", "DisplayVersion", "1.2.3");
        // Without an InstallSource value, nothing is run.
        Assert.Empty(Run("REPAIR", "WebView", "1.2.3"));
    }

    [Fact]
    public void RepairOfAnotherVersionIsLoggedAsNotFound()
    {
        Entry("{B2}", "DisplayName", "WebView 2022", "DisplayVersion", "1.2.3", "InstallSource", dir);
        Assert.Empty(Run("REPAIR", "WebView", "9.9"));
        Assert.Contains("Product version not found", File.ReadAllText(RepairLog));
    }

    [Fact]
    public void UninstallOfAnMsiEntryRunsMsiExecThroughCmd()
    {
        Entry("{C3}", "DisplayName", "Suite Address Manager", "UninstallString", "MsiExec.exe /I{1234-5678}");
        // "-" fills the version position so that the fourth argument 1 gives /qn instead of
        // /passive; the /I of the stored string becomes /X.
        Assert.Equal(new[] { "cmd.exe [/C] [MsiExec.exe] [/X{1234-5678}] [/qn]" }, Run("UNINSTALL", "Address", "-", "1"));
        File.Delete(Log);
        Assert.Equal(new[] { "cmd.exe [/C] [MsiExec.exe] [/X{1234-5678}] [/passive]" }, Run("UNINSTALL", "Address"));
        File.Delete(Log);
        Entry("{C3}", "DisplayName", "Suite Address Manager");
        Assert.Empty(Run("UNINSTALL", "Address"));
        Assert.Contains("Uninstall string is empty", File.ReadAllText(RepairLog));
    }

    [Fact]
    public void UninstallOfAnInnoSetupEntryRunsItsUninstaller()
    {
        var unins = Path.Combine(dir, "unins000.exe");
        File.Copy(Path.Combine(Programs, "stand-in.sh"), unins);
        Process.Start("chmod", "+x \"" + unins + "\"").WaitForExit();
        Entry("{D4}", "DisplayName", "Viewer", "UninstallString", "\"" + unins + "\"");
        Assert.Equal(new[] { "unins000.exe [/VERYSILENT]" }, Run("UNINSTALL", "Viewer", "-", "1"));
        File.Delete(Log);
        Assert.Equal(new[] { "unins000.exe [/SILENT]" }, Run("UNINSTALL", "Viewer"));
    }

    [Fact]
    public void NoArgumentsAndAnUnknownActionAreLogged()
    {
        // With no arguments, the program still exits with 0 and only logs the problem.
        Assert.Empty(Run());
        Assert.Contains("Parameters not found", File.ReadAllText(RepairLog));
        Assert.Empty(Run("INSTALL", "Viewer"));
        Assert.Contains("not Repair or Uninstall", File.ReadAllText(RepairLog));
    }
}
