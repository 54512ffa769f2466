// A small replacement of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility, not on
// this machine): VB6's String * n. Only the members the .vb files call.
using System;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>
    /// A string that always holds exactly the length given. It starts as that many Chr(0)
    /// characters; a value assigned later is cut to the length or padded with spaces.
    /// </summary>
    public class FixedLengthString
    {
        private readonly int _length;
        private string _value;

        public FixedLengthString(int maxChars)
        {
            if (maxChars < 0) throw new ArgumentOutOfRangeException("maxChars");
            _length = maxChars;
            _value = new string('\0', maxChars);
        }

        public string Value
        {
            get { return _value; }
            set
            {
                string s = value ?? string.Empty;
                _value = s.Length >= _length ? s.Substring(0, _length) : s.PadRight(_length, ' ');
            }
        }
    }
}
