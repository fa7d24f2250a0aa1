using System;
using System.Linq;
using System.Collections;

namespace Utilities
{
    public class Config
    {
        public static Hashtable Settings = new Hashtable();
        /// <summary>
        /// Gets a splitted value of a settingname from the config file.
        /// </summary>
        /// <param name="SettingsName">Settingname from the config file</param>
        /// <param name="index">Index of the splitted value</param>
        /// <param name="defaultValue">Default value to return</param>
        /// <returns></returns>
        public static object getSplittedValue(string SettingsName, int index, object defaultValue)
        {
            object value = defaultValue;

            object overrule = Settings[SettingsName];
            if (overrule != null)
            {
                try
                {
                    value = overrule.ToString().Split(';')[index];
                }
                catch { }
            }
            if (value == null || value.ToString().Equals("")) return defaultValue;
            return value;
        }
    }
}
