/*
 * Hands out NLog loggers by name, first giving NLog a file configuration of its own when none has
 * been loaded. The lock makes the null check and the assignment one step, so threads asking for
 * their first loggers at once install only one configuration.
 */
using NLog;
using NLog.Config;
using NLog.Targets;

namespace welsarel.utils
{
    /// <summary>
    /// NLog loggers; without an NLog.config the log goes to logs/yyyy-MM-dd.log beside the
    /// program.
    /// </summary>
    public class TLogger
    {
        private static object _lock = new object();

        public static Logger getLogger(string name)
        {
            lock (_lock)
            {
                if (LogManager.Configuration == null)
                {
                    LoggingConfiguration config = new LoggingConfiguration();
                    FileTarget file = new FileTarget("file")
                    {
                        FileName = "${basedir}/logs/${shortdate}.log",
                        Layout = "${longdate} ${level:uppercase=true} ${logger}: ${message}"
                    };
                    // Info through Fatal reach the file; Debug and Trace are dropped.
                    config.AddRule(LogLevel.Info, LogLevel.Fatal, file);
                    LogManager.Configuration = config;
                }
            }
            return LogManager.GetLogger(name);
        }
    }
}
