/*
 * Repairs or uninstalls an installed product listed under the registry's Uninstall key, driven by
 * command-line arguments: action, product name, optional version and optional mode flag. Main
 * parses the arguments, picks the Uninstall key path and uses SearchKey to read values from the
 * matching product subkey. For REPAIR it checks DisplayVersion against the requested version,
 * reads InstallSource, then runs msiexec twice through Repair: removal first, then install from
 * the same MSI. For UNINSTALL it reads UninstallString and hands it to Uninstall, which runs it
 * with silent switches for MSI or Inno Setup uninstallers. Every step is logged through Logger,
 * and exceptions inside Repair and Uninstall are logged rather than rethrown.
 */
using System;
using System.IO;
using System.Diagnostics;
using Microsoft.Win32;
using System.Text;

namespace InstallRepair
{
    class Program
    {
        static void Main(string[] args)
        {
            // Starting program
            Logger.WriteLog("Starting InstallRepair.");
            // No parameters - exit
            if (args.Length == 0) {
                Logger.WriteLog("Parameters not found, exiting program.");
                return;
            }
            Logger.WriteLog("Collecting data...");
            // Get and check action from parameter
            string action = args[0].ToString().ToUpper();
            Logger.WriteLog("Parameter1 is " + action);

            // Get but do not check product name from parameter
            string productName = args[1].ToString();
            Logger.WriteLog("Parameter2 is " + productName);

            // Set repairMode
            int repairMode = 0;

            // Get registry locations from OS architecture
            string regLocation = @"SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall";
            // Stays as this text when the third argument is missing or "-", so the REPAIR branch
            // then proceeds only if the registry's DisplayVersion is exactly "Not defined".
            string productVersion = "Not defined";

            // Chooses the Uninstall key path under HKEY_LOCAL_MACHINE that every SearchKey call
            // below reads.
            if(Environment.Is64BitOperatingSystem) {
                regLocation = @"SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\Uninstall";
                Logger.WriteLog("64bit system detected.");
            } else {
                regLocation = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall";
                Logger.WriteLog("System detected as 32bit.");
            }

            // Get product version from parameter
            if(args.Length > 2 && args[2] != null) {
                Logger.WriteLog("Parameter3 is " + args[2].ToString());
                // A dash lets a caller skip the version while still passing a fourth argument for
                // the mode.
                if(args[2] != "-") {
                    productVersion = args[2].ToString();
                }
            }

            // Get and check repair mode from parameter
            if(args.Length > 3 && args[3] != null) {
                string mode;
                mode = args[3].ToString();
                Logger.WriteLog("Parameter4 is " + mode);
                // Any value other than "1", such as "0" or "2", leaves repairMode at 0, so the
                // parse here only ever yields 1.
                if(mode == "1") { 
                    repairMode = Int32.Parse(mode);
                }
            }

            Logger.WriteLog("Product name: " + productName);
            
            if(action == "REPAIR") {
                Logger.WriteLog("Program called because of: " + productName + " - " + action);

                // Temporary solution for the Microsoft Edge Webview 2 naming convention.
                productName = productName + " 2022";

                Logger.WriteLog("Product version: " + productVersion);
                Logger.WriteLog("Looking for installed instance...");
                // Exact, case-insensitive DisplayName match (repair = true); with " 2022"
                // appended, a product argument "Foo" looks for a subkey named "Foo 2022". The
                // returned DisplayVersion must then equal productVersion exactly, case included.
                if(SearchKey(true, regLocation, "DisplayName", productName, "DisplayVersion") == productVersion) {
                    Logger.WriteLog("Product version - " + productVersion + " - found.");
                    Logger.WriteLog("Looking for MSI location...");
                    // InstallSource of the same subkey is the folder expected to hold the MSI,
                    // named after the product, e.g. "Foo 2022.msi".
                    string sourcePath = SearchKey(true, regLocation, "DisplayName", productName, "InstallSource");
                    string installerPath = Path.Combine(sourcePath, productName + ".msi");
                    Logger.WriteLog(installerPath);
                    Logger.WriteLog("Product version and MSI location found. Starting repair...");
                    Logger.WriteLog("Uninstalling version " + productVersion + "...");
                    // Removal runs before reinstall and both use the same MSI; each Repair call
                    // waits for msiexec to exit, so the two steps never overlap.
                    Repair(sourcePath, installerPath, false, repairMode);
                    Logger.WriteLog("Reinstalling version " + productVersion + "...");
                    Repair(sourcePath, installerPath, true, repairMode);

                    // Logged whether or not msiexec succeeded, since Repair reports neither exit
                    // codes nor errors back to Main.
                    Logger.WriteLog("Repair finished succesfully, exiting program.");
                } else {
                    Logger.WriteLog("Product version not found. Exiting program.");
                }
            } else if(action == "UNINSTALL") {
                Logger.WriteLog("Program called because of: " + productName + " - " + action);
                // Substring, case-insensitive match here (repair = false), so "Foo" also matches
                // "Foo 2022"; the first matching subkey in enumeration order wins.
                string uninstString = SearchKey(false, regLocation, "DisplayName", productName, "UninstallString");
                // Empty means no DisplayName matched or the matching subkey had no
                // UninstallString.
                if(uninstString != string.Empty) {
                    Logger.WriteLog("Uninstall string is " + uninstString);
                    Uninstall(uninstString, repairMode);
                } else {
                    Logger.WriteLog("Uninstall string is empty...");
                }
            } else {
                Logger.WriteLog("Program parameter incorrect, not Repair or Uninstall...");
            }
        }

