/*
 * Runs code under another Windows account by logging it on through the Win32 LogonUser call and
 * impersonating the resulting identity. Every Impersonate overload ends in the three-argument one,
 * which keeps the context in a field, so CancelImpersonation must be called on the same instance
 * to revert.
 */
using System;
using System.Security.Principal;
using System.Runtime.InteropServices;
using System.Configuration;


namespace Utilities
{
    public class Impersonator
    {
        private WindowsImpersonationContext impContext;

        /// <summary>
        /// On success fills the token handle; SetLastError lets Marshal.GetLastWin32Error read the
        /// failure code.
        /// </summary>
        [DllImport("advapi32.dll", SetLastError = true)]
        private static extern bool LogonUser(string lpszUsername, string lpszDomain, string lpszPassword, Logon_Type dwLogonType, Logon_Provider dwLogonProvider, ref IntPtr phToken);

        [DllImport("kernel32.dll", CharSet = CharSet.Auto)]
        private static extern Boolean CloseHandle(IntPtr handle);

        /// <summary>
        /// Credentials come from the AdminDomain, AdminUser and AdminPassword settings; the
        /// password is stored encrypted and decrypted with the CryptoKey setting.
        /// </summary>
        public void Impersonate()
        {
            string domainName = ConfigurationManager.AppSettings["AdminDomain"];
            string username = ConfigurationManager.AppSettings["AdminUser"];
                       
            string password = CryptographicsNEW.Decrypt(
                    ConfigurationManager.AppSettings["AdminPassword"],
                    ConfigurationManager.AppSettings["CryptoKey"]
                );
            this.Impersonate(domainName, username, password);
        }
            public void Impersonate(string userName, string password)
        {
            this.Impersonate(null, userName, password);
        }

        public void Impersonate(string domainName, string userName, string password)
        {
            // A null domain becomes ".", which LogonUser treats as the local machine's account
            // database.
            string domainNameCopy = (domainName == null) ? "." : domainName;

            IntPtr token = IntPtr.Zero;

            try
            {
                bool returnValue = LogonUser(userName, domainNameCopy, password, Logon_Type.LOGON32_LOGON_NETWORK,
                                                Logon_Provider.LOGON32_PROVIDER_DEFAULT, ref token);

                if (!returnValue)
                {
                    int ret = Marshal.GetLastWin32Error();
                    throw new ApplicationException("Error: ");
                }

                try
                {

                    // Use the token handle returned by LogonUser.

                    WindowsIdentity newId = new WindowsIdentity(token);
                    // A second call overwrites this field without undoing the earlier
                    // impersonation.
                    impContext = newId.Impersonate();

                }
                catch (Exception ex)
                {
                    throw new ApplicationException("Unable to Impersonate! - " + ex.Message);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                try
                {
                    // Runs whether logon or impersonation succeeded, and errors from closing are
                    // ignored.
                    if (token != IntPtr.Zero)
                    {

                        CloseHandle(token);
                    }
                }
                catch { }

            }
        }

       

        /// <summary>
        /// The field is cleared even if Undo throws, so a repeated call does nothing.
        /// </summary>
        public void CancelImpersonation()
        {
            try
            {
                if (impContext != null)
                    impContext.Undo();
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                impContext = null;
            }
        }
    }
}
