// SQL Server stand-in: listens on 127.0.0.1:1433 (or the port given second) and speaks enough TDS 7.4
// for System.Data.SqlClient: pre-login without encryption, login7, SQL batches, RPC sp_executesql,
// transaction requests, result sets, row counts and errors. Each database is a SQLite file in the data
// folder given first on the command line; Sql.cs rewrites the T-SQL into SQLite's dialect.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace SqlServer
{
    static class Program
    {
        static void Main(string[] args)
        {
            if (args.Length < 1) { Console.Error.WriteLine("usage: SqlServer <datafolder> [port]"); Environment.Exit(2); }
            Sql.DataDir = Path.GetFullPath(args[0]);
            Directory.CreateDirectory(Sql.DataDir);
            int port = args.Length > 1 ? int.Parse(args[1]) : 1433;
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in on 127.0.0.1:" + port + ", data in " + Sql.DataDir);
            while (true)
            {
                var client = listener.AcceptTcpClient();
                new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
            }
        }
    }

    /// <summary>One client connection: reads TDS messages and answers them.</summary>
    class Session
    {
        static int s_spid = 50;
        readonly TcpClient m_client;
        readonly Stream m_stream;
        readonly int m_spid = Interlocked.Increment(ref s_spid);
        readonly Sql m_sql = new Sql();
        int m_packetSize = 4096;
        string m_loginDb;

        public Session(TcpClient client) { m_client = client; m_stream = client.GetStream(); }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte[] msg = ReadMessage(out int type, out bool reset);
                    if (msg == null) break;
                    // On a reset-connection request this stub only rolls back an open transaction
                    // and returns to the login database; SQL Server also clears other session
                    // state, such as temporary tables and SET options.
                    if (reset) { m_sql.Rollback(); if (m_sql.Database != m_loginDb) m_sql.Use(m_loginDb); }
                    switch (type)
                    {
                        case 0x12: PreLogin(); break;
                        case 0x10: Login(msg); break;
                        case 0x01: Batch(Encoding.Unicode.GetString(msg, Headers(msg), msg.Length - Headers(msg))); break;
                        case 0x03: Rpc(msg); break;
                        case 0x0E: TransactionRequest(msg); break;
                        case 0x06: var w = new Tds(); w.Done(0xFD, 0x20, 0, -1); Send(w); break;
                        default: Console.Error.WriteLine("unsupported TDS message type " + type); return;
                    }
                }
            }
            catch (IOException) { }
            catch (Exception e) { Console.Error.WriteLine(e); }
            finally { m_sql.Dispose(); m_client.Close(); }
        }

        byte[] ReadMessage(out int type, out bool reset)
        {
            var body = new MemoryStream();
            byte[] head = new byte[8];
            type = 0;
            reset = false;
            while (true)
            {
                if (!ReadAll(head, 8)) return null;
                type = head[0];
                reset |= (head[1] & 0x18) != 0;
                int len = (head[2] << 8) | head[3];
                byte[] data = new byte[len - 8];
                if (!ReadAll(data, data.Length)) return null;
                body.Write(data, 0, data.Length);
                if ((head[1] & 1) != 0) return body.ToArray();
            }
        }

        bool ReadAll(byte[] buf, int count)
        {
            for (int got = 0; got < count;)
            {
                int n = m_stream.Read(buf, got, count - got);
                if (n <= 0) return false;
                got += n;
            }
            return true;
        }

        void Send(Tds w, byte type = 0x04)
        {
            byte[] data = w.ToArray();
            int chunk = m_packetSize - 8, id = 1, pos = 0;
            do
            {
                int n = Math.Min(chunk, data.Length - pos);
                byte[] head = { type, (byte)(pos + n >= data.Length ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), (byte)(m_spid >> 8), (byte)m_spid, (byte)id++, 0 };
                m_stream.Write(head, 0, 8);
                m_stream.Write(data, pos, n);
                pos += n;
            } while (pos < data.Length);
            m_stream.Flush();
        }

        static int Headers(byte[] msg) => msg.Length >= 4 && BitConverter.ToInt32(msg, 0) >= 4 && BitConverter.ToInt32(msg, 0) <= msg.Length ? BitConverter.ToInt32(msg, 0) : 0;

        void PreLogin()
        {
            // Options: VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS; then their data.
            byte[][] data = { new byte[] { 11, 0, 0x0B, 0xB8, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, BitConverter.GetBytes(m_spid), new byte[] { 0 } };
            var w = new Tds();
            int offset = data.Length * 5 + 1;
            for (int i = 0; i < data.Length; i++)
            {
                w.U8(i); w.U8(offset >> 8); w.U8(offset); w.U8(0); w.U8(data[i].Length);
                offset += data[i].Length;
            }
            w.U8(0xFF);
            foreach (byte[] d in data) w.Bytes(d);
            Send(w);
        }

        /// <summary>
        /// Any user name and password are accepted here, unlike SQL Server, which refuses a login
        /// whose credentials do not match; only the database name and packet size are read from the
        /// packet.
        /// </summary>
        void Login(byte[] msg)
        {
            m_packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(msg, 8)));
            string db = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), BitConverter.ToUInt16(msg, 70) * 2);
            var w = new Tds();
            try { m_sql.Use(db == "" ? "master" : db); }
            catch (SqlError e) { w.Error(e.Number, e.Message); w.Done(0xFD, 2, 0, -1); Send(w); return; }
            m_loginDb = m_sql.Database;
            w.EnvChange(1, m_sql.Database, "master");
            w.U8(0xE3); w.U16(8); w.U8(7); w.U8(5); w.Bytes(Tds.Collation); w.U8(0);
            w.EnvChange(4, m_packetSize.ToString(), "4096");
            var name = Encoding.Unicode.GetBytes("Microsoft SQL Server");
            w.U8(0xAD); w.U16(1 + 4 + 1 + name.Length + 4);
            w.U8(1); w.Bytes(new byte[] { 0x74, 0, 0, 4 }); w.U8(name.Length / 2); w.Bytes(name); w.Bytes(new byte[] { 11, 0, 0x0B, 0xB8 });
            w.Done(0xFD, 0, 0, -1);
            Send(w);
        }

        void Batch(string text) => Run(text, null, false);

        void Run(string text, Dictionary<string, object> pars, bool rpc)
        {
            var w = new Tds();
            string db = m_sql.Database;
            try
            {
                m_sql.Execute(text, pars, r =>
                {
                    if (m_sql.Database != db) { w.EnvChange(1, m_sql.Database, db); db = m_sql.Database; }
                    var part = new Tds();
                    if (r.Columns != null) part.ResultSet(r);
                    part.WriteTo(w);
                    w.Done(rpc ? 0xFF : 0xFD, 1 | (r.Count >= 0 ? 0x10 : 0), r.Columns != null ? 0xC1 : 0, r.Count);
                });
                // The RPC return status is always 0 here, unlike SQL Server, which returns the
                // procedure's own RETURN value.
                if (rpc) { w.U8(0x79); w.I32(0); w.Done(0xFE, 0, 0xE0, -1); }
                else w.Done(0xFD, 0, 0, -1);
            }
            catch (Exception e)
            {
                Console.Error.WriteLine("error: " + e.Message + "\n  in: " + text);
                w.Error(e is SqlError s ? s.Number : 50000, Regex.Replace(e.Message, @"^SQLite Error \d+: '(.*)'\.$", "$1", RegexOptions.Singleline));
                if (rpc) { w.U8(0x79); w.I32(0); w.Done(0xFE, 2, 0xE0, -1); }
                else w.Done(0xFD, 2, 0, -1);
            }
            Send(w);
        }

        void Rpc(byte[] msg)
        {
            var r = new Reader(msg, Headers(msg));
            int nameLen = r.U16();
            string proc = nameLen == 0xFFFF ? (r.U16() == 10 ? "sp_executesql" : "?") : r.Str(nameLen);
            r.U16();
            var pars = new List<KeyValuePair<string, object>>();
            while (r.Pos < msg.Length)
            {
                string name = r.Str(r.U8());
                r.U8();
                pars.Add(new KeyValuePair<string, object>(name, r.Value()));
            }
            if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) && pars.Count > 0)
                Run((string)pars[0].Value, pars.Skip(2).ToDictionary(p => p.Key, p => p.Value), true);
            else
                Run("EXEC " + proc + " " + string.Join(", ", pars.Select(p => p.Key + " = " + Sql.Literal(p.Value))), null, true);
        }

        void TransactionRequest(byte[] msg)
        {
            int kind = BitConverter.ToUInt16(msg, Headers(msg));
            var w = new Tds();
            try
            {
                // Only begin, commit and rollback requests act here. Other transaction-manager
                // requests, such as save points, get a plain DONE and change nothing, while SQL
                // Server carries them out.
                if (kind == 5) { m_sql.Begin(); w.U8(0xE3); w.U16(1 + 1 + 8 + 1); w.U8(8); w.U8(8); w.Bytes(BitConverter.GetBytes((long)m_spid)); w.U8(0); }
                else if (kind == 7 || kind == 8)
                {
                    if (kind == 7) m_sql.Commit(); else m_sql.Rollback();
                    w.U8(0xE3); w.U16(1 + 1 + 1 + 8); w.U8(kind == 7 ? 9 : 10); w.U8(0); w.U8(8); w.Bytes(BitConverter.GetBytes((long)m_spid));
                }
                w.Done(0xFD, 0, 0, -1);
            }
            catch (Exception e) { w.Error(50000, e.Message); w.Done(0xFD, 2, 0, -1); }
            Send(w);
        }
    }

    /// <summary>Reads parameter values of an RPC request.</summary>
    class Reader
    {
        readonly byte[] m_b;
        public int Pos;
        public Reader(byte[] b, int pos) { m_b = b; Pos = pos; }
        public int U8() => m_b[Pos++];
        public int U16() { Pos += 2; return BitConverter.ToUInt16(m_b, Pos - 2); }
        public byte[] Take(int n) { var r = new byte[n]; Array.Copy(m_b, Pos, r, 0, n); Pos += n; return r; }
        public string Str(int chars) => Encoding.Unicode.GetString(Take(chars * 2));

        public object Value()
        {
            int type = U8();
            switch (type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: // INTN BITN FLTN MONEYN DATETIMEN GUIDN
                    {
                        int max = U8(), len = U8();
                        if (len == 0) return null;
                        byte[] b = Take(len);
                        if (type == 0x26) return len == 1 ? b[0] : len == 2 ? BitConverter.ToInt16(b) : len == 4 ? BitConverter.ToInt32(b) : BitConverter.ToInt64(b);
                        if (type == 0x68) return b[0] != 0;
                        if (type == 0x6D) return len == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
                        if (type == 0x24) return new Guid(b);
                        if (type == 0x6E) return (len == 4 ? BitConverter.ToInt32(b) : ((long)BitConverter.ToInt32(b, 0) << 32) | BitConverter.ToUInt32(b, 4)) / 10000m;
                        var day = new DateTime(1900, 1, 1);
                        return len == 4 ? day.AddDays(BitConverter.ToUInt16(b)).AddMinutes(BitConverter.ToUInt16(b, 2))
                                        : day.AddDays(BitConverter.ToInt32(b)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3));
                    }
                case 0x6A: case 0x6C: // DECIMALN NUMERICN
                    {
                        U8(); U8(); int scale = U8(), len = U8();
                        if (len == 0) return null;
                        int sign = U8();
                        byte[] b = Take(len - 1);
                        decimal v = new decimal(BitConverter.ToInt32(b, 0), len > 5 ? BitConverter.ToInt32(b, 4) : 0, len > 9 ? BitConverter.ToInt32(b, 8) : 0, sign == 0, (byte)scale);
                        return v;
                    }
                case 0xE7: case 0xA7: case 0xEF: case 0xAF: case 0xA5: case 0xAD: // N/VAR/CHAR, VARBINARY/BINARY
                    {
                        int max = U16();
                        bool text = type != 0xA5 && type != 0xAD;
                        if (text) Take(5);
                        byte[] b;
                        if (max == 0xFFFF)
                        {
                            long total = BitConverter.ToInt64(Take(8));
                            if (total == -1) return null;
                            var ms = new MemoryStream();
                            for (int n; (n = BitConverter.ToInt32(Take(4))) != 0;) ms.Write(Take(n));
                            b = ms.ToArray();
                        }
                        else
                        {
                            int len = U16();
                            if (len == 0xFFFF) return null;
                            b = Take(len);
                        }
                        return !text ? b : type == 0xE7 || type == 0xEF ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
                    }
                case 0x63: case 0x23: case 0x22: // NTEXT TEXT IMAGE
                    {
                        Take(4);
                        if (type != 0x22) Take(5);
                        int len = BitConverter.ToInt32(Take(4));
                        if (len == -1) return null;
                        byte[] b = Take(len);
                        return type == 0x63 ? Encoding.Unicode.GetString(b) : type == 0x23 ? Encoding.Latin1.GetString(b) : b;
                    }
                case 0x28: case 0x29: case 0x2A: // DATEN TIMEN DATETIME2N
                    {
                        int scale = type == 0x28 ? 0 : U8(), len = U8();
                        if (len == 0) return null;
                        byte[] b = Take(len);
                        int tlen = type == 0x28 ? 0 : len - (type == 0x2A ? 3 : 0);
                        long ticks = 0;
                        for (int i = tlen - 1; i >= 0; i--) ticks = ticks * 256 + b[i];
                        for (int i = scale; i < 7; i++) ticks *= 10;
                        if (type == 0x29) return new TimeSpan(ticks);
                        int days = type == 0x28 ? b[0] | b[1] << 8 | b[2] << 16 : b[tlen] | b[tlen + 1] << 8 | b[tlen + 2] << 16;
                        return new DateTime(1, 1, 1).AddDays(days).AddTicks(ticks);
                    }
                default: throw new SqlError("unsupported parameter type 0x" + type.ToString("X2"));
            }
        }
    }

    /// <summary>Writes TDS tokens into a buffer.</summary>
    class Tds : MemoryStream
    {
        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
        public void U8(int v) => WriteByte((byte)v);
        public void U16(int v) { U8(v); U8(v >> 8); }
        public void I32(int v) => Write(BitConverter.GetBytes(v));
        public void Bytes(byte[] b) => Write(b, 0, b.Length);
        public void BStr(string s) { U8(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void UsStr(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

        public void EnvChange(int type, string now, string old)
        {
            U8(0xE3); U16(3 + 2 * (now.Length + old.Length)); U8(type); BStr(now); BStr(old);
        }

        public void Done(int token, int status, int cmd, long count)
        {
            U8(token); U16(status); U16(cmd); Write(BitConverter.GetBytes(Math.Max(0, count)));
        }

        public void Error(int number, string message)
        {
            if (message.Length > 4000) message = message.Substring(0, 4000);
            U8(0xAA); U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + 2 * "SqlServer".Length + 1 + 4);
            // Every error is sent with state 1 and severity 16 whatever its number, unlike SQL
            // Server, which sends each error's own state and severity.
            I32(number); U8(1); U8(16); UsStr(message); BStr("SqlServer"); BStr(""); I32(1);
        }

        public void ResultSet(Result r)
        {
            // Columns are described only as int, bit, float, decimal, datetime, uniqueidentifier,
            // varbinary(max) or nvarchar(max). Any other kind is sent as nvarchar(max), unlike SQL
            // Server, which sends each column's declared type and length.
            U8(0x81); U16(r.Columns.Length);
            for (int i = 0; i < r.Columns.Length; i++)
            {
                Col c = r.Columns[i];
                I32(0); U16(c.Identity ? 0x11 : 0x09);
                switch (c.Kind)
                {
                    case 'i': U8(0x26); U8(c.Size); break;
                    case 'b': U8(0x68); U8(1); break;
                    case 'f': U8(0x6D); U8(c.Size); break;
                    case 'm': U8(0x6A); U8(17); U8(38); U8(c.Size); break;
                    case 'd': U8(0x6F); U8(8); break;
                    case 'g': U8(0x24); U8(16); break;
                    case 'x': U8(0xA5); U16(0xFFFF); break;
                    default: U8(0xE7); U16(0xFFFF); Bytes(Collation); break;
                }
                BStr(c.Name);
            }
            var tables = r.Columns.Where(c => !string.IsNullOrEmpty(c.Table)).Select(c => c.Table).Distinct().ToList();
            if (tables.Count > 0)
            {
                var t = new Tds();
                foreach (string name in tables) { t.U8(1); t.UsStr(name); }
                U8(0xA4); U16((int)t.Length); t.WriteTo(this);
                t = new Tds();
                for (int i = 0; i < r.Columns.Length; i++)
                {
                    Col c = r.Columns[i];
                    bool renamed = c.Base != null && c.Base != c.Name;
                    t.U8(i + 1); t.U8(tables.IndexOf(c.Table) + 1); t.U8((c.Table == null ? 0x04 : 0) | (c.Key ? 0x08 : 0) | (renamed ? 0x20 : 0));
                    if (renamed) t.BStr(c.Base);
                }
                U8(0xA5); U16((int)t.Length); t.WriteTo(this);
            }
            foreach (object[] row in r.Rows)
            {
                U8(0xD1);
                for (int i = 0; i < row.Length; i++) Value(r.Columns[i], row[i]);
            }
        }

        void Value(Col c, object v)
        {
            if (v == null || v is DBNull)
            {
                if (c.Kind == 'x' || c.Kind == 's') Write(BitConverter.GetBytes(-1L));
                else U8(0);
                return;
            }
            var inv = CultureInfo.InvariantCulture;
            switch (c.Kind)
            {
                case 'i':
                    long l = v is string si ? long.Parse(si.Trim(), inv) : Convert.ToInt64(v, inv);
                    U8(c.Size); Write(BitConverter.GetBytes(l), 0, c.Size); break;
                case 'b':
                    U8(1); U8(v is string sb ? (sb == "1" || sb.Equals("true", StringComparison.OrdinalIgnoreCase) ? 1 : 0) : Convert.ToInt64(v, inv) != 0 ? 1 : 0); break;
                case 'f':
                    double d = Convert.ToDouble(v, inv);
                    U8(c.Size); Bytes(c.Size == 4 ? BitConverter.GetBytes((float)d) : BitConverter.GetBytes(d)); break;
                case 'm':
                    decimal m = Math.Round(v is double dd ? (decimal)dd : Convert.ToDecimal(v, inv), c.Size, MidpointRounding.AwayFromZero);
                    for (int i = 0; i < c.Size; i++) m *= 10;
                    int[] bits = decimal.GetBits(Math.Truncate(m));
                    U8(17); U8(m < 0 ? 0 : 1); I32(bits[0]); I32(bits[1]); I32(bits[2]); I32(0); break;
                case 'd':
                    DateTime t = v is DateTime dt ? dt : v as string == "" ? new DateTime(1900, 1, 1) : DateTime.Parse(Convert.ToString(v, inv).Replace('/', '-'), inv); // '' in a datetime column is 1900-01-01
                    U8(8); I32((t.Date - new DateTime(1900, 1, 1)).Days); Write(BitConverter.GetBytes((uint)Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3))); break;
                case 'g':
                    U8(16); Bytes(v is byte[] gb ? gb : Guid.Parse(Convert.ToString(v, inv)).ToByteArray()); break;
                default:
                    byte[] b = v is byte[] bb ? (c.Kind == 'x' ? bb : Encoding.Unicode.GetBytes(Encoding.UTF8.GetString(bb)))
                             : c.Kind == 'x' ? Encoding.UTF8.GetBytes(Convert.ToString(v, inv))
                             : Encoding.Unicode.GetBytes(v is double dv ? dv.ToString("R", inv) : Convert.ToString(v, inv));
                    Write(BitConverter.GetBytes((long)b.Length));
                    if (b.Length > 0) { I32(b.Length); Bytes(b); }
                    I32(0); break;
            }
        }
    }
}
