/*
 * Checks that a setting written through UserSettings.Win survives into a later instance through
 * userSettings.xml in the Windows Forms user data folder. It also checks that an instance
 * abandoned without saving leaves nothing that breaks the next one.
 */
using System;
using System.IO;
using FENRIZA.AppServices.Utility;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class UserSettingsTests
    {
        [Fact]
        public void Win_user_settings_are_kept_in_the_user_data_folder()
        {
            string file = System.Windows.Forms.Application.UserAppDataPath + "\\userSettings.xml";
            // File.Delete does not throw when the file is missing, so each run starts with no
            // settings file whether or not an earlier run left one behind.
            File.Delete(file);
            try
            {
                using (UserSettings.Win settings = new UserSettings.Win())
                {
                    // With no file yet, the supplied default comes back.
                    Assert.Equal("Civic", settings.GetSetting("Theme", "Civic"));
                    settings.SaveSetting("Theme", "Pioneer");
                }
                using (UserSettings.Win settings = new UserSettings.Win())
                    Assert.Equal("Pioneer", settings.GetSetting("Theme", "Civic"));
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void Win_user_settings_file_of_a_first_run_is_read_on_the_next()
        {
            string file = System.Windows.Forms.Application.UserAppDataPath + "\\userSettings.xml";
            File.Delete(file);
            try
            {
                new UserSettings.Win();     // a first run that ends without Save or Dispose
                using (UserSettings.Win settings = new UserSettings.Win())
                    Assert.Equal("Civic", settings.GetSetting("Theme", "Civic"));
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
