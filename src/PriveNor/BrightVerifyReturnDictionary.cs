/*
 * Holds verification results keyed by lower-cased e-mail address and writes them out as a CSV
 * file. Built on DictionaryBase, whose inner Hashtable gives lookups that ignore case because
 * every key is lowered on both insert and read.
 */
using PriveNor;
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;

namespace PriveNor
{
    public class BrightVerifyReturnDictionary : DictionaryBase
    {
        public BrightVerifyReturnDictionary()
        {
        }

        public void add(string Key, BrightVerifyReturnJson bvrj)
        {
            if (!Key.Length.Equals(0))
            {
                if (!Dictionary.Contains(Key.ToLower()))
                    Dictionary.Add(Key.ToLower(), bvrj);
            }
        }

        public BrightVerifyReturnJson this[string Key]
        {
            get
            {
                try
                {
                    // A missing key gives null from the hashtable. A null Key throws, and the
                    // catch then returns null as well.
                    return ((BrightVerifyReturnJson)Dictionary[Key.ToLower()]);
                }
                catch (Exception ex)
                {
                    return null;
                }
            }
        }

        public System.Collections.ICollection Values
        {
            get
            {
                return Dictionary.Values;
            }
        }

        public string[] Keys
        {
            get
            {
                // Returns a copy of the keys in hashtable order, not in insertion order.
                string[] keys = new string[Dictionary.Count];
                Dictionary.Keys.CopyTo(keys, 0);
                return keys;
            }
        }

        public void Results2CSV(string fileName, string TimeString = "")
        {
            try
            {
                // FileMode.Create replaces any existing file of that name.
                var fs = new FileStream(fileName, FileMode.Create);
                var sw = new StreamWriter(fs);
                // The header has nine columns; the disposable flag is not written.
                sw.WriteLine("Address,Account,Domain,Status,Error_code, Error,Role_address, Duration, REST_time");
                foreach (BrightVerifyReturnJson brvj in Dictionary.Values)
                {
                    // A null entry, stored for a failed check, has no row and is skipped.
                    if (brvj == null)
                        continue;
                    sw.WriteLine(brvj.address + "," + brvj.account + "," + brvj.domain + "," + brvj.status + "," + brvj.error_code + "," + brvj.error + "," + System.Convert.ToString(brvj.role_address) + "," + System.Convert.ToString(brvj.duration) + "," + System.Convert.ToString(brvj.restTime));
                }
                // An optional trailing line, written after a blank one, for example a timing
                // summary.
                if (!TimeString.Length.Equals(0))
                {
                    sw.WriteLine();
                    sw.WriteLine(TimeString);
                }
                sw.Close();
                fs.Close();
            }
            catch (Exception ex)
            {
                throw;
            }
        }
    }
}
