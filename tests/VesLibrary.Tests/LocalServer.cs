using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;

// Plays a web service on localhost for the tests: each request is answered by the handler,
// which gets the request and its body and returns the status code and reply text.
sealed class LocalServer : IDisposable
{
    readonly HttpListener listener = new HttpListener();
    readonly Func<HttpListenerRequest, string, (int, string)> handler;
    public readonly string Url;

    public LocalServer(Func<HttpListenerRequest, string, (int, string)> handler)
    {
        this.handler = handler;
        var probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        Url = "http://localhost:" + ((IPEndPoint)probe.LocalEndpoint).Port + "/";
        probe.Stop();
        listener.Prefixes.Add(Url);
        listener.Start();
        listener.BeginGetContext(Answer, null);
    }

    void Answer(IAsyncResult result)
    {
        try
        {
            var context = listener.EndGetContext(result);
            listener.BeginGetContext(Answer, null);
            var (status, reply) = handler(context.Request, new StreamReader(context.Request.InputStream).ReadToEnd());
            byte[] bytes = Encoding.UTF8.GetBytes(reply);
            context.Response.StatusCode = status;
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }
        catch (Exception) { }
    }

    public void Dispose() => listener.Close();
}
