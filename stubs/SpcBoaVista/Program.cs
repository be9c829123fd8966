// Stands in for the SPC Boa Vista credit bureau's TCP service, as GerIntegracaoSPC.EnviarParcelaSPC reaches it
// (the address and port of the IntegracaoConfig row): the client writes one fixed-width record (the Integra layout,
// or the Sophus SCPC/SPJ layouts) and reads one answer, the record's own fields with the two-character return code at
// the layout's return offset and 79 characters of message after it. The code is worked out from the record: "00" for
// a well-formed inclusion or exclusion, "01" for a field that is not filled as the layout asks, "02" for an inclusion
// of a debt (document and control number) already included, "03" for an exclusion of one that is not there.
// mono SpcBoaVistaStandIn.exe --port <port>
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SpcBoaVistaStandIn
{
    // Where a layout holds the fields the answer is worked out from (offsets and widths as the client builds them).
    internal sealed class Layout
    {
        public int Length, Return, Movement, Name, NameWidth, Control, ControlWidth, Due, Value, ValueWidth;
        public char Include, Exclude;
        public Func<string, (int, int)> Document;
    }

    public static class Program
    {
        static readonly Layout Integra = new Layout
        {
            Length = 914, Return = 498, Movement = 29, Include = 'I', Exclude = 'E', Name = 76, NameWidth = 45,
            Control = 432, ControlWidth = 20, Due = 460, Value = 468, ValueWidth = 12,
            Document = r => r[30] == 'J' ? (42, 14) : (31, 11)
        };
        static readonly Layout Scpc = new Layout
        {
            Length = 396, Return = 396, Movement = 32, Include = '1', Exclude = '2', Name = 41, NameWidth = 50,
            Control = 340, ControlWidth = 22, Due = 362, Value = 378, ValueWidth = 13, Document = r => (91, 11)
        };
        static readonly Layout Spj = new Layout
        {
            Length = 396, Return = 396, Movement = 32, Include = '5', Exclude = '6', Name = 33, NameWidth = 50,
            Control = 217, ControlWidth = 16, Due = 250, Value = 237, ValueWidth = 13, Document = r => (83, 14)
        };

        // The debts included and not yet excluded: document and control number.
        static readonly HashSet<string> Included = new HashSet<string>();

        public static void Main(string[] args)
        {
            int port = int.Parse(args[Array.IndexOf(args, "--port") + 1]);
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SPC Boa Vista stand-in listening on 127.0.0.1:" + port);
            while (true)
            {
                var client = listener.AcceptTcpClient();
                new Thread(() => Serve(client)) { IsBackground = true }.Start();
            }
        }

        static void Serve(TcpClient client)
        {
            using (client)
            {
                var stream = client.GetStream();
                var received = new List<byte>();
                var buffer = new byte[8192];
                while (true)
                {
                    Layout layout = null;
                    string record;
                    do
                    {
                        int read = stream.Read(buffer, 0, buffer.Length);
                        if (read == 0) return;
                        received.AddRange(buffer.Take(read));
                        record = Encoding.Default.GetString(received.ToArray());
                        layout = record.StartsWith("[") ? Integra : record.StartsWith("SPCASCPC") ? Scpc : record.StartsWith("SPCASPJ") ? Spj : null;
                    } while (layout == null ? record.Length < 8 : record.Length < layout.Length);
                    // A record of no layout the client writes is not answered.
                    if (layout == null) return;
                    received.Clear();
                    var answer = Answer(layout, record.Substring(0, layout.Length));
                    var bytes = Encoding.Default.GetBytes(answer);
                    stream.Write(bytes, 0, bytes.Length);
                }
            }
        }

        static string Answer(Layout layout, string record)
        {
            string code, message;
            var (documentAt, documentWidth) = layout.Document(record);
            string document = record.Substring(documentAt, documentWidth), control = record.Substring(layout.Control, layout.ControlWidth).Trim();
            string key = document + "|" + control, value = record.Substring(layout.Value, layout.ValueWidth);
            char movement = record[layout.Movement];
            string invalid = movement != layout.Include && movement != layout.Exclude ? "CODIGO DO MOVIMENTO"
                : !document.All(char.IsDigit) || document.All(c => c == '0') ? "DOCUMENTO DO DEVEDOR"
                : record.Substring(layout.Name, layout.NameWidth).Trim().Length == 0 ? "NOME DO DEVEDOR"
                : control.Length == 0 ? "NUMERO DO CONTRATO"
                : !DateTime.TryParseExact(record.Substring(layout.Due, 8), "ddMMyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out _) ? "DATA DE VENCIMENTO"
                : !value.All(char.IsDigit) || long.Parse(value) == 0 ? "VALOR DO DEBITO" : null;
            lock (Included)
            {
                if (invalid != null) { code = "01"; message = "CAMPO INVALIDO: " + invalid; }
                else if (movement == layout.Include && !Included.Add(key)) { code = "02"; message = "INCLUSAO RECUSADA: OCORRENCIA JA REGISTRADA PARA O CONTRATO " + control; }
                else if (movement == layout.Exclude && !Included.Remove(key)) { code = "03"; message = "EXCLUSAO NAO ENCONTRADA: CONTRATO " + control; }
                else { code = "00"; message = (movement == layout.Include ? "INCLUSAO" : "EXCLUSAO") + " EFETUADA: CONTRATO " + control + " VALOR " + (long.Parse(value) / 100m).ToString("F2", CultureInfo.InvariantCulture); }
            }
            string answer = record.PadRight(layout.Return + 81);
            return answer.Substring(0, layout.Return) + code + message.PadRight(79).Substring(0, 79) + answer.Substring(layout.Return + 81);
        }
    }
}
