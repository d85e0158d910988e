// Stand-in for the broker's server (not part of the product): its database. Named tables of rows
// (field name -> text), kept in memory and written after every change to state.json in the data
// folder; the first start copies seed.json there.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Web.Script.Serialization;

namespace BrokerServer
{
    public class Store
    {
        readonly string mstrFile;
        public readonly Dictionary<string, List<Dictionary<string, string>>> Tables = new Dictionary<string, List<Dictionary<string, string>>>(StringComparer.OrdinalIgnoreCase);

        public Store(string pstrDataFolder, string pstrSeedFile)
        {
            Directory.CreateDirectory(pstrDataFolder);
            mstrFile = Path.Combine(pstrDataFolder, "state.json");
            if (!File.Exists(mstrFile)) File.Copy(pstrSeedFile, mstrFile);
            Dictionary<string, object> lobjTables = (Dictionary<string, object>)new JavaScriptSerializer { MaxJsonLength = int.MaxValue }.DeserializeObject(File.ReadAllText(mstrFile));
            foreach (KeyValuePair<string, object> lobjTable in lobjTables)
            {
                List<Dictionary<string, string>> lobjRows = Table(lobjTable.Key);
                foreach (object lobjRow in (IEnumerable)lobjTable.Value)
                {
                    Dictionary<string, string> lobjNew = NewRow();
                    foreach (KeyValuePair<string, object> lobjField in (Dictionary<string, object>)lobjRow)
                        lobjNew[lobjField.Key] = Convert.ToString(lobjField.Value, System.Globalization.CultureInfo.InvariantCulture);
                    lobjRows.Add(lobjNew);
                }
            }
        }

        public static Dictionary<string, string> NewRow()
        {
            return new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>
        /// The table of that name, created empty when it is not there.
        /// </summary>
        public List<Dictionary<string, string>> Table(string pstrName)
        {
            List<Dictionary<string, string>> lobjRows;
            if (!Tables.TryGetValue(pstrName, out lobjRows))
            {
                lobjRows = new List<Dictionary<string, string>>();
                Tables[pstrName] = lobjRows;
            }
            return lobjRows;
        }

        /// <summary>
        /// One more than the highest number in that field of the table.
        /// </summary>
        public long NextId(string pstrTable, string pstrField)
        {
            long llngMax = 0, llngValue;
            foreach (Dictionary<string, string> lobjRow in Table(pstrTable))
            {
                string lstrValue;
                if (lobjRow.TryGetValue(pstrField, out lstrValue) && long.TryParse(lstrValue, out llngValue) && llngValue > llngMax) llngMax = llngValue;
            }
            return llngMax + 1;
        }

        public void Save()
        {
            string lstrTemp = mstrFile + ".tmp";
            File.WriteAllText(lstrTemp, new JavaScriptSerializer { MaxJsonLength = int.MaxValue }.Serialize(Tables));
            if (File.Exists(mstrFile)) File.Delete(mstrFile);
            File.Move(lstrTemp, mstrFile);
        }
    }
}
