// Stand-in for Microsoft SQL Server: one client connection. PRELOGIN (no encryption, MARS echoed) and LOGIN7,
// then requests as plain TDS packets or, with MARS, in SMUX frames (one TDS stream per session). Every request
// is handed to the engine's Session of this connection; its results go back as TDS tokens.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Threading;
using SqlServerStandIn.Engine;

namespace SqlServerStandIn.Tds
{
    /// <summary>
    /// Serves one client connection on its own thread. Run first answers a PRELOGIN message and
    /// then a LOGIN7 message. After a successful login it loops over either plain TDS messages or
    /// SMUX frames, which start with the byte 0x53, until the stream ends or fails. Handle passes
    /// each complete request (a batch, an RPC or a transaction-manager request) to the connection's
    /// engine Session and turns the Results into tokens through TdsWriter. Send then cuts those
    /// tokens into response packets of the negotiated size, wrapped in DATA frames when the request
    /// came on a SMUX session.
    /// </summary>
    internal sealed class TdsConnection
    {
        private const byte SmuxSyn = 0x01, SmuxAck = 0x02, SmuxFin = 0x04, SmuxData = 0x08;
        private const uint SmuxWindow = 4;
        private static int _lastSpid = 50;

        private readonly TcpClient _client;
        private readonly Stream _stream;
        private readonly Server _server;
        private readonly int _spid = Interlocked.Increment(ref _lastSpid);
        private readonly Dictionary<ushort, SmuxSession> _sessions = new Dictionary<ushort, SmuxSession>();
        private Session _session;
        private int _packetSize = 4096;
        private long _transaction;

        private sealed class SmuxSession
        {
            public uint Received, Sent;
            public MemoryStream Message;
            public byte Type, Status;
        }

        public TdsConnection(TcpClient client, Server server)
        {
            _client = client;
            _stream = client.GetStream();
            _server = server;
        }

        public void Run()
        {
            try
            {
                byte type, status;
                var data = ReadMessage(out type, out status);
                if (type != 18) return;
                Send(null, PreLogin(data));
                data = ReadMessage(out type, out status);
                if (type != 16 || !Login(data)) return;
                while (true)
                {
                    int first = ReadByte();
                    if (first == 0x53) ReadSmux();
                    else
                    {
                        data = ReadMessage(out type, out status, first);
                        Send(null, Handle(type, status, data));
                    }
                }
            }
            catch (EndOfStreamException) { }
            catch (IOException) { }
            catch (Exception ex) { Console.Error.WriteLine("connection " + _spid + ": " + ex); }
            finally
            {
                if (_session != null) _session.Dispose();
                _client.Close();
            }
        }

        #region transport

        private int ReadByte()
        {
            int b = _stream.ReadByte();
            if (b < 0) throw new EndOfStreamException();
            return b;
        }

        private byte[] ReadExactly(int count)
        {
            var buffer = new byte[count];
            for (int read = 0; read < count;)
            {
                int n = _stream.Read(buffer, read, count - read);
                if (n <= 0) throw new EndOfStreamException();
                read += n;
            }
            return buffer;
        }

        // A whole TDS message of plain packets; firstByte: the packet type already read.
        private byte[] ReadMessage(out byte type, out byte status, int firstByte = -1)
        {
            var message = new MemoryStream();
            type = 0; status = 0;
            while (true)
            {
                var header = new byte[8];
                int at = 0;
                if (firstByte >= 0) { header[0] = (byte)firstByte; at = 1; firstByte = -1; }
                Array.Copy(ReadExactly(8 - at), 0, header, at, 8 - at);
                int length = (header[2] << 8) | header[3];
                var body = ReadExactly(length - 8);
                if (message.Length == 0) { type = header[0]; status = header[1]; }
                message.Write(body, 0, body.Length);
                if ((header[1] & 0x01) != 0) return message.ToArray();
            }
        }

