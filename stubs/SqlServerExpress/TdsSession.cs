// Stand-in for the local SQL Server Express: one client connection in TDS 7.4 (prelogin with no
// encryption, login7 with a SQL login, SQL batches, RPCs of sp_executesql and transaction requests),
// each request run by Databases and answered in the tokens SqlClient reads.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Text;

namespace SqlServerExpress
{
    /// <summary>
    /// Speaks TDS 7.4 to SqlClient for one connection and hands each request to Databases, but does
    /// less than SQL Server: it offers no encryption at prelogin, whereas SQL Server always
    /// encrypts at least the login, and it runs only SQL batches, sp_executesql and transaction
    /// requests.
    /// </summary>
    public class TdsSession
    {
        const int PACKET_SIZE = 4096;
        readonly TcpClient mobjClient;
        readonly Stream mobjStream;
        readonly Databases mobjDatabases;
        string mstrDatabase = "master";
        long mlngTransaction;
        static long mlngNextTransaction;

        public TdsSession(TcpClient pobjClient, Databases pobjDatabases)
        {
            mobjClient = pobjClient;
            mobjStream = pobjClient.GetStream();
            mobjDatabases = pobjDatabases;
        }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte lbytType;
                    byte[] lbytMessage = ReadMessage(out lbytType);
                    if (lbytMessage == null) break;
                    MemoryStream lobjOut = new MemoryStream();
                    switch (lbytType)
                    {
                        case 0x12: PreLogin(lobjOut); break;
                        case 0x10: Login(lbytMessage, lobjOut); break;
                        case 0x01: Batch(lbytMessage, lobjOut); break;
                        case 0x03: Rpc(lbytMessage, lobjOut); break;
                        case 0x0E: TransactionRequest(lbytMessage, lobjOut); break;
                        case 0x06: Done(lobjOut, 0xFD, 0x20, 0); break;
                        default: Error(lobjOut, 0, "Unsupported request type " + lbytType); Done(lobjOut, 0xFD, 2, 0); break;
                    }
                    Send(lobjOut.ToArray());
                }
            }
            catch (IOException) { }
            catch (Exception ex) { Console.WriteLine("Session ended: " + ex); }
            finally
            {
                mobjDatabases.EndTransaction(this, false);
                mobjClient.Close();
            }
        }

        byte[] ReadMessage(out byte pbytType)
        {
            MemoryStream lobjMessage = new MemoryStream();
            byte[] lbytHeader = new byte[8];
            pbytType = 0;
            while (true)
            {
                if (!ReadExact(lbytHeader)) return null;
                // Apart from ending the transaction on the reset flag, nothing is reset here: the
                // session keeps the database it last used, whereas SQL Server also returns to the
                // login's database and session settings.
                pbytType = lbytHeader[0];
                // A pooled connection taken again (reset flag) leaves no transaction open.
                if ((lbytHeader[1] & 0x08) != 0) mobjDatabases.EndTransaction(this, false);
                byte[] lbytBody = new byte[((lbytHeader[2] << 8) | lbytHeader[3]) - 8];
                if (!ReadExact(lbytBody)) return null;
                lobjMessage.Write(lbytBody, 0, lbytBody.Length);
                if ((lbytHeader[1] & 1) != 0) return lobjMessage.ToArray();
            }
        }

        bool ReadExact(byte[] pbytBuffer)
        {
            int lintRead = 0;
            while (lintRead < pbytBuffer.Length)
            {
                int lintCount = mobjStream.Read(pbytBuffer, lintRead, pbytBuffer.Length - lintRead);
                if (lintCount <= 0) return false;
                lintRead += lintCount;
            }
            return true;
        }

        /// <summary>The answer in tabular-result packets of PACKET_SIZE, the last one marked end of message.</summary>
        void Send(byte[] pbytPayload)
        {
            int lintOffset = 0;
            byte lbytPacketId = 1;
            do
            {
                int lintLength = Math.Min(PACKET_SIZE - 8, pbytPayload.Length - lintOffset);
                bool lblnLast = lintOffset + lintLength >= pbytPayload.Length;
                byte[] lbytPacket = new byte[lintLength + 8];
                lbytPacket[0] = 0x04;
                lbytPacket[1] = (byte)(lblnLast ? 1 : 0);
                lbytPacket[2] = (byte)(lbytPacket.Length >> 8);
                lbytPacket[3] = (byte)lbytPacket.Length;
                // Bytes 4 and 5, where SQL Server puts the session id, stay zero in this stub.
                lbytPacket[6] = lbytPacketId++;
                Array.Copy(pbytPayload, lintOffset, lbytPacket, 8, lintLength);
                mobjStream.Write(lbytPacket, 0, lbytPacket.Length);
                lintOffset += lintLength;
            } while (lintOffset < pbytPayload.Length);
            mobjStream.Flush();
        }

        /// <summary>Version 11.0.2100, encryption not supported, no instance mismatch, no MARS.</summary>
        void PreLogin(MemoryStream pobjOut)
        {
            byte[][] lbytOptions = { new byte[] { 11, 0, 0x08, 0x34, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[4], new byte[] { 0 } };
            int lintOffset = lbytOptions.Length * 5 + 1;
            for (int i = 0; i < lbytOptions.Length; i++)
            {
                pobjOut.WriteByte((byte)i);
                pobjOut.WriteByte((byte)(lintOffset >> 8)); pobjOut.WriteByte((byte)lintOffset);
                pobjOut.WriteByte(0); pobjOut.WriteByte((byte)lbytOptions[i].Length);
                lintOffset += lbytOptions[i].Length;
            }
            pobjOut.WriteByte(0xFF);
            foreach (byte[] lbytOption in lbytOptions) pobjOut.Write(lbytOption, 0, lbytOption.Length);
        }

        /// <summary>
        /// Takes the SQL login and the database it names; a login with integrated security alone
        /// (no user name) is refused, as this stand-in has no Windows accounts.
        /// </summary>
        void Login(byte[] pbytLogin, MemoryStream pobjOut)
        {
            string lstrUser = LoginField(pbytLogin, 40);
            string lstrDatabase = LoginField(pbytLogin, 68);
            // Any non-empty user name is taken and the password is never read, whereas SQL Server
            // checks both.
            if (lstrUser == "")
            {
                Error(pobjOut, 18452, "Login failed. The login is from an untrusted domain and cannot be used with Windows authentication.", 14);
                Done(pobjOut, 0xFD, 2, 0);
                return;
            }
            if (lstrDatabase != "") mstrDatabase = lstrDatabase;
            mobjDatabases.Open(mstrDatabase);
            // The old database is always reported as master, not the database actually left, as
            // SQL Server would report it.
            EnvChange(pobjOut, 1, mstrDatabase, "master");
            EnvChange(pobjOut, 2, "us_english", "");
            // The packet size is always 4096, and the size the client asks for in its login is
            // ignored, whereas SQL Server adopts the client's size.
            EnvChange(pobjOut, 4, PACKET_SIZE.ToString(), PACKET_SIZE.ToString());
            // Collation Latin1_General_CI_AS: LCID 0x0409, ignore case, kana and width, sort id 0x34.
            byte[] lbytCollation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
            pobjOut.WriteByte(0xE3); WriteUShort(pobjOut, 3 + lbytCollation.Length);
            pobjOut.WriteByte(7); pobjOut.WriteByte((byte)lbytCollation.Length); pobjOut.Write(lbytCollation, 0, lbytCollation.Length); pobjOut.WriteByte(0);
            byte[] lbytName = Encoding.Unicode.GetBytes("Microsoft SQL Server");
            pobjOut.WriteByte(0xAD); WriteUShort(pobjOut, 1 + 4 + 1 + lbytName.Length + 4);
            pobjOut.WriteByte(1);
            pobjOut.Write(new byte[] { 0x74, 0, 0, 4 }, 0, 4);
            pobjOut.WriteByte((byte)(lbytName.Length / 2)); pobjOut.Write(lbytName, 0, lbytName.Length);
            pobjOut.Write(new byte[] { 11, 0, 0x08, 0x34 }, 0, 4);
            Done(pobjOut, 0xFD, 0, 0);
            Console.WriteLine("Login " + lstrUser + " to " + mstrDatabase);
        }

        static string LoginField(byte[] pbytLogin, int pintAt)
        {
            int lintOffset = BitConverter.ToUInt16(pbytLogin, pintAt), lintLength = BitConverter.ToUInt16(pbytLogin, pintAt + 2);
            return Encoding.Unicode.GetString(pbytLogin, lintOffset, lintLength * 2);
        }

        void Batch(byte[] pbytBatch, MemoryStream pobjOut)
        {
            int lintAt = BitConverter.ToInt32(pbytBatch, 0);
            string lstrSql = Encoding.Unicode.GetString(pbytBatch, lintAt, pbytBatch.Length - lintAt);
            Execute(lstrSql, new Dictionary<string, object>(), pobjOut, false);
        }

        /// <summary>
        /// sp_executesql (procedure id 10) with the statement, the declarations and the parameters;
        /// any other procedure is not known here.
        /// </summary>
        void Rpc(byte[] pbytRpc, MemoryStream pobjOut)
        {
            BinaryReader lobjIn = new BinaryReader(new MemoryStream(pbytRpc), Encoding.Unicode);
            lobjIn.BaseStream.Position = lobjIn.ReadInt32();
            int lintNameLength = lobjIn.ReadUInt16();
            string lstrProc = lintNameLength == 0xFFFF ? "#" + lobjIn.ReadUInt16() : new string(lobjIn.ReadChars(lintNameLength));
            lobjIn.ReadUInt16();
            List<KeyValuePair<string, object>> lobjParams = new List<KeyValuePair<string, object>>();
            while (lobjIn.BaseStream.Position < lobjIn.BaseStream.Length)
            {
                string lstrName = new string(lobjIn.ReadChars(lobjIn.ReadByte()));
                lobjIn.ReadByte();
                lobjParams.Add(new KeyValuePair<string, object>(lstrName, TdsValues.ReadParameter(lobjIn)));
            }
            if ((lstrProc != "#10" && !lstrProc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase)) || lobjParams.Count == 0)
            {
                Error(pobjOut, 2812, "Could not find stored procedure '" + lstrProc + "'.");
                Done(pobjOut, 0xFE, 2, 0);
                return;
            }
            Dictionary<string, object> lobjValues = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            for (int i = 2; i < lobjParams.Count; i++) lobjValues[lobjParams[i].Key] = lobjParams[i].Value;
            Execute(Convert.ToString(lobjParams[0].Value), lobjValues, pobjOut, true);
        }

        void Execute(string pstrSql, Dictionary<string, object> pobjParams, MemoryStream pobjOut, bool pblnProc)
        {
            byte lbytDone = pblnProc ? (byte)0xFF : (byte)0xFD;
            try
            {
                foreach (Result lobjResult in mobjDatabases.Run(this, ref mstrDatabase, pstrSql, pobjParams))
                {
                    if (lobjResult.Database != null) EnvChange(pobjOut, 1, lobjResult.Database, "master");
                    if (lobjResult.Columns != null) TdsValues.WriteRows(pobjOut, lobjResult);
                    Done(pobjOut, lbytDone, 0x11, lobjResult.Count, lobjResult.Columns != null ? 0xC1 : 0xC3);
                }
            }
            catch (Exception ex)
            {
                string lstrMessage = ex.Message.Replace("SQLite error", "").Trim();
                Console.WriteLine("Error in: " + pstrSql + "\n  " + lstrMessage);
                Error(pobjOut, Databases.ErrorNumber(lstrMessage), lstrMessage);
                Done(pobjOut, lbytDone, 2, 0);
            }
            if (pblnProc)
            {
                pobjOut.WriteByte(0x79); pobjOut.Write(BitConverter.GetBytes(0), 0, 4);
                Done(pobjOut, 0xFE, 0, 0);
            }
            else
            {
                Done(pobjOut, 0xFD, 0, 0);
            }
        }

        /// <summary>Begin (5), commit (7) or rollback (8) of the session's transaction.</summary>
        void TransactionRequest(byte[] pbytRequest, MemoryStream pobjOut)
        {
            int lintAt = BitConverter.ToInt32(pbytRequest, 0);
            int lintType = BitConverter.ToUInt16(pbytRequest, lintAt);
            byte[] lbytOld = BitConverter.GetBytes(mlngTransaction);
            if (lintType == 5)
            {
                mobjDatabases.BeginTransaction(this, mstrDatabase);
                mlngTransaction = System.Threading.Interlocked.Increment(ref mlngNextTransaction);
                EnvChange(pobjOut, 8, BitConverter.GetBytes(mlngTransaction), new byte[0]);
            }
            else if (lintType == 7 || lintType == 8)
            {
                mobjDatabases.EndTransaction(this, lintType == 7);
                mlngTransaction = 0;
                EnvChange(pobjOut, (byte)(lintType == 7 ? 9 : 10), new byte[0], lbytOld);
            }
            // Any other transaction request type does nothing here and gets a plain DONE, unlike
            // SQL Server.
            Done(pobjOut, 0xFD, 0, 0);
        }

        static void EnvChange(MemoryStream pobjOut, byte pbytType, string pstrNew, string pstrOld)
        {
            byte[] lbytNew = Encoding.Unicode.GetBytes(pstrNew), lbytOld = Encoding.Unicode.GetBytes(pstrOld);
            pobjOut.WriteByte(0xE3); WriteUShort(pobjOut, 3 + lbytNew.Length + lbytOld.Length);
            pobjOut.WriteByte(pbytType);
            pobjOut.WriteByte((byte)pstrNew.Length); pobjOut.Write(lbytNew, 0, lbytNew.Length);
            pobjOut.WriteByte((byte)pstrOld.Length); pobjOut.Write(lbytOld, 0, lbytOld.Length);
        }

        static void EnvChange(MemoryStream pobjOut, byte pbytType, byte[] pbytNew, byte[] pbytOld)
        {
            pobjOut.WriteByte(0xE3); WriteUShort(pobjOut, 3 + pbytNew.Length + pbytOld.Length);
            pobjOut.WriteByte(pbytType);
            pobjOut.WriteByte((byte)pbytNew.Length); pobjOut.Write(pbytNew, 0, pbytNew.Length);
            pobjOut.WriteByte((byte)pbytOld.Length); pobjOut.Write(pbytOld, 0, pbytOld.Length);
        }

        static void Error(MemoryStream pobjOut, int pintNumber, string pstrMessage, byte pbytClass = 16)
        {
            if (pstrMessage.Length > 2000) pstrMessage = pstrMessage.Substring(0, 2000);
            byte[] lbytMessage = Encoding.Unicode.GetBytes(pstrMessage);
            pobjOut.WriteByte(0xAA); WriteUShort(pobjOut, 4 + 1 + 1 + 2 + lbytMessage.Length + 1 + 1 + 4);
            pobjOut.Write(BitConverter.GetBytes(pintNumber), 0, 4);
            pobjOut.WriteByte(1); pobjOut.WriteByte(pbytClass);
            WriteUShort(pobjOut, pstrMessage.Length); pobjOut.Write(lbytMessage, 0, lbytMessage.Length);
            pobjOut.WriteByte(0); pobjOut.WriteByte(0);
            pobjOut.Write(BitConverter.GetBytes(1), 0, 4);
        }

        /// <summary>DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF): status, command and row count.</summary>
        static void Done(MemoryStream pobjOut, byte pbytToken, int pintStatus, long plngCount, int pintCommand = 0)
        {
            pobjOut.WriteByte(pbytToken);
            WriteUShort(pobjOut, pintStatus);
            WriteUShort(pobjOut, pintCommand);
            pobjOut.Write(BitConverter.GetBytes(plngCount), 0, 8);
        }

        internal static void WriteUShort(Stream pobjOut, int pintValue)
        {
            pobjOut.WriteByte((byte)pintValue);
            pobjOut.WriteByte((byte)(pintValue >> 8));
        }
    }
}
