/*
 * Tests the service's start-up by calling its non-public OnStart and reading its private fields
 * through reflection, with the working directory pointed at a fresh temp folder. Each test writes,
 * or leaves out, the settings file in that folder before starting. The cases cover three outcomes:
 * a valid file yields a running timer and connection details, a file with another root element
 * leaves the timer unset, and no file at all makes OnStart throw. The constructor and Dispose wrap
 * every test, so each one starts from an empty folder and the previous working directory is put
 * back afterwards.
 */
using System;
using System.IO;
using System.Reflection;
using System.Timers;
using RenreTia.Core;
using Xunit;

namespace RenreTia.Tests
{
    /// <summary>
    /// 042's OnStart: the settings file RenreTiaService.xml (read from the folder the service starts in under Mono,
    /// where the exe path has no backslash) gives the connection, the settings group and the timer that runs the
    /// auction passes.
    /// </summary>
    public class ServiceStartTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own uniquely named
        /// folder and none can see another's settings file.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "renretia-svc-" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Captured at construction, before the constructor changes it, so Dispose can put it back.
        /// </summary>
        private readonly string _oldDirectory = Environment.CurrentDirectory;

        public ServiceStartTests()
        {
            Directory.CreateDirectory(_folder);
            // The service finds its settings file relative to the working directory, so this makes
            // the file written into _folder the one it reads.
            Environment.CurrentDirectory = _folder;
        }

        public void Dispose()
        {
            // Restored before the delete so later tests in the same process do not resolve
            // relative paths into a removed folder.
            Environment.CurrentDirectory = _oldDirectory;
            // An IOException here, for example from a file still held open, is swallowed so
            // cleanup cannot fail a test whose assertions passed.
            try { Directory.Delete(_folder, true); } catch (IOException) { }
        }

        private static T Field<T>(svcRenreTia service, string name)
        {
            // Type.GetField returns null for an unknown name, so a renamed field shows up here as
            // a NullReferenceException rather than a clear message.
            return (T)typeof(svcRenreTia).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(service);
        }

        private static void Start(svcRenreTia service)
        {
            // MethodInfo.Invoke wraps anything OnStart throws in a TargetInvocationException; the
            // missing-file test unwraps it through InnerException.
            typeof(svcRenreTia).GetMethod("OnStart", BindingFlags.NonPublic | BindingFlags.Instance)
                               .Invoke(service, new object[] { new string[0] });
        }

        [Fact]
        public void OnStart_ReadsTheSettingsFileAndStartsTheTimerInMinutes()
        {
            File.WriteAllText(Path.Combine(_folder, "RenreTiaService.xml"),
                "<Startup><ServiceName>RenreTia</ServiceName><SettingGroup>BAY</SettingGroup><Interval>5</Interval>" +
                "<ConnectionString>Data Source=127.0.0.1,1;Initial Catalog=Court</ConnectionString></Startup>");

            using (svcRenreTia service = new svcRenreTia())
            {
                Start(service);
                Timer timer = Field<Timer>(service, "_timer");
                try
                {
                    Assert.True(timer.Enabled);
                    // Interval is given in minutes: 5 minutes × 60 seconds × 1000 gives the
                    // timer's 300000 milliseconds.
                    Assert.Equal(300000, timer.Interval);
                    ConnectionInfo info = Field<ConnectionInfo>(service, "info");
                    Assert.Equal("Data Source=127.0.0.1,1;Initial Catalog=Court", info.ConnectionString);
                    Assert.Equal("BAY", info.SettingsGroup);
                }
                finally
                {
                    // The timer has been started, so it is disposed to stop it raising Elapsed
                    // during later tests.
                    timer.Dispose();
                }
            }
        }

        [Fact]
        public void OnStart_ASettingsFileWithAnotherRootLeavesTheServiceIdle()
        {
            // Same file name but a different root element; OnStart must return without throwing
            // and leave _timer null.
            File.WriteAllText(Path.Combine(_folder, "RenreTiaService.xml"), "<Settings><Interval>5</Interval></Settings>");

            using (svcRenreTia service = new svcRenreTia())
            {
                Start(service);
                Assert.Null(Field<Timer>(service, "_timer"));
            }
        }

        [Fact]
        public void OnStart_WithoutTheSettingsFileFailsNamingIt()
        {
            using (svcRenreTia service = new svcRenreTia())
            {
                TargetInvocationException ex = Assert.Throws<TargetInvocationException>(() => Start(service));
                Assert.IsType<ApplicationException>(ex.InnerException);
                // The message must end with the file name, so whatever comes before it (such as
                // the folder) can change without breaking this check.
                Assert.EndsWith("RenreTiaService.xml", ex.InnerException.Message);
            }
        }
    }
}
