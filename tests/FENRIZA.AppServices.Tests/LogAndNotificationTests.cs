/*
 * Checks the event-log writer and the message notifications. The log test points Mono's event log
 * at a temporary folder and saves a tiny executable assembly there. It runs that assembly in a new
 * AppDomain so the domain has an entry assembly, writes the entry from inside that domain, and
 * then reads the log files back. The finally block unloads the domain, restores the variable and
 * deletes the folder. The notification test checks the argument errors and that a queue path list
 * of HTTP addresses goes through without an exception.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Reflection.Emit;
using FENRIZA.AppServices.Notifications;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class LogAndNotificationTests
    {
        /// <summary>
        /// EventLog names its source after the entry assembly, which a service has and a test
        /// domain does not: the entry is written from a domain that ran a small emitted program.
        /// </summary>
        [Fact]
        public void Event_log_entry_is_written_under_the_entry_assembly_source()
        {
            // Mono keeps the event log in files under MONO_EVENTLOG_TYPE=local:<folder>
            string dir = Path.Combine(Path.GetTempPath(), "appservices-evl-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            // Kept so the finally block can put back the earlier value, including null when none
            // was set.
            string previous = Environment.GetEnvironmentVariable("MONO_EVENTLOG_TYPE");
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" + dir);
            AppDomain domain = null;
            try
            {
                AssemblyName name = new AssemblyName("CourtEventHost");
                // The dynamic assembly is saved into the same temporary folder that the finally
                // block deletes.
                AssemblyBuilder builder = AppDomain.CurrentDomain.DefineDynamicAssembly(name, AssemblyBuilderAccess.Save, dir);
                ModuleBuilder module = builder.DefineDynamicModule("CourtEventHost", "CourtEventHost.exe");
                TypeBuilder program = module.DefineType("Program", TypeAttributes.Public);
                MethodBuilder main = program.DefineMethod("Main", MethodAttributes.Public | MethodAttributes.Static, typeof(void), Type.EmptyTypes);
                // Main only returns; running it is enough to give the new domain an entry
                // assembly.
                main.GetILGenerator().Emit(OpCodes.Ret);
                program.CreateType();
                builder.SetEntryPoint(main);
                builder.Save("CourtEventHost.exe");

                // Reusing the current setup lets the new domain load the test assembly and the
                // library it calls back into.
                domain = AppDomain.CreateDomain("CourtEventHost", null, AppDomain.CurrentDomain.SetupInformation);
                domain.ExecuteAssembly(Path.Combine(dir, "CourtEventHost.exe"));
                // DoCallBack needs a static method. WriteEntry runs inside the new domain, where
                // the entry assembly is the emitted program.
                domain.DoCallBack(WriteEntry);

                // The source is named after the emitted assembly, not the test runner.
                Assert.True(System.Diagnostics.EventLog.SourceExists("CourtEventHost"));
                // With the local store, entries of the Application log are read back from the
                // *.log files in a folder named after that log.
                string entries = string.Join("\n", Directory.GetFiles(Path.Combine(dir, "Application"), "*.log").Select(File.ReadAllText));
                Assert.Contains("Citation import finished", entries);
            }
            finally
            {
                // The domain is unloaded before the folder holding the executable it ran is
                // deleted.
                if (domain != null)
                    AppDomain.Unload(domain);
                Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", previous);
                Directory.Delete(dir, true);
            }
        }

        private static void WriteEntry()
        {
            FENRIZA.AppServices.Logs.EventLog.WriteEntry("Citation import finished", EventLogEntryType.Information);
        }

        [Fact]
        public void Notifications_need_a_queue_path_and_skip_http_directives()
        {
            NotificationMessage message = new NotificationMessage("CaseFiled", "BMCMS", 42);
            // An empty queue path is rejected, and the message names the event in brackets.
            ArgumentException ex = Assert.Throws<ArgumentException>(() => MsgEvent.Send("CaseFiled", "", message));
            Assert.Contains("[CaseFiled] doesn't have a destination QueuePath", ex.Message);
            // The overload with a null event name and an empty path is rejected too.
            Assert.Throws<ArgumentException>(() => MsgEvent.Send(null, false, 0, "", message));
            // an HTTP queue path is not sent to (the list is split on commas, empty names skipped)
            MsgEvent.Send("CaseFiled", false, 60, "HTTP://127.0.0.1/msmq/court,,http://127.0.0.1/msmq/clerk", message);
        }
    }
}
