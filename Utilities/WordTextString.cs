/*
 * Wraps a string with a folded comparison key (lowercased, with eleven set characters replaced by
 * plain letters) and uses that key for equality, hashing and prefix tests. Setting Value is the
 * only way the key changes, so the two fields stay in step; StartsWith tests the key directly or
 * through a space-tolerant regex from getIgnoreStringRegex.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;

namespace Utilities
{
	[Serializable]
	public class WordTextString
	{
		private string s = "";
		private string sToCompare = "";

		public WordTextString() { }

		public WordTextString(string s)
		{
			this.Value = s;
		}

		public string Value
		{
			set
			{
				this.s = value;
				this.sToCompare = this.getToCompare(this.s);
			}
			get
			{
				return s;
			}
		}
		
		public string ValueToCompare
		{
			get
			{
				return sToCompare;
			}
		}

		public override int GetHashCode()
		{
			return sToCompare.GetHashCode();
		}

		/// <summary>
		/// Folds o's ToString the same way, so a plain string or another instance can match; null
		/// folds to "", matching an empty value.
		/// </summary>
		public override bool Equals(Object o)
		{
			bool v = false;
			try
			{
				v = sToCompare.Equals(this.getToCompare(o));
			}
			catch (Exception)
			{
				v = false;
			}
			return v;
		}

		/// <summary>
		/// Hides object.Equals and only lowercases, without folding characters; a null argument
		/// throws inside and yields false, even for two nulls.
		/// </summary>
		public static new bool Equals(Object o1, Object o2)
		{
			bool v = false;
			try
			{
				v = (o1.ToString().ToLower()).Equals(o2.ToString().ToLower());
			}
			catch (Exception)
			{
				v = false;
			}
			return v;
		}

		public override string ToString()
		{
			return s;
		}

		public bool StartsWith(string str, bool ignoreSpace, Regex regex = null)
		{
			// Here str is not folded, so callers must pass it already lowercased and folded.
			if (!ignoreSpace)
			{
				if (sToCompare.StartsWith(str))
				{
					return true;
				}
			}
			else
			{
				// A caller-supplied regex is used as is and str is ignored, so one prebuilt regex
				// can serve many calls.
				if (regex == null)
				{
					regex = getIgnoreStringRegex(str);
				}
				if (regex.IsMatch(sToCompare))
				{
					return true;
				}
			}
			return false;
		}
		
		/// <summary>
		/// Drops spaces and lets any run of spaces follow each character, anchored at the start;
		/// "ab c" gives ^a( )*b( )*c( )*, which matches "a bcd" ignoring case.
		/// </summary>
		public static Regex getIgnoreStringRegex(string str)
		{
			str = str.Replace(" ", "");
			String pattern = "^";
			foreach (char c in str)
			{
				pattern = pattern + Regex.Escape(c.ToString()) + "( )*";
			}
			return new Regex(pattern, RegexOptions.IgnoreCase);
		}

		private string getToCompare(object o)
		{
			if (o != null)
			{
				string temp = o.ToString().ToLower();
				// Each value becomes 4 bytes from BitConverter and then two UTF-16 chars; on a
				// little-endian machine the first is the wanted character, hence Substring(0, 1)
				// below.
				string repl = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00DC)));
				string search = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00FC)));
				string search2 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00E0)));
				string search3 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00E2)));
				string search4 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00C4)));
				string search5 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00E4)));
				string search6 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00D6)));
				string search7 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00F6)));
				string search8 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00E8)));
				string search9 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00E9)));
				string search10 = new string(Encoding.Unicode.GetChars(BitConverter.GetBytes(0x00EA)));
				temp = temp.Replace(repl.Substring(0, 1), "U");
				temp = temp.Replace(search.Substring(0, 1), "u");
				temp = temp.Replace(search2.Substring(0, 1), "a");
				temp = temp.Replace(search3.Substring(0, 1), "a");
				temp = temp.Replace(search4.Substring(0, 1), "A");
				temp = temp.Replace(search5.Substring(0, 1), "a");
				temp = temp.Replace(search6.Substring(0, 1), "O");
				temp = temp.Replace(search7.Substring(0, 1), "o");
				temp = temp.Replace(search8.Substring(0, 1), "e");
				temp = temp.Replace(search9.Substring(0, 1), "e");
				temp = temp.Replace(search10.Substring(0, 1), "e");
				return temp;
			}
			else
			{
				return "";
			}
		}

	}
}
