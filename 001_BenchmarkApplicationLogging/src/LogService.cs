/*
 * Wraps a log4net logger whose output file is chosen per caller. The constructor loads log4net's
 * XML configuration once per process through a static flag. Configure then points the repository's
 * first appender at a file named with the date and the given id, inside the folder from the
 * Logging setting. Logger hands back the logger for writes, so Configure should run before
 * logging.
 */
using System;
using System.IO;
using System.Configuration;
using System.Xml.Serialization;
using log4net;
using log4net.Config;
using System.Security;
using System.Security.Permissions;

namespace Benchmark.Application.Logging
{
    public class LogService : ILogService
    {
        private ILog logger;
        private static bool isConfigured = false;

        public int Id { get; private set; }

        public LogService()
        {
            // isConfigured is shared, so only the first instance loads the configuration.
            logger = LogManager.GetLogger(typeof(LogService));
            if (!isConfigured)
            {
                XmlConfigurator.Configure();
                isConfigured = true;
            }
        }

        public void Configure(object uniqueId)
        {
            string folderName = ConfigurationManager.AppSettings["Logging"];
            if (!Directory.Exists(folderName))
                Directory.CreateDirectory(folderName);

            // The month, day and year are joined without padding or separators, then an underscore
            // and the id's ToString text follow.
            string fileName = string.Format("{0}{1}{2}_{3}.log",
                DateTime.Now.Month, DateTime.Now.Day, DateTime.Now.Year, uniqueId.ToString());
            string filePath = System.IO.Path.Combine(folderName, fileName);
            {
                log4net.GlobalContext.Properties["ApplicationName"] = GetType().Assembly.GetName().Name;
                log4net.Appender.FileAppender fileAppender = 
                    ((log4net.Appender.FileAppender)LogManager.GetRepository().GetAppenders()[0]);
                fileAppender.File = filePath;

                // The new File value only takes effect once ActivateOptions reopens the appender.
                fileAppender.ActivateOptions();
            }
        }

        public ILog Logger()
        {
            return logger;
        }
    }

    public enum EntryType
    {
        INFO,
        ERROR,
        DEBUG,
        FATAL,
        WARNING
    }
}
