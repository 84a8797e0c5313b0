// Seed step of the start script (run by Mono's `csharp` with -r:FENRIZA.AppServices.dll): writes the SQL
// connection values that 050's QuaroToServicesSettingRepository reads from HKLM\SOFTWARE\CyvoTra\<subkey>
// (Mono keeps HKLM in /etc/mono/registry), encrypted with FENRIZA.AppServices' SymmetricEncryption as it expects.
// Values come from the environment: SEED_SUBKEY, SEED_MODE (Live/Test), COURT_SQL_SERVER (default 127.0.0.1),
// COURT_SQL_DATABASE (default Court), COURT_SQL_USER (default sa), COURT_SQL_PASSWORD (must be set).
System.Func<string, string, string> Env = (name, dflt) => { var v = System.Environment.GetEnvironmentVariable(name); return string.IsNullOrEmpty(v) ? dflt : v; };
var subKey = Env("SEED_SUBKEY", "Benchmark Services");
var mode = string.Equals(Env("SEED_MODE", "Test"), "Live", System.StringComparison.OrdinalIgnoreCase) ? "Live" : "Test";
var password = Env("COURT_SQL_PASSWORD", "");
if (password == "") { System.Console.Error.WriteLine("seed-registry: COURT_SQL_PASSWORD is not set"); System.Environment.Exit(1); }
var key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\\CyvoTra\\" + subKey);
key.SetValue(mode + ".ServerName", FENRIZA.AppServices.Encryption.SymmetricEncryption.Encrypt(Env("COURT_SQL_SERVER", "127.0.0.1")));
key.SetValue(mode + ".DatabaseName", FENRIZA.AppServices.Encryption.SymmetricEncryption.Encrypt(Env("COURT_SQL_DATABASE", "Court")));
key.SetValue(mode + ".UserName", FENRIZA.AppServices.Encryption.SymmetricEncryption.Encrypt(Env("COURT_SQL_USER", "sa")));
key.SetValue(mode + ".Password", FENRIZA.AppServices.Encryption.SymmetricEncryption.Encrypt(password));
key.Close();
System.Console.WriteLine("seed-registry: HKLM\\SOFTWARE\\CyvoTra\\" + subKey + " (" + mode + ") written");