        // One SMUX frame (its first byte read): opens, closes or feeds a session; a complete message is handled
        // and answered on its session.
        private void ReadSmux()
        {
            var h = ReadExactly(15);
            byte flags = h[0];
            ushort sid = BitConverter.ToUInt16(h, 1);
            int length = BitConverter.ToInt32(h, 3);
            var payload = ReadExactly(length - 16);
            SmuxSession s;
            if (flags == SmuxFin) { _sessions.Remove(sid); return; }
            if (!_sessions.TryGetValue(sid, out s)) _sessions[sid] = s = new SmuxSession();
            if (flags != SmuxData) return;
            s.Received++;
            if (s.Message == null) { s.Message = new MemoryStream(); s.Type = payload[0]; s.Status = payload[1]; }
            s.Message.Write(payload, 8, payload.Length - 8);
            if ((payload[1] & 0x01) == 0)
            {
                WriteSmux(SmuxAck, sid, s, null);
                return;
            }
            var data = s.Message.ToArray();
            s.Message = null;
            Send(sid, Handle(s.Type, s.Status, data));
        }

        private void WriteSmux(byte flags, ushort sid, SmuxSession s, byte[] packet)
        {
            int length = 16 + (packet == null ? 0 : packet.Length);
            var frame = new byte[length];
            frame[0] = 0x53;
            frame[1] = flags;
            BitConverter.GetBytes(sid).CopyTo(frame, 2);
            BitConverter.GetBytes(length).CopyTo(frame, 4);
            BitConverter.GetBytes(flags == SmuxData ? ++s.Sent : s.Sent).CopyTo(frame, 8);
            BitConverter.GetBytes(s.Received + SmuxWindow).CopyTo(frame, 12);
            if (packet != null) packet.CopyTo(frame, 16);
            _stream.Write(frame, 0, frame.Length);
        }

        // Splits a token stream into response packets (type 4) of the negotiated size; on a SMUX session each
        // packet goes in a DATA frame.
        private void Send(ushort? sid, byte[] tokens)
        {
            if (tokens == null) return;
            int room = _packetSize - 8;
            byte id = 1;
            for (int at = 0; at == 0 || at < tokens.Length; at += room)
            {
                int count = Math.Min(room, tokens.Length - at);
                var packet = new byte[count + 8];
                packet[0] = 4;
                packet[1] = (byte)(at + count >= tokens.Length ? 0x01 : 0x00);
                packet[2] = (byte)((count + 8) >> 8);
                packet[3] = (byte)(count + 8);
                packet[4] = (byte)(_spid >> 8);
                packet[5] = (byte)_spid;
                packet[6] = id++;
                Array.Copy(tokens, at, packet, 8, count);
                if (sid.HasValue)
                {
                    SmuxSession s;
                    if (!_sessions.TryGetValue(sid.Value, out s)) return;
                    WriteSmux(SmuxData, sid.Value, s, packet);
                }
                else _stream.Write(packet, 0, packet.Length);
                if (count == 0) break;
            }
            _stream.Flush();
        }

        #endregion

        #region login

