// Stand-in for Microsoft SQL Server (a server that cannot be had here): a small TDS 7.4 server
// that Mono's own System.Data.SqlClient connects to on 127.0.0.1. It accepts any login, runs SQL
// batches, sp_executesql calls and transaction requests, and hands each statement to SQLite
// (Mono.Data.Sqlite), one database file <data-folder>/<catalog>.db per catalog (see Database.cs).
//   mono TdsServer.exe <port> <data-folder> [<catalog>=<schema-and-seed.sql> ...]
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace TdsServer
{
    public sealed class Server : IDisposable
    {
        readonly TcpListener listener;
        readonly string folder;
        readonly List<Session> sessions = new List<Session>();

        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: TdsServer.exe <port> <data-folder> [<catalog>=<schema-and-seed.sql> ...]");
                return 2;
            }
            var map = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            for (int i = 2; i < args.Length; i++)
            {
                int eq = args[i].IndexOf('=');
                if (eq <= 0) { Console.Error.WriteLine("not <catalog>=<file.sql>: " + args[i]); return 2; }
                map[args[i].Substring(0, eq)] = args[i].Substring(eq + 1);
            }
            try { Start(int.Parse(args[0]), args[1], map); }
            catch (Exception e) { Console.Error.WriteLine("TdsServer: " + e.Message); return 1; }
            Console.WriteLine("TdsServer listening on 127.0.0.1:" + args[0]);
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }

        /// <summary>Creates the missing catalogs from their .sql (a path, or the SQL text itself), then listens.</summary>
        public static Server Start(int port, string dataFolder, IDictionary<string, string> catalogSql)
        {
            Directory.CreateDirectory(dataFolder);
            if (catalogSql != null)
                foreach (var kv in catalogSql)
                    if (Database.Find(dataFolder, kv.Key) == null)
                        Database.Create(Path.Combine(dataFolder, kv.Key + ".db"), File.Exists(kv.Value) ? File.ReadAllText(kv.Value) : kv.Value);
            var server = new Server(port, dataFolder);
            new Thread(server.Accept) { IsBackground = true, Name = "TdsServer:" + port }.Start();
            return server;
        }

        Server(int port, string dataFolder)
        {
            folder = dataFolder;
            listener = new TcpListener(IPAddress.Loopback, port);
            listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
            listener.Start();
        }

        void Accept()
        {
            try
            {
                while (true)
                {
                    var session = new Session(listener.AcceptTcpClient(), folder);
                    lock (sessions) sessions.Add(session);
                    new Thread(() => { session.Run(); lock (sessions) sessions.Remove(session); }) { IsBackground = true }.Start();
                }
            }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
        }

        public void Stop()
        {
            listener.Stop();
            lock (sessions) foreach (var s in sessions.ToArray()) s.Close();
            for (int i = 0; i < 100 && sessions.Count > 0; i++) Thread.Sleep(50);     // let them close their files
            System.Data.SqlClient.SqlConnection.ClearAllPools();    // pooled connections of this process are closed now
        }

        public void Dispose() { Stop(); }
    }

    /// <summary>One client connection: reads TDS messages and answers them.</summary>
    sealed class Session
    {
        readonly TcpClient client;
        readonly Stream stream;
        readonly string folder;
        Database db;
        int packetSize = 4096;
        byte packetId;

        public Session(TcpClient c, string dataFolder)
        {
            client = c;
            client.NoDelay = true;
            stream = c.GetStream();
            folder = dataFolder;
        }

        public void Close()
        {
            try { client.Close(); } catch (Exception) { }
        }

        public void Run()
        {
            try
            {
                byte type, status;
                byte[] msg;
                while ((msg = Read(out type, out status)) != null)
                {
                    var w = new TokenWriter();
                    if ((status & 0x18) != 0 && db != null) db.Reset(w);     // pooled connection reused
                    try
                    {
                        switch (type)
                        {
                            case 0x12: PreLogin(w); break;
                            case 0x10: Login(msg, w); break;
                            case 0x01: db.Execute(Encoding.Unicode.GetString(msg, SkipHeaders(msg), msg.Length - SkipHeaders(msg)), null, w, false); break;
                            case 0x03: Rpc(msg, w); break;
                            case 0x0E: Transaction(msg, w); break;
                            case 0x06: w.Done(0xFD, 0x20, 0, 0); break;
                            default: throw new SqlError(50000, "Unsupported TDS message type " + type);
                        }
                    }
                    catch (Exception e) when (!(e is IOException))
                    {
                        w.Error(e is SqlError ? ((SqlError)e).Number : 50000, e.Message);
                        w.Done(type == 0x03 ? (byte)0xFE : (byte)0xFD, 0x02, 0, 0);
                    }
                    Send(w.ToArray());
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally
            {
                if (db != null) db.Dispose();
                Close();
            }
        }

        // ---- packets ----

        byte[] Read(out byte type, out byte status)
        {
            type = status = 0;
            var body = new MemoryStream();
            var head = new byte[8];
            bool first = true;
            while (true)
            {
                if (!Fill(head, 8)) return null;
                if (first) { type = head[0]; status = head[1]; first = false; }
                int len = (head[2] << 8) | head[3];
                var data = new byte[len - 8];
                if (!Fill(data, data.Length)) return null;
                body.Write(data, 0, data.Length);
                if ((head[1] & 0x01) != 0) return body.ToArray();
            }
        }

        bool Fill(byte[] buf, int count)
        {
            for (int got = 0, n; got < count; got += n)
                if ((n = stream.Read(buf, got, count - got)) <= 0) return false;
            return true;
        }

        void Send(byte[] data)
        {
            int max = packetSize - 8, off = 0;
            do
            {
                int n = Math.Min(max, data.Length - off);
                var p = new byte[n + 8];
                p[0] = 0x04;
                p[1] = (byte)(off + n == data.Length ? 1 : 0);
                p[2] = (byte)((n + 8) >> 8);
                p[3] = (byte)(n + 8);
                p[6] = ++packetId;
                Buffer.BlockCopy(data, off, p, 8, n);
                stream.Write(p, 0, p.Length);
                off += n;
            } while (off < data.Length);
            stream.Flush();
        }

        static int SkipHeaders(byte[] msg)
        {
            return BitConverter.ToInt32(msg, 0);    // ALL_HEADERS: total length comes first
        }

        // ---- login ----

        void PreLogin(TokenWriter w)
        {
            // VERSION, ENCRYPTION (not supported: no TLS at all), INSTOPT, THREADID, MARS (off)
            byte[][] opts = { new byte[] { 11, 0, 0x0C, 0x38, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[4], new byte[] { 0 } };
            int off = opts.Length * 5 + 1;
            for (int i = 0; i < opts.Length; i++)
            {
                w.Write((byte)i); w.Write((byte)(off >> 8)); w.Write((byte)off);
                w.Write((byte)0); w.Write((byte)opts[i].Length);
                off += opts[i].Length;
            }
            w.Write((byte)0xFF);
            foreach (var o in opts) w.Write(o);
        }

        void Login(byte[] m, TokenWriter w)
        {
            packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(m, 8)));
            // Only the database name is read from the login record. User name and password are
            // never looked at, so any credentials are accepted, unlike SQL Server, which refuses a
            // login it cannot authenticate.
            string catalog = Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 68), 2 * BitConverter.ToUInt16(m, 70));
            string path = catalog.Length == 0 ? null : Database.Find(folder, catalog);
            if (path == null)
                throw new SqlError(4060, "Cannot open database \"" + catalog + "\" requested by the login. The login failed.");
            db = new Database(path);
            w.EnvChange(1, TokenWriter.BVarChar(catalog), TokenWriter.BVarChar("master"));
            // Every catalog reports the same fixed collation, whereas SQL Server reports the
            // collation of the database that was opened.
            w.EnvChange(7, new byte[] { 5, 0x09, 0x04, 0xD0, 0x00, 0x34 }, new byte[] { 0 });   // SQL_Latin1_General_CP1_CI_AS
            w.LoginAck();
            w.EnvChange(4, TokenWriter.BVarChar(packetSize.ToString()), TokenWriter.BVarChar("4096"));
            w.Done(0xFD, 0, 0, 0);
        }

        // ---- transaction manager requests (SqlConnection.BeginTransaction, Commit, Rollback) ----

        void Transaction(byte[] m, TokenWriter w)
        {
            int p = SkipHeaders(m);
            switch (BitConverter.ToUInt16(m, p))
            {
                case 5: db.Begin(w); break;
                case 7:
                    db.Commit(w);
                    p += 3 + 2 * m[p + 2];      // name, then flags: 1 = begin a new transaction
                    if (p < m.Length && (m[p] & 1) != 0) db.Begin(w);
                    break;
                case 8: db.Rollback(w); break;
                default: throw new SqlError(50000, "Unsupported transaction manager request");
            }
            w.Done(0xFD, 0, 0, 0);
        }

        // ---- RPC: sp_executesql with typed parameters ----

        void Rpc(byte[] m, TokenWriter w)
        {
            var r = new BinaryReader(new MemoryStream(m));
            r.BaseStream.Position = SkipHeaders(m);
            while (r.BaseStream.Position < m.Length)
            {
                int nameLen = r.ReadUInt16();
                string proc = nameLen == 0xFFFF ? (r.ReadUInt16() == 10 ? "sp_executesql" : "#proc") : Ucs2(r, nameLen);
                r.ReadUInt16();     // option flags
                var values = new List<KeyValuePair<string, object>>();
                while (r.BaseStream.Position < m.Length && m[r.BaseStream.Position] != 0x80 && m[r.BaseStream.Position] != 0xFF)
                {
                    string name = Ucs2(r, r.ReadByte());
                    r.ReadByte();   // status flags
                    values.Add(new KeyValuePair<string, object>(name, ParamReader.Read(r)));
                }
                // Only sp_executesql runs, whether named or sent as procedure id 10. Any other
                // procedure fails with error 2812, while SQL Server would run any stored procedure
                // that exists.
                if (!proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) || values.Count == 0)
                    throw new SqlError(2812, "Could not find stored procedure '" + proc + "'.");
                var prms = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                for (int i = 2; i < values.Count; i++) prms[values[i].Key] = values[i].Value;
                db.Execute(values[0].Value as string ?? "", prms, w, true);
                w.ReturnStatus(0);
                bool more = r.BaseStream.Position < m.Length;
                if (more) r.ReadByte();     // batch separator
                w.Done(0xFE, (ushort)(more ? 1 : 0), 0, 0);
            }
        }

        static string Ucs2(BinaryReader r, int chars)
        {
            return Encoding.Unicode.GetString(r.ReadBytes(chars * 2));
        }
    }

    /// <summary>Reads one RPC parameter value (TYPE_INFO followed by the value) into a CLR value.</summary>
    static class ParamReader
    {
        static readonly DateTime Base1900 = new DateTime(1900, 1, 1);

        public static object Read(BinaryReader r)
        {
            byte t = r.ReadByte();
            if (t == 0x24 || t == 0x26 || t == 0x68 || t == 0x6D || t == 0x6F || t == 0x6A || t == 0x6C)
            {
                r.ReadByte();   // max length
                byte prec = 0, scale = 0;
                if (t == 0x6A || t == 0x6C) { prec = r.ReadByte(); scale = r.ReadByte(); }
                int len = r.ReadByte();
                if (len == 0) return DBNull.Value;
                switch (t)
                {
                    case 0x24: return new Guid(r.ReadBytes(16));
                    case 0x26: return len == 1 ? r.ReadByte() : len == 2 ? r.ReadInt16() : len == 4 ? r.ReadInt32() : r.ReadInt64();
                    case 0x68: return r.ReadByte() != 0;
                    case 0x6D: return len == 4 ? r.ReadSingle() : r.ReadDouble();
                    case 0x6F:
                        if (len == 4) return Base1900.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16());
                        return Base1900.AddDays(r.ReadInt32()).AddMilliseconds(Math.Round(r.ReadUInt32() * 10 / 3.0));
                    default:
                        bool positive = r.ReadByte() == 1;
                        var data = new int[4];
                        for (int i = 0; i < (len - 1) / 4; i++) data[i] = r.ReadInt32();
                        return new SqlDecimal(prec, scale, positive, data).Value;
                }
            }
            if (t == 0xA7 || t == 0xAF || t == 0xE7 || t == 0xEF || t == 0x23 || t == 0x63)  // (n)varchar, (n)char, (n)text
            {
                bool text = t == 0x23 || t == 0x63;
                int max = text ? r.ReadInt32() : r.ReadUInt16(), len;
                byte[] collation = r.ReadBytes(5), b;
                if (!text && max == 0xFFFF) b = Plp(r);
                else b = (len = text ? r.ReadInt32() : r.ReadUInt16()) == (text ? -1 : 0xFFFF) ? null : r.ReadBytes(len);
                if (b == null) return DBNull.Value;
                return t == 0xE7 || t == 0xEF || t == 0x63 ? Encoding.Unicode.GetString(b) : Ansi(collation).GetString(b);
            }
            throw new SqlError(8016, "Unsupported parameter data type 0x" + t.ToString("X2"));
        }

        static Encoding Ansi(byte[] collation)
        {
            try { return Encoding.GetEncoding(new System.Globalization.CultureInfo(collation[0] | ((collation[1] & 0x0F) << 8)).TextInfo.ANSICodePage); }
            catch (Exception) { return Encoding.GetEncoding(28591); }
        }

        static byte[] Plp(BinaryReader r)
        {
            if (r.ReadUInt64() == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            for (int n; (n = r.ReadInt32()) != 0;) ms.Write(r.ReadBytes(n), 0, n);
            return ms.ToArray();
        }
    }

    /// <summary>Builds a TDS token stream (little-endian) for one response message.</summary>
    sealed class TokenWriter : BinaryWriter
    {
        public TokenWriter() : base(new MemoryStream()) { }

        public byte[] ToArray() { return ((MemoryStream)BaseStream).ToArray(); }

        public static byte[] BVarChar(string s)
        {
            var b = new byte[1 + 2 * s.Length];
            b[0] = (byte)s.Length;
            Encoding.Unicode.GetBytes(s, 0, s.Length, b, 1);
            return b;
        }

        void UsVarChar(string s) { Write((ushort)s.Length); Write(Encoding.Unicode.GetBytes(s)); }

        public void Done(byte token, ushort status, ushort curCmd, long count)
        {
            Write(token); Write(status); Write(curCmd); Write(count);
        }

        public void EnvChange(byte type, byte[] newValue, byte[] oldValue)
        {
            Write((byte)0xE3); Write((ushort)(1 + newValue.Length + oldValue.Length));
            Write(type); Write(newValue); Write(oldValue);
        }

        public void LoginAck()
        {
            byte[] name = BVarChar("Microsoft SQL Server");
            Write((byte)0xAD); Write((ushort)(1 + 4 + name.Length + 4));
            Write((byte)1); Write(new byte[] { 0x74, 0, 0, 4 });     // T-SQL, TDS 7.4
            Write(name); Write(new byte[] { 11, 0, 0x0C, 0x38 });
        }

        public void Error(int number, string message)
        {
            Write((byte)0xAA); Write((ushort)(4 + 1 + 1 + 2 + 2 * message.Length + 1 + 2 * 9 + 1 + 4));
            Write(number); Write((byte)1); Write((byte)16);
            UsVarChar(message); Write(BVarChar("TdsServer")); Write((byte)0); Write(1);
        }

        public void ReturnStatus(int value) { Write((byte)0x79); Write(value); }

        public void Results(List<Column> cols, List<object[]> rows)
        {
            Write((byte)0x81); Write((ushort)cols.Count);
            foreach (var c in cols)
            {
                // Every column is described as nullable with user type 0, whatever the SQLite
                // column allows, while SQL Server reports each column's actual nullability.
                Write(0); Write((ushort)1);     // user type, flags: nullable
                switch (c.Kind)
                {
                    case "int": Write((byte)0x26); Write((byte)4); break;
                    case "bigint": Write((byte)0x26); Write((byte)8); break;
                    case "bit": Write((byte)0x68); Write((byte)1); break;
                    case "float": Write((byte)0x6D); Write((byte)8); break;
                    case "decimal": Write((byte)0x6A); Write((byte)17); Write(c.Precision); Write(c.Scale); break;
                    case "datetime": Write((byte)0x6F); Write((byte)8); break;
                    case "guid": Write((byte)0x24); Write((byte)16); break;
                    default:
                        Write((byte)0xE7); Write((ushort)(c.Max ? 0xFFFF : 8000));
                        Write(new byte[] { 0x09, 0x04, 0xD0, 0x00, 0x34 });
                        break;
                }
                // an unaliased expression column has no name, as on SQL Server
                Write(BVarChar(c.Name.Length > 128 || c.Name.IndexOfAny(new[] { '(', ' ' }) >= 0 ? "" : c.Name));
            }
            foreach (var row in rows)
            {
                Write((byte)0xD1);
                for (int i = 0; i < cols.Count; i++) Value(cols[i], row[i]);
            }
        }

        void Value(Column c, object v)
        {
            if (c.Kind == "text")
            {
                byte[] b = v == null ? null : Encoding.Unicode.GetBytes((string)v);
                if (!c.Max) { Write((ushort)(b == null ? 0xFFFF : b.Length)); if (b != null) Write(b); }
                else if (b == null) Write(ulong.MaxValue);
                else { Write((ulong)b.Length); if (b.Length > 0) { Write(b.Length); Write(b); } Write(0); }
                return;
            }
            if (v == null) { Write((byte)0); return; }
            switch (c.Kind)
            {
                case "int": Write((byte)4); Write((int)(long)v); break;
                case "bigint": Write((byte)8); Write((long)v); break;
                case "bit": Write((byte)1); Write((byte)((bool)v ? 1 : 0)); break;
                case "float": Write((byte)8); Write((double)v); break;
                case "guid": Write((byte)16); Write(((Guid)v).ToByteArray()); break;
                case "decimal":
                    var d = (SqlDecimal)v;
                    Write((byte)17); Write((byte)(d.IsPositive ? 1 : 0));
                    foreach (int x in d.Data) Write(x);
                    break;
                case "datetime":
                    var t = (DateTime)v;
                    int days = (t.Date - new DateTime(1900, 1, 1)).Days;
                    long ticks = (long)Math.Round((t - t.Date).TotalMilliseconds * 0.3);
                    if (ticks >= 300L * 86400) { days++; ticks = 0; }
                    Write((byte)8); Write(days); Write((uint)ticks);
                    break;
            }
        }
    }

    /// <summary>An error the client raises as SqlException.</summary>
    sealed class SqlError : Exception
    {
        public readonly int Number;
        public SqlError(int number, string message) : base(message) { Number = number; }
    }
}
