// Stand-in for the broker's server (not part of the product): builds the plain-text answers that
// RecordSplitter.RecordHelper reads. Records are split on "~" and fields on "|"; record 0 is the
// header (status "0" success or "1" failure, message, number of data records, number of fields);
// a failure is the status and message alone, since the screens show it from its third character.
// A list answer (Table) has records 1..4 the field names, types, lengths (the lists' column widths
// in pixels: 8 a character of the longest value or name and 16 more) and positions, and the
// data records follow from 5. A record answer (Record: PreEdit, GetUserDetails) has record 1
// the number of rows, 2 the field names and the data from 3. A search answer (Rows) has the data
// right after the header, in the order of the names that the terminal inserts after it; a saved
// row (Saved) gives its id in record 1 and its row state in record 2.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace BrokerServer
{
    public static class Answer
    {
        public static string Failure(string pstrMessage)
        {
            return "1|" + Clean(pstrMessage);
        }

        public static string Success(string pstrMessage)
        {
            return "0|" + Clean(pstrMessage) + "|0";
        }

        /// <summary>
        /// A list answer: the rows' values in the order of pobjFields, missing values empty.
        /// </summary>
        public static string Table(string pstrMessage, IList<string> pobjFields, IEnumerable<IDictionary<string, string>> pobjRows)
        {
            List<IDictionary<string, string>> lobjRows = new List<IDictionary<string, string>>(pobjRows);
            StringBuilder lobjText = new StringBuilder();
            lobjText.Append("0|").Append(Clean(pstrMessage)).Append('|').Append(lobjRows.Count).Append('|').Append(pobjFields.Count);
            string[] larrTypes = new string[pobjFields.Count], larrLengths = new string[pobjFields.Count], larrPositions = new string[pobjFields.Count];
            for (int lintField = 0; lintField < pobjFields.Count; lintField++)
            {
                bool lblnNumber = false, lblnText = false;
                int lintLength = 1;
                foreach (IDictionary<string, string> lobjRow in lobjRows)
                {
                    string lstrValue = Value(lobjRow, pobjFields[lintField]);
                    decimal ldecNumber;
                    if (lstrValue.Length > 0 && decimal.TryParse(lstrValue, NumberStyles.Float, CultureInfo.InvariantCulture, out ldecNumber)) lblnNumber = true;
                    else if (lstrValue.Length > 0) lblnText = true;
                    if (lstrValue.Length > lintLength) lintLength = lstrValue.Length;
                }
                larrTypes[lintField] = lblnNumber && !lblnText ? "SRN" : "SLA"; // shown, aligned, number or text (021 ColumnDetail.SetType)
                larrLengths[lintField] = (8 * Math.Max(lintLength, pobjFields[lintField].Length) + 16).ToString();
                larrPositions[lintField] = (lintField + 1).ToString();
            }
            AppendRecord(lobjText, pobjFields);
            AppendRecord(lobjText, larrTypes);
            AppendRecord(lobjText, larrLengths);
            AppendRecord(lobjText, larrPositions);
            foreach (IDictionary<string, string> lobjRow in lobjRows) AppendRecord(lobjText, Values(lobjRow, pobjFields));
            return lobjText.ToString();
        }

        /// <summary>
        /// A record answer: "0|message~rows|~names~values...", as the terminal's own add templates.
        /// </summary>
        public static string Record(string pstrMessage, IList<string> pobjFields, IEnumerable<IDictionary<string, string>> pobjRows)
        {
            List<IDictionary<string, string>> lobjRows = new List<IDictionary<string, string>>(pobjRows);
            StringBuilder lobjText = new StringBuilder("0|" + Clean(pstrMessage));
            AppendRecord(lobjText, new[] { lobjRows.Count.ToString(), "" });
            AppendRecord(lobjText, pobjFields);
            foreach (IDictionary<string, string> lobjRow in lobjRows) AppendRecord(lobjText, Values(lobjRow, pobjFields));
            return lobjText.ToString();
        }

        /// <summary>
        /// A search answer: the header, then each row's values in the order of pobjFields; a
        /// failure when nothing is found, since the searches take a bare header for a message.
        /// </summary>
        public static string Rows(IList<string> pobjFields, IEnumerable<IDictionary<string, string>> pobjRows)
        {
            StringBuilder lobjText = new StringBuilder("0||");
            foreach (IDictionary<string, string> lobjRow in pobjRows) AppendRecord(lobjText, Values(lobjRow, pobjFields));
            return lobjText.Length == 3 ? Failure("No records found") : lobjText.ToString();
        }

        /// <summary>
        /// The answer to an add or edit of a record: "0|message~id~row state".
        /// </summary>
        public static string Saved(string pstrMessage, string pstrId, string pstrRowState)
        {
            return "0|" + Clean(pstrMessage) + "~" + Clean(pstrId) + "~" + Clean(pstrRowState);
        }

        static List<string> Values(IDictionary<string, string> pobjRow, IEnumerable<string> pobjFields)
        {
            List<string> lobjValues = new List<string>();
            foreach (string lstrField in pobjFields) lobjValues.Add(Value(pobjRow, lstrField));
            return lobjValues;
        }

        static void AppendRecord(StringBuilder pobjText, IEnumerable<string> pobjValues)
        {
            List<string> lobjClean = new List<string>();
            foreach (string lstrValue in pobjValues) lobjClean.Add(Clean(lstrValue));
            pobjText.Append('~').Append(string.Join("|", lobjClean));
        }

        static string Value(IDictionary<string, string> pobjRow, string pstrField)
        {
            string lstrValue;
            return pobjRow.TryGetValue(pstrField, out lstrValue) && lstrValue != null ? lstrValue : "";
        }

        /// <summary>
        /// The separators cannot stand inside a value.
        /// </summary>
        static string Clean(string pstrValue)
        {
            return (pstrValue ?? "").Replace("~", " ").Replace("|", " ");
        }
    }
}
