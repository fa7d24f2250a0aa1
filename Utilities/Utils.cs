/*
 * Holds a key/path pair struct and P/Invoke declarations for the winmm MCI string interface:
 * sending a command string, turning an error code into text, and looking up an alias's device id.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using System.Web;
using System.Management;
using System.Security.Principal;
using System.Security;
using Microsoft.Win32;
using System.Web.Profile;
using System.Runtime.InteropServices.ComTypes;
using HtmlAgilityPack;
using System.Security.Cryptography.X509Certificates;


namespace Utilities
{
	public struct AudioSampleType
	{
		public int key;
		public string path;
	}
	
	static internal class NativeMethods
	{
		/// <summary>
		/// Returns 0 on success or an error code for mciGetErrorString; any reply text goes into
		/// buffer, whose capacity bufferSize must give.
		/// </summary>
		[DllImport("winmm.dll", EntryPoint = "mciSendString")]
		public static extern int mciSendString(string command, StringBuilder buffer, int bufferSize, IntPtr hwndCallback);

		[DllImport("winmm.dll", EntryPoint = "mciGetErrorString")]
		public static extern int mciGetErrorString(int errorCode, StringBuilder errorText, int errorTextSize);

		/// <summary>
		/// The device id of an alias, as MM_MCINOTIFY's lParam carries it; 0 for none.
		/// </summary>
		[DllImport("winmm.dll", EntryPoint = "mciGetDeviceID")]
		public static extern int mciGetDeviceID(string device);

	}

}
