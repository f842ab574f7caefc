using System;

namespace welsarel.utils
{
    /// <summary>
    /// Time stamps are milliseconds since 1970-01-01 UTC; local times convert both ways.
    /// </summary>
    public class Utils
    {
        private static readonly DateTime EPOCH = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);

        public static DateTime dateTime(long timeStamp)
        {
            return EPOCH.AddMilliseconds(timeStamp).ToLocalTime();
        }

        public static long timeStamp(DateTime dateTime)
        {
            return (long)(dateTime.ToUniversalTime() - EPOCH).TotalMilliseconds;
        }
    }
}