        // uses regLocation, data, uninsKeyName
        private static string SearchAndDeleteRegKeys(string productName, string regLocation, string data, string valueToFind)
        {
            // Opens the Uninstall key writable so subkeys can be deleted; the loop targets every
            // subkey whose data value contains valueToFind and whose UninstallString mentions
            // MsiExec.exe, and productName is returned unchanged whatever happens.
            RegistryKey uninstallKey = Registry.LocalMachine.OpenSubKey(regLocation, true);
            Logger.WriteLog("uninstallKey is " + uninstallKey.ToString());
            string[] productKeys = uninstallKey.GetSubKeyNames();
            string buildName = "";

                try
                {
                    Logger.WriteLog("Looping through all programs in Uninstall");
                    foreach (string productKey in productKeys)
                    {
                        RegistryKey buildKey = uninstallKey.OpenSubKey(productKey, true);
                        Logger.WriteLog("Current program is " + buildKey.ToString());
                        // Both tests are case-sensitive Contains checks; a value missing from the
                        // subkey reads as an empty string and fails them.
                        if (buildKey.GetValue(data, string.Empty).ToString().Contains(valueToFind) && buildKey.GetValue("UninstallString", string.Empty).ToString().Contains("MsiExec.exe"))
                        {
                            buildName = buildKey.GetValue(data, string.Empty).ToString();
                            Logger.WriteLog("Instance of " + buildName + " still found. Trying to clean up registry...");
                            Logger.WriteLog("Trying to delete " + buildKey.ToString());
                            uninstallKey.DeleteSubKeyTree(buildKey.ToString());
                        }
                    }
                } catch (Exception ex) {
                    // Any exception ends the whole loop, so later subkeys are not examined; the
                    // error is only logged.
                    Logger.WriteLog(ex.Message);
                    Logger.WriteLog(ex.ToString());
                }
                return productName;
        }

        // uses regLocation, data, uninsKeyName
        private static string SearchKey(bool repair, string regLocation, string data, string valueToFind, string uninsKeyName)
        {
            // Returns the uninsKeyName value from the first subkey whose data value matches
            // valueToFind, or an empty string when nothing matches or there are no subkeys; repair
            // selects exact equality, otherwise containment, both ignoring case.
            RegistryKey uninstallKeys = Registry.LocalMachine.OpenSubKey(regLocation);
            string[] productKeys = uninstallKeys.GetSubKeyNames();
            string aval;
            string result = "";

            if (repair) {
                foreach (string productKey in productKeys)
                {
                    Logger.WriteLog("Opening Registry keys...");
                    RegistryKey productKeyFromList = uninstallKeys.OpenSubKey(productKey);
                    // Exact comparison: "Foo 2022" matches "foo 2022" but not "Foo 2022 Runtime".
                    if (String.Equals(valueToFind, productKeyFromList.GetValue(data, string.Empty).ToString(), StringComparison.CurrentCultureIgnoreCase))
                    {
                        string aux = productKeyFromList.GetValue(data, string.Empty).ToString();
                        Logger.WriteLog("Matching data found, returning...");
                        Logger.WriteLog("Value is " + aux);
                        result = productKeyFromList.GetValue(uninsKeyName, string.Empty).ToString();
                        // Breaking keeps the match's value; without it a later non-matching subkey
                        // would reset result to empty.
                        break;
                    } else {
                        Logger.WriteLog("No matching Registry key found...");
                        result = string.Empty;
                    }
                }
            } else {
                foreach (string productKey in productKeys)
                    {
                        Logger.WriteLog("Opening Registry keys...");
                        RegistryKey productKeyFromList = uninstallKeys.OpenSubKey(productKey);
                        aval = productKeyFromList.GetValue(data, string.Empty).ToString();
                        // IndexOf >= 0 is a containment test; an empty valueToFind would match the
                        // first subkey.
                        if (aval.IndexOf(valueToFind, StringComparison.CurrentCultureIgnoreCase) >= 0)
                        {
                            Logger.WriteLog("Matching data found, returning...");
                            Logger.WriteLog("Value is " + aval);
                            result = productKeyFromList.GetValue(uninsKeyName, string.Empty).ToString();
                            break;
                        } else {
                            Logger.WriteLog("No matching Registry key found...");
                            result = string.Empty;
                        }
                    }
            }
            return result;
        }