        private static byte[] PreLogin(byte[] request)
        {
            byte mars = 0;
            for (int at = 0; at < request.Length && request[at] != 0xFF; at += 5)
            {
                int offset = (request[at + 1] << 8) | request[at + 2];
                if (request[at] == 4 && offset < request.Length) mars = request[offset];
            }
            // VERSION, ENCRYPTION (NOT_SUP), INSTOPT, THREADID, MARS
            var values = new[] { new byte[] { 12, 0, 0x17, 0x88, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new[] { mars } };
            var response = new MemoryStream();
            int dataAt = values.Length * 5 + 1;
            for (int i = 0; i < values.Length; i++)
            {
                response.Write(new[] { (byte)i, (byte)(dataAt >> 8), (byte)dataAt, (byte)0, (byte)values[i].Length }, 0, 5);
                dataAt += values[i].Length;
            }
            response.WriteByte(0xFF);
            foreach (var v in values) response.Write(v, 0, v.Length);
            return response.ToArray();
        }

        private bool Login(byte[] data)
        {
            int packetSize;
            string user, password, database;
            TdsReader.Login7(data, out packetSize, out user, out password, out database);
            var w = new TdsWriter();
            if (!_server.CheckLogin(user, password))
            {
                Refuse(w, 18456, "Login failed for user '" + user + "'.", 14);
                return false;
            }
            if (database.Length == 0) database = "master";
            try
            {
                _session = new Session(_server, _server.GetDatabase(database), user);
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("database " + database + ": " + ex);
                Refuse(w, 4060, "Cannot open database \"" + database + "\" requested by the login. The login failed.", 11);
                return false;
            }
            int oldSize = _packetSize;
            if (packetSize >= 512 && packetSize <= 32767) _packetSize = packetSize;
            w.EnvChange(1, _session.Database.Name, "master");
            w.EnvChange(7, TdsWriter.Collation, new byte[0]);
            w.EnvChange(2, "us_english", "");
            w.EnvChange(4, _packetSize.ToString(), oldSize.ToString());
            w.LoginAck(0x74000004);
            w.Done(0xFD, TdsWriter.DoneFinal, 0, 0);
            Send(null, w.ToArray());
            return true;
        }

        private void Refuse(TdsWriter w, int number, string message, byte severity)
        {
            w.Message(new SqlError { Number = number, Message = message, Severity = severity }, false);
            w.Done(0xFD, TdsWriter.DoneError, 0, 0);
            Send(null, w.ToArray());
        }

        #endregion

        #region requests

        private byte[] Handle(byte type, byte status, byte[] data)
        {
            var w = new TdsWriter();
            if (type == 6)
            {
                w.Done(0xFD, TdsWriter.DoneAttn, 0, 0);
                return w.ToArray();
            }
            if ((status & 0x18) != 0)
            {
                // RESETCONNECTION: the session is as after the login
                var before = _session.Database;
                _session.Reset();
                w.EnvChange(18, new byte[0], new byte[0]);
                if (_session.Database != before) w.EnvChange(1, _session.Database.Name, before.Name);
            }
            var database = _session.Database;
            bool inTransaction = _session.InTransaction;
            var r = new TdsReader(data);
            try
            {
                switch (type)
                {
                    case 1:
                        r.SkipAllHeaders();
                        Batch(w, _session.ExecuteBatch(r.Rest()), database, inTransaction);
                        break;
                    case 3:
                        r.SkipAllHeaders();
                        Rpc(w, r, database, inTransaction);
                        break;
                    case 14:
                        r.SkipAllHeaders();
                        TransactionRequest(w, r);
                        break;
                    default:
                        throw new NotSupportedException("TDS packet type " + type);
                }
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("connection " + _spid + ": " + ex);
                w = new TdsWriter();
                // In this stub, any failure of the engine or of parsing reaches the client as
                // error 50000, carrying the exception's text and severity 16. SQL Server instead
                // reports each error under its own number and severity.
                w.Message(new SqlError { Number = 50000, Message = ex.Message }, false);
                w.Done(type == 3 ? (byte)0xFE : (byte)0xFD, TdsWriter.DoneError, 0, 0);
            }
            return w.ToArray();
        }

        // Tokens of the results; every DONE but the last is written with MORE, the last one is handed back.
        private void Results(TdsWriter w, List<Result> results, byte doneToken, bool writeLast, out ushort lastStatus,
            out ushort lastCmd, out long lastRows, ref bool error)
        {
            lastStatus = TdsWriter.DoneFinal; lastCmd = 0; lastRows = 0;
            bool pending = false;
            foreach (var result in results)
            {
                bool hasColumns = result.Columns != null && result.Columns.Count > 0;
                if (!hasColumns && result.RowsAffected < 0 && result.Error == null) continue;
                if (pending) w.Done(doneToken, (ushort)(lastStatus | TdsWriter.DoneMore), lastCmd, lastRows);
                if (result.Error != null) { w.Message(result.Error, false); error = true; }
                if (hasColumns)
                {
                    w.ColMetadata(result.Columns);
                    if (result.KeyInfo) w.BrowseInfo(result.Columns);
                    if (result.Rows != null) foreach (var row in result.Rows) w.Row(result.Columns, row);
                }
                lastStatus = (ushort)((result.Error != null ? TdsWriter.DoneError : 0)
                                      | (result.RowsAffected >= 0 || hasColumns ? TdsWriter.DoneCount : 0));
                lastCmd = hasColumns ? TdsWriter.CmdSelect : TdsWriter.CmdInsert;
                lastRows = result.RowsAffected >= 0 ? result.RowsAffected : hasColumns && result.Rows != null ? result.Rows.Count : 0;
                pending = true;
            }
            if (pending && writeLast) w.Done(doneToken, (ushort)(lastStatus | TdsWriter.DoneMore), lastCmd, lastRows);
        }

        private void Batch(TdsWriter w, List<Result> results, Database database, bool inTransaction)
        {
            ushort status, cmd;
            long rows;
            bool error = false;
            Results(w, results, 0xFD, false, out status, out cmd, out rows, ref error);
            Changes(w, database, inTransaction, error);
            w.Done(0xFD, status, cmd, rows);
        }

        // ENVCHANGE for a changed database (USE) and a transaction begun or ended by the statements.
        private void Changes(TdsWriter w, Database database, bool inTransaction, bool error)
        {
            if (_session.Database != database) w.EnvChange(1, _session.Database.Name, database.Name);
            if (inTransaction && !_session.InTransaction) w.EnvChange(error ? (byte)10 : (byte)9, new byte[0], Descriptor());
            if (!inTransaction && _session.InTransaction) { _transaction++; w.EnvChange(8, Descriptor(), new byte[0]); }
        }

        private byte[] Descriptor() { return BitConverter.GetBytes(_transaction); }

        // RPC: sp_executesql, the prepared-statement procedures or a procedure by name (all run by the engine); RETURNSTATUS and output parameters before DONEPROC.
        private void Rpc(TdsWriter w, TdsReader r, Database database, bool inTransaction)
        {
            string name = r.RpcName();
            r.UShort(); // option flags
            var parameters = r.RpcParameters();
            var results = _session.ExecuteRpc(name, parameters);
            ushort status, cmd;
            long rows;
            bool error = false;
            Results(w, results, 0xFF, true, out status, out cmd, out rows, ref error);
            int? returnStatus = null;
            var outputs = new List<Parameter>();
            foreach (var result in results)
            {
                if (result.ReturnStatus.HasValue) returnStatus = result.ReturnStatus;
                if (result.OutputParameters != null) outputs.AddRange(result.OutputParameters);
            }
            w.ReturnStatus(returnStatus ?? (error ? -6 : 0));
            foreach (var output in outputs)
            {
                int ordinal = parameters.FindIndex(p => string.Equals(p.Name, output.Name, StringComparison.OrdinalIgnoreCase)
                                                        || string.Equals(p.Name, "@" + output.Name, StringComparison.OrdinalIgnoreCase));
                w.ReturnValue(Math.Max(ordinal, 0), output);
            }
            Changes(w, database, inTransaction, error);
            w.Done(0xFE, error ? TdsWriter.DoneError : TdsWriter.DoneFinal, 0, 0);
        }

        // Transaction-manager request: begin, commit or rollback of the connection's transaction.
        private void TransactionRequest(TdsWriter w, TdsReader r)
        {
            ushort request = r.UShort();
            switch (request)
            {
                // The isolation level and transaction name that follow the request type are not
                // read in this stub. SQL Server applies them to the transaction it begins.
                case 5: // TM_BEGIN_XACT
                    _session.BeginTransaction();
                    _transaction++;
                    w.EnvChange(8, Descriptor(), new byte[0]);
                    break;
                case 7: // TM_COMMIT_XACT
                case 8: // TM_ROLLBACK_XACT
                {
                    r.BVarChar();
                    bool begin = !r.AtEnd && (r.Byte() & 0x01) != 0;
                    if (request == 7) _session.Commit(); else _session.Rollback();
                    w.EnvChange(request == 7 ? (byte)9 : (byte)10, new byte[0], Descriptor());
                    if (begin)
                    {
                        _session.BeginTransaction();
                        _transaction++;
                        w.EnvChange(8, Descriptor(), new byte[0]);
                    }
                    break;
                }
                default:
                    // Only begin, commit and rollback are served here; other transaction-manager
                    // requests, such as save or promote, fail with an error. SQL Server serves
                    // those requests.
                    throw new NotSupportedException("transaction-manager request " + request);
            }
            w.Done(0xFD, TdsWriter.DoneFinal, 0, 0);
        }

        #endregion
    }
}
