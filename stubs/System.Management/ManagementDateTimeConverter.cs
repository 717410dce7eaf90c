// Stands in for System.Management.ManagementDateTimeConverter: WMI (DMTF) date-time strings
// "yyyyMMddHHmmss.ffffff+UUU" (UUU = minutes from UTC) to DateTime (and, for the providers, back).
using System.Globalization;

namespace System.Management
{
    public static class ManagementDateTimeConverter
    {
        public static DateTime ToDateTime(string dmtfDate)
        {
            // A date field of asterisks, which System.Management reads as unspecified, throws
            // FormatException here from ParseExact or Parse.
            if (dmtfDate == null || dmtfDate.Length != 25 || (dmtfDate[21] != '+' && dmtfDate[21] != '-'))
                throw new ArgumentOutOfRangeException(nameof(dmtfDate));
            DateTime stamp = DateTime.ParseExact(dmtfDate.Substring(0, 14), "yyyyMMddHHmmss", CultureInfo.InvariantCulture);
            stamp = stamp.AddTicks(long.Parse(dmtfDate.Substring(15, 6), CultureInfo.InvariantCulture) * 10);
            int offset = int.Parse(dmtfDate.Substring(22, 3), CultureInfo.InvariantCulture) * (dmtfDate[21] == '-' ? -1 : 1);
            return DateTime.SpecifyKind(stamp.AddMinutes(-offset), DateTimeKind.Utc).ToLocalTime();
        }

        /// <summary>
        /// Internal here, public in System.Management.
        /// </summary>
        internal static string ToDmtfDateTime(DateTime date)
        {
            DateTime local = date.Kind == DateTimeKind.Utc ? date.ToLocalTime() : date;
            int offset = (int)TimeZoneInfo.Local.GetUtcOffset(local).TotalMinutes;
            long micro = (local.Ticks % TimeSpan.TicksPerSecond) / 10;
            return local.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) + "." + micro.ToString("000000", CultureInfo.InvariantCulture)
                + (offset < 0 ? "-" : "+") + Math.Abs(offset).ToString("000", CultureInfo.InvariantCulture);
        }
    }
}
