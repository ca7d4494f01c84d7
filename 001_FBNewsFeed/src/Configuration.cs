using System;
using System.Collections.Generic;

using System.IO;
using System.Windows.Forms;
using System.Text.RegularExpressions;

namespace FBNewsFeed
{
    class Configuration
    {
        public SortedList<string, string> Records;
        public static string accToken = String.Empty;
        private string FilePath = "config.ini";
        public bool RaiseErrors = false;

        public Configuration()
        {
            Initialize();
        }

        public bool LoadINI()
        {
            bool load = false;
            // A missing file throws here, outside the try, so no message appears.
            string FileContents = LoadTextFile();

            // Split on newlines so we have an array of lines
            string[] lines = Regex.Split(FileContents, "\r\n");
            string l = null;
            // On a throw, records added so far stay, later lines are skipped and false is returned.
            try
            {
                foreach (string str in lines)
                {
                    l = str.Trim();
                    if (!string.IsNullOrEmpty(l))
                    {
                        if (l.Substring(0, 1) != "#") // skip commented lines
                        {
                            // Splits at the first '=': "url=a=b" gives key "url", value "a=b". A
                            // repeated key throws.
                            if (l.IndexOf("=") != -1) // skip malformed lines
                            {
                                // Parse the key and value by hand instead of using a regex.
                                Records.Add(l.Substring(0, l.IndexOf("=")).Trim(), l.Substring(l.IndexOf("=") + 1).Trim());
                            }
                        }
                    }
                }
                load = true;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK);
            }
            // False when parsing stopped early.
            return load;
        }

        /// <summary>
        /// Calling LoadINI again without this throws on repeated keys.
        /// </summary>
        public void Initialize ()
        {
            Records = new SortedList<string, string>();
        }

        public string LoadTextFile()
        {
            using (StreamReader rawfile = new StreamReader(FilePath))
                return rawfile.ReadToEnd();
        }


    }
}
