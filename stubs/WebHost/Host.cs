// Part of the xsp4 stand-in: runs inside the ASP.NET application domain and hands each request to HttpRuntime.
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Web;
using System.Web.Hosting;

namespace UauWebHost
{
    [Serializable]
    public class RequestData
    {
        public string Method, Path, Query, RemoteAddress;
        public int LocalPort;
        public string[] HeaderNames, HeaderValues;
        public byte[] Body;
    }

    [Serializable]
    public class ResponseData
    {
        public int Status = 200;
        public List<string> HeaderNames = new List<string>(), HeaderValues = new List<string>();
        public byte[] Body = new byte[0];
    }

    public class Host : MarshalByRefObject
    {
        public override object InitializeLifetimeService() => null;

        public ResponseData Process(RequestData dados)
        {
            var worker = new WorkerRequest(dados);
            HttpRuntime.ProcessRequest(worker);
            worker.Done.WaitOne();
            return worker.Resposta;
        }
    }

    internal class WorkerRequest : SimpleWorkerRequest
    {
        private readonly RequestData dados;
        private readonly MemoryStream corpo = new MemoryStream();
        public readonly ResponseData Resposta = new ResponseData();
        public readonly ManualResetEvent Done = new ManualResetEvent(false);

        public WorkerRequest(RequestData dados) : base("/", HttpRuntime.AppDomainAppPath, dados.Path.TrimStart('/'), dados.Query, TextWriter.Null)
        {
            this.dados = dados;
        }

        public override string GetHttpVerbName() => dados.Method;
        public override string GetUriPath() => dados.Path;
        public override string GetFilePath() => dados.Path;
        public override string GetFilePathTranslated() => MapPath(dados.Path);
        public override string GetPathInfo() => string.Empty;
        public override string GetAppPath() => "/";
        public override string GetAppPathTranslated() => HttpRuntime.AppDomainAppPath;
        public override string MapPath(string virtualPath) =>
            System.IO.Path.Combine(HttpRuntime.AppDomainAppPath, (virtualPath ?? string.Empty).TrimStart('/', '~').Replace('/', System.IO.Path.DirectorySeparatorChar));
        public override string GetRawUrl() => string.IsNullOrEmpty(dados.Query) ? dados.Path : dados.Path + "?" + dados.Query;
        public override string GetRemoteAddress() => dados.RemoteAddress;
        public override int GetLocalPort() => dados.LocalPort;
        public override string GetServerName() => "127.0.0.1";

        public override string GetKnownRequestHeader(int index) => Header(GetKnownRequestHeaderName(index));

        public override string GetUnknownRequestHeader(string name) => Header(name);

        public override string[][] GetUnknownRequestHeaders()
        {
            var lista = new List<string[]>();
            for (int i = 0; i < dados.HeaderNames.Length; i++)
                if (GetKnownRequestHeaderIndex(dados.HeaderNames[i]) < 0) lista.Add(new[] { dados.HeaderNames[i], dados.HeaderValues[i] });
            return lista.ToArray();
        }

        private string Header(string name)
        {
            for (int i = 0; i < dados.HeaderNames.Length; i++)
                if (string.Equals(dados.HeaderNames[i], name, StringComparison.OrdinalIgnoreCase)) return dados.HeaderValues[i];
            return null;
        }

        public override byte[] GetPreloadedEntityBody() => dados.Body;
        public override bool IsEntireEntityBodyIsPreloaded() => true;
        public override int ReadEntityBody(byte[] buffer, int size) => 0;

        public override void SendStatus(int statusCode, string statusDescription) => Resposta.Status = statusCode;
        public override void SendKnownResponseHeader(int index, string value) => SendUnknownResponseHeader(GetKnownResponseHeaderName(index), value);

        public override void SendUnknownResponseHeader(string name, string value)
        {
            Resposta.HeaderNames.Add(name);
            Resposta.HeaderValues.Add(value);
        }

        public override void SendResponseFromMemory(byte[] data, int length) => corpo.Write(data, 0, length);

        public override void SendResponseFromFile(string filename, long offset, long length)
        {
            using (var arquivo = File.OpenRead(filename))
            {
                arquivo.Seek(offset, SeekOrigin.Begin);
                var buffer = new byte[length];
                int lidos = arquivo.Read(buffer, 0, buffer.Length);
                corpo.Write(buffer, 0, lidos);
            }
        }

        // Mono's runtime ends a request with the final flush and may not call EndOfRequest.
        public override void FlushResponse(bool finalFlush)
        {
            if (finalFlush) EndOfRequest();
        }

        public override void EndOfRequest()
        {
            Resposta.Body = corpo.ToArray();
            Done.Set();
        }
    }
}