        // uses repairMode
        private static void Uninstall(string uninstallString, int repairMode)
        {
            // Only strings containing MsiExec or unins000.exe are handled; any other uninstall
            // string falls through both branches and nothing is run.
            try
            {
                string param;
                Logger.WriteLog("Determining installation method...");
                Logger.WriteLog("Calling " + uninstallString);
                // Inno Setup silent uninstall mode is different from 'qn' InstallShield silent uninstall mode
                if(uninstallString.Contains("MsiExec")) {
                    Logger.WriteLog("InstallShield installation detected...");
                    var parts = new StringBuilder(uninstallString);
                    // Index 13 is the switch letter when the string starts with "MsiExec.exe /I",
                    // so "MsiExec.exe /I{product code}" becomes "MsiExec.exe /X{product code}",
                    // the msiexec uninstall switch.
                    parts[13] = 'X';
                    uninstallString = parts.ToString();
                    // Mode 1 uses /qn for no UI, otherwise /passive shows progress only; cmd.exe
                    // /C runs the registry string as a command line.
                    if (repairMode == 1) {
                        param = "/C " + uninstallString + " /qn";
                    } else {
                        param = "/C " + uninstallString + " /passive";
                    }
                    
                    Logger.WriteLog("UninstallString is " + param);
                    Logger.WriteLog("Initializing uninstall...");
                    Process process = new Process();
                    ProcessStartInfo startInfo = new ProcessStartInfo();
                    startInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    startInfo.FileName = "cmd.exe";
                    startInfo.Arguments = param;
                    process.StartInfo = startInfo;
                    process.Start();
                    process.WaitForExit(); 
                    // The exit code is only logged; Main never sees it.
                    int exitCode = process.ExitCode;
                    Logger.WriteLog(string.Format("Result is {0}", exitCode));
                }
                // Inno Install Uninstaller hack
                else if(uninstallString.Contains("unins000.exe")) {
                    Logger.WriteLog("Inno Setup installation detected...");
                    uninstallString = uninstallString.Replace('"',' ').Trim();
                    if (repairMode == 1) {
                        // /VERYSILENT also hides the uninstaller's progress window, while /SILENT
                        // shows it.
                        param = "/VERYSILENT";
                    } else {
                        param = "/SILENT";
                    }

                    Logger.WriteLog("UninstallString is " + param);
                    Logger.WriteLog("Initializing uninstall...");
                    Process process = new Process();
                    ProcessStartInfo startInfo = new ProcessStartInfo();
                    startInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    startInfo.FileName = uninstallString;
                    startInfo.Arguments = param;
                    process.StartInfo = startInfo;
                    process.Start();
                    process.WaitForExit();
                    int exitCode = process.ExitCode;
                    Logger.WriteLog(string.Format("Result is {0}", exitCode));
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, so Main carries on and ends normally.
                Logger.WriteLog(ex.Message);
                Logger.WriteLog("An error has occured, exiting program...");
                return;
            }
        }

        /// <summary>
        /// Runs msiexec once against installerPath: direction true installs with /i, false removes
        /// with /x.
        /// </summary>
        private static void Repair(string sourcePath, string installerPath, bool direction, int repairMode)
        {
            // Doing this to keep single Repair method.
            char xParam;
            if (direction) {
                xParam = 'i';
            } else {
                 xParam = 'x';    
            }

            string passiveParam;
            // Mode 1 passes no UI switch, so msiexec shows its full interface; otherwise /passive
            // shows progress only.
            if (repairMode == 1) {
                passiveParam = "";
            } else {
                passiveParam = "/passive";
            }

            try
            {
                Process process = new Process()
                {
                    StartInfo =
                    {
                        FileName = "msiexec",
                        WorkingDirectory = sourcePath
                    }
                };
                // This changes the current directory of the whole process, not just the child's
                // working directory.
                Directory.SetCurrentDirectory(sourcePath);
                // Example: direction false and repairMode 0 give /x "<source>\Foo 2022.msi"
                // /passive; the quotes keep a path with spaces as one argument.
                string param = $@"/{xParam} ""{installerPath}"" {passiveParam}";
                process.StartInfo.Arguments = param;
                process.Start();
                // Waiting keeps the install from starting while the removal still runs; the exit
                // code is not checked, so "Process successful." only means msiexec started and
                // ended.
                process.WaitForExit();
                Logger.WriteLog("Process successful.");
            }
            catch (Exception ex)
            {
                // A missing or empty sourcePath makes SetCurrentDirectory throw, and the error is
                // only logged; the next Repair call in Main still runs.
                Logger.WriteLog(ex.Message);
                Logger.WriteLog("An error has occured, exiting program...");
                return;
            }
        }
    }
}
