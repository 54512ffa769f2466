// The line protocol shared by the two stand-ins that replace what these machines lack: the
// LanrorexFireApiCtl COM control (stubs/LanrorexFireApiCtl) and the fire-alarm server (stubs/FireServer).
//
// One message a line, UTF-8 without BOM, ended by "\n". Fields are separated by TAB; inside a field
// a backslash, TAB, LF and CR are written as \\, \t, \n and \r.
//   client -> server:  REQ <id> <VERB> <args...>      (one request at a time, answered by RES)
//   server -> client:  RES <id> <code>                 (the result of that request, 0 = success)
//                      EVT <SYS|DEV|CMD|LOG|BEAM|VAL> <the event's arguments in their order>
using System;
using System.Globalization;
using System.Text;

namespace FireWire
{
    internal static class Wire
    {
        public static readonly Encoding Utf8 = new UTF8Encoding(false);

        public static string Join(params object[] fields)
        {
            var sb = new StringBuilder();
            for (int i = 0; i < fields.Length; i++)
            {
                if (i > 0) sb.Append('\t');
                string s = Convert.ToString(fields[i], CultureInfo.InvariantCulture) ?? "";
                foreach (char ch in s)
                {
                    switch (ch)
                    {
                        case '\\': sb.Append("\\\\"); break;
                        case '\t': sb.Append("\\t"); break;
                        case '\n': sb.Append("\\n"); break;
                        case '\r': sb.Append("\\r"); break;
                        default: sb.Append(ch); break;
                    }
                }
            }
            return sb.ToString();
        }

        public static string[] Split(string line)
        {
            string[] parts = line.Split('\t');
            for (int i = 0; i < parts.Length; i++)
            {
                string s = parts[i];
                if (s.IndexOf('\\') < 0) continue;
                var sb = new StringBuilder();
                for (int k = 0; k < s.Length; k++)
                {
                    char ch = s[k];
                    if (ch == '\\' && k + 1 < s.Length)
                    {
                        char n = s[++k];
                        sb.Append(n == 't' ? '\t' : n == 'n' ? '\n' : n == 'r' ? '\r' : n);
                    }
                    else sb.Append(ch);
                }
                parts[i] = sb.ToString();
            }
            return parts;
        }

        public static int Int(string s, int fallback)
        {
            int v;
            return int.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out v) ? v : fallback;
        }
    }
}
