// Stands in for Microsoft SQL Server's side of one TDS 7.x connection: pre-login (no encryption), login7,
// SQL batches, RPC requests (sp_executesql, sp_setapprole, other procedures), bulk loads and transaction manager requests.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn
{
    internal sealed class TdsSession
    {
        private readonly TcpClient _client;
        private readonly NetworkStream _stream;
        private readonly SqlEngine _engine;
        private SqlSession _session;
        private int _packetSize = 4096;

        public TdsSession(TcpClient client, SqlEngine engine)
        {
            _client = client;
            _stream = client.GetStream();
            _engine = engine;
        }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte type, status;
                    byte[] message = ReadMessage(out type, out status);
                    if (message == null) break;
                    if ((status & 0x08) != 0 && _session != null) _session.Reset();
                    var output = new TokenWriter();
                    try
                    {
                        switch (type)
                        {
                            case 0x12: SendPreLoginResponse(); continue;
                            case 0x10: Login(message, output); break;
                            case 0x01: Batch(message, output); break;
                            case 0x03: Rpc(message, output); break;
                            case 0x0E: TransactionManager(message, output); break;
                            case 0x07: BulkLoad(message, output); break;
                            case 0x06: output.Done(0x20, 0, 0); break;
                            default: throw new NotSupportedException("TDS message type 0x" + type.ToString("X2") + " is not supported.");
                        }
                    }
                    catch (NotSupportedException ex)
                    {
                        output = new TokenWriter();
                        output.Error(4002, "The incoming tabular data stream (TDS) protocol stream is incorrect. " + ex.Message, 16);
                        output.Done(0x02, 0, 0);
                    }
                    Send(0x04, output.ToArray());
                }
            }
            catch (IOException) { }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
            catch (Exception ex) { Console.Error.WriteLine(ex); }
            finally
            {
                if (_session != null) _session.Dispose();
                _client.Close();
            }
        }

        private byte[] ReadMessage(out byte type, out byte status)
        {
            type = 0; status = 0;
            var body = new MemoryStream();
            var header = new byte[8];
            while (true)
            {
                if (!ReadExactly(header, 8)) return null;
                type = header[0];
                status |= header[1];
                int length = (header[2] << 8) | header[3];
                var data = new byte[length - 8];
                if (!ReadExactly(data, data.Length)) return null;
                body.Write(data, 0, data.Length);
                if ((header[1] & 0x01) != 0) return body.ToArray();
            }
        }

        private bool ReadExactly(byte[] buffer, int count)
        {
            int read = 0;
            while (read < count)
            {
                int received = _stream.Read(buffer, read, count - read);
                if (received <= 0) return false;
                read += received;
            }
            return true;
        }

        private void Send(byte type, byte[] data)
        {
            int max = _packetSize - 8, offset = 0;
            byte packetId = 1;
            do
            {
                int length = Math.Min(max, data.Length - offset);
                bool last = offset + length >= data.Length;
                var packet = new byte[length + 8];
                packet[0] = type;
                packet[1] = (byte)(last ? 1 : 0);
                packet[2] = (byte)((length + 8) >> 8);
                packet[3] = (byte)(length + 8);
                packet[6] = packetId++;
                Buffer.BlockCopy(data, offset, packet, 8, length);
                _stream.Write(packet, 0, packet.Length);
                offset += length;
            } while (offset < data.Length);
        }

        private void SendPreLoginResponse()
        {
            // VERSION, ENCRYPTION (2: not supported), INSTOPT, THREADID, MARS, terminator.
            var options = new List<KeyValuePair<byte, byte[]>>
            {
                new KeyValuePair<byte, byte[]>(0, new byte[] { 14, 0, 0x0C, 0x1C, 0, 0 }),
                new KeyValuePair<byte, byte[]>(1, new byte[] { 2 }),
                new KeyValuePair<byte, byte[]>(2, new byte[] { 0 }),
                new KeyValuePair<byte, byte[]>(3, new byte[0]),
                new KeyValuePair<byte, byte[]>(4, new byte[] { 0 }),
            };
            var ms = new MemoryStream();
            int offset = options.Count * 5 + 1;
            foreach (var option in options)
            {
                ms.WriteByte(option.Key);
                ms.WriteByte((byte)(offset >> 8)); ms.WriteByte((byte)offset);
                ms.WriteByte((byte)(option.Value.Length >> 8)); ms.WriteByte((byte)option.Value.Length);
                offset += option.Value.Length;
            }
            ms.WriteByte(0xFF);
            foreach (var option in options) ms.Write(option.Value, 0, option.Value.Length);
            Send(0x04, ms.ToArray());
        }

        private void Login(byte[] message, TokenWriter output)
        {
            int requested = BitConverter.ToInt32(message, 8);
            int dbOffset = BitConverter.ToUInt16(message, 68), dbLength = BitConverter.ToUInt16(message, 70);
            string database = dbLength > 0 ? Encoding.Unicode.GetString(message, dbOffset, dbLength * 2) : "master";
            _session = _engine.Open();
            output.EnvChange(1, database, "master");
            output.EnvChangeBytes(7, TokenWriter.Collation, new byte[0]);
            output.EnvChange(2, "us_english", "");
            output.LoginAck();
            if (requested >= 512 && requested <= 32767) _packetSize = requested;
            output.EnvChange(4, _packetSize.ToString(), "4096");
            output.Done(0, 0, 0);
        }

        private static int SkipAllHeaders(byte[] message)
        {
            return message.Length >= 4 ? BitConverter.ToInt32(message, 0) : 0;
        }

        private void Batch(byte[] message, TokenWriter output)
        {
            int start = SkipAllHeaders(message);
            string sql = Encoding.Unicode.GetString(message, start, message.Length - start);
            _session.ExecuteBatch(sql, new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase), output, false);
        }

        private void TransactionManager(byte[] message, TokenWriter output)
        {
            int position = SkipAllHeaders(message);
            int request = BitConverter.ToUInt16(message, position);
            try
            {
                switch (request)
                {
                    case 5: _session.Begin(output); break;
                    case 7: _session.Commit(output); break;
                    case 8: _session.Rollback(output); break;
                    case 9: break;
                    default: throw new SqlServerError(8501, "Distributed transactions are not supported.");
                }
                output.Done(0, 0, 0);
            }
            catch (SqlServerError e)
            {
                output.Error(e.Number, e.Message, 16);
                output.Done(0x02, 0, 0);
            }
        }

        /// <summary>A bulk load: COLMETADATA (the columns the client sends, named as the table's), ROW tokens and DONE.</summary>
        private void BulkLoad(byte[] message, TokenWriter output)
        {
            var reader = new TdsReader(message, 0);
            var names = new List<string>();
            var types = new List<TdsType>();
            var rows = new List<object[]>();
            while (reader.Position < message.Length)
            {
                byte token = reader.Byte();
                if (token == 0x81)
                    for (int i = reader.UInt16(); i > 0; i--)
                    {
                        reader.Int32(); reader.UInt16(); // user type, flags
                        var type = reader.TypeInfo(reader.Byte());
                        if (type.Type == 0x23 || type.Type == 0x63 || type.Type == 0x22) reader.Unicode(reader.UInt16()); // text, ntext, image: the table's name
                        types.Add(type);
                        names.Add(reader.Unicode(reader.Byte()));
                    }
                else if (token == 0xD1) rows.Add(types.Select(t => reader.Value(t, true)).ToArray());
                else if (token == 0xFD) break;
                else throw new NotSupportedException("Token 0x" + token.ToString("X2") + " is not expected in a bulk load.");
            }
            _session.BulkLoad(names, rows, output);
        }

        private void Rpc(byte[] message, TokenWriter output)
        {
            var reader = new TdsReader(message, SkipAllHeaders(message));
            string name;
            int nameLength = reader.UInt16();
            if (nameLength == 0xFFFF)
            {
                int id = reader.UInt16();
                name = id == 10 ? "sp_executesql" : "sp_procid" + id;
            }
            else name = reader.Unicode(nameLength);
            reader.UInt16();
            var parameters = new List<RpcParameter>();
            while (reader.Position < message.Length && message[reader.Position] != 0xFF && message[reader.Position] != 0x80)
                parameters.Add(reader.Parameter());

            string proc = name.Trim('[', ']');
            int dot = proc.LastIndexOf('.');
            if (dot >= 0) proc = proc.Substring(dot + 1).Trim('[', ']');
            if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                string sql = parameters.Count > 0 ? Convert.ToString(parameters[0].Value) : "";
                var values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                for (int i = 2; i < parameters.Count; i++) values[parameters[i].Name] = parameters[i].Value;
                bool ok = _session.ExecuteBatch(sql, values, output, true);
                output.ReturnStatus(ok ? 0 : 1);
                for (int i = 2; i < parameters.Count; i++)
                    if (parameters[i].Output)
                    {
                        object value;
                        values.TryGetValue(parameters[i].Name, out value);
                        output.ReturnValue(i, parameters[i], value);
                    }
                output.Done(0, 0, 0, 0xFE);
            }
            else if (proc.StartsWith("sp_procedure_params", StringComparison.OrdinalIgnoreCase))
            {
                // SqlCommandBuilder.DeriveParameters: no procedure here has parameters (SqlClient then says it doesn't exist).
                var columns = new List<Column> { new Column { Name = "PARAMETER_NAME", Kind = ColumnKind.NVarChar } };
                output.ColMetadata(columns);
                output.Done(0x10, 0xC1, 0, 0xFF);
                output.ReturnStatus(0);
                output.Done(0, 0, 0, 0xFE);
            }
            else if (proc.Equals("sp_setapprole", StringComparison.OrdinalIgnoreCase)
                  || proc.Equals("sp_unsetapprole", StringComparison.OrdinalIgnoreCase))
            {
                output.ReturnStatus(0);
                output.Done(0, 0, 0, 0xFE);
            }
            else
            {
                output.Error(2812, "Could not find stored procedure '" + name + "'.", 16, 62);
                output.Done(0x02, 0, 0, 0xFE);
            }
        }
    }
}
