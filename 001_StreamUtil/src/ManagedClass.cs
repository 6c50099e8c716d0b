/*
 * Converts a clock time held as an integer such as 1100 into "11:00" or "11:00 A.M." text. It also
 * swaps CRLF pairs for a lone carriage return and back. The three methods share no state and need
 * no call order.
 */
using System;

namespace StreamUtil {
    public interface IStreamUtil  {
        string StripLF(string sValue);
        string AddLF(string sValue);
        string StringTimeOfDay(int iTimeOfDay, bool f24Hour);
    }

    public class ManagedClass : IStreamUtil
    {
        // convert time of day in int to string eg 1100 to "11:00 A.M."
        public string StringTimeOfDay(int iTimeOfDay, bool f24Hour) {
            string sTime = iTimeOfDay.ToString();

            // Zero returns an empty string, so 0 never formats as midnight.
            if (sTime == "0")
                return "";

            // Padding to three digits makes 5 become "005", which splits into minutes "05" and
            // hour "0".
            sTime = iTimeOfDay.ToString("000");

            string   sMin = sTime.Substring( sTime.Length - 2, 2);
            string   sHour = sTime.Remove( sTime.Length - 2, 2);

            if (f24Hour) {
                if (1 == sHour.Length)
                    sHour = "0" + sHour;
                return sHour + ":" + sMin;
            }

            bool fAM = false;
            if (sHour == "0") {
                sHour = "12";
                fAM = true;
            } else {
                // Hours 1 to 9, 10 and 11 are morning, and 12 falls through to P.M.
                fAM = (1 == sHour.Length)
                || (sHour == "10")
                || (sHour == "11");
            }
                
            int iHour = System.Convert.ToInt32(sHour);
            // For example, 1330 gives hour 13, which becomes "01:30 P.M.".
            if (iHour > 12) 
                sHour = System.Convert.ToString( iHour-12 );

            if (sHour.Length == 1) 
                sHour = "0" + sHour;

            return sHour + ":" + sMin + " " + (fAM ? "A.M." : "P.M.");
        }

        // Strip newlines from a string and replace with a carriage return
        public string StripLF(string sValue)
        {            
            // Null passes through unchanged.
            if (sValue == null)
                return sValue;
            // A bare LF with no CR before it is left as it is.
            return sValue.Replace("\r\n", Convert.ToString((char)13));
        }

        public string AddLF(string sValue)
        {
            if (sValue == null)
                return sValue;
            // Every CR is expanded, so running StripLF and then AddLF restores text whose carriage
            // returns all came from CRLF pairs.
            return sValue.Replace(Convert.ToString((char)13), "\r\n");  
        }
    }
}
