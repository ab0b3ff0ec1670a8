// Stands in for the hosts the program talks to: a Salesforce organisation (partner SOAP, Metadata,
// Bulk and REST APIs), the licence server and BriteVerify. Listens on localhost only: plain HTTP and,
// given a certificate, HTTPS. Settings come from the environment (see start.sh).
using System.IO.Compression;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;
using SalesforceServer;

string Env(string name, string dflt) => Environment.GetEnvironmentVariable(name) is { Length: > 0 } v ? v : dflt;
int httpPort = int.Parse(Env("SF_HTTP_PORT", "8780")), httpsPort = int.Parse(Env("SF_HTTPS_PORT", "8743"));
string cert = Env("SF_CERT", null), key = Env("SF_KEY", null);
// The program cuts the instance out of metadataServerUrl as the text between "https://" and ".salesforce.com",
// and builds its Bulk/REST URLs as https://<instance>.salesforce.com/...; a first path segment that ends in
// ".salesforce.com" keeps those URLs on this server.
string instanceSegment = Env("SF_INSTANCE_SEGMENT", "stub") + ".salesforce.com";
var seedPath = Env("SF_SEED", Path.Combine(AppContext.BaseDirectory, "seed.json"));

var store = Store.Load(seedPath);
var partner = new PartnerApi(store)
{
    PublicBase = $"http://localhost:{httpPort}",
    SecureBase = cert != null ? $"https://localhost:{httpsPort}/{instanceSegment}" : $"http://localhost:{httpPort}/{instanceSegment}"
};
var metadata = new MetadataApi(store, partner);
var bulk = new BulkApi(store, partner);
var briteVerify = new BriteVerify();

var builder = WebApplication.CreateSlimBuilder(args);
builder.Logging.ClearProviders();
builder.WebHost.ConfigureKestrel(k =>
{
    k.ListenLocalhost(httpPort);
    if (cert != null) k.ListenLocalhost(httpsPort, o => o.UseHttps(X509Certificate2.CreateFromPemFile(cert, key)));
    k.Limits.MaxRequestBodySize = 200L * 1024 * 1024;
});
var app = builder.Build();

app.Use(async (ctx, next) =>
{
    var path = ctx.Request.Path.Value ?? "";
    var first = path.Split('/', StringSplitOptions.RemoveEmptyEntries).FirstOrDefault();
    if (first != null && first.EndsWith(".salesforce.com", StringComparison.OrdinalIgnoreCase))
    {
        ctx.Request.PathBase = "/" + first;
        ctx.Request.Path = path[(first.Length + 1)..] is { Length: > 0 } p ? p : "/";
    }
    try { await next(); }
    catch (Exception ex)
    {
        Console.Error.WriteLine(ex);
        if (!ctx.Response.HasStarted) { ctx.Response.StatusCode = 500; await ctx.Response.WriteAsync("Internal error: " + ex.Message); }
    }
    Console.WriteLine($"{DateTime.Now:HH:mm:ss} {ctx.Request.Method} {ctx.Request.PathBase}{ctx.Request.Path}{ctx.Request.QueryString} -> {ctx.Response.StatusCode}");
});

app.UseRouting();   // after the rewrite above, so routes see the path without the instance segment

static async Task<byte[]> Body(HttpRequest req)
{
    using var ms = new MemoryStream();
    Stream s = req.Body;
    if (req.Headers.ContentEncoding.ToString().Contains("gzip", StringComparison.OrdinalIgnoreCase)) s = new GZipStream(s, CompressionMode.Decompress);
    else if (req.Headers.ContentEncoding.ToString().Contains("deflate", StringComparison.OrdinalIgnoreCase)) s = new DeflateStream(s, CompressionMode.Decompress);
    await s.CopyToAsync(ms);
    return ms.ToArray();
}

static async Task Send(HttpContext ctx, int status, string contentType, string text)
{
    ctx.Response.StatusCode = status;
    ctx.Response.ContentType = contentType;
    var bytes = Encoding.UTF8.GetBytes(text);
    if (ctx.Request.Headers.AcceptEncoding.ToString().Contains("gzip", StringComparison.OrdinalIgnoreCase))
    {
        using var ms = new MemoryStream();
        using (var gz = new GZipStream(ms, CompressionLevel.Fastest, true)) gz.Write(bytes);
        bytes = ms.ToArray();
        ctx.Response.Headers.ContentEncoding = "gzip";
    }
    // A gzip reply goes out chunked, as Salesforce sends it: Mono's asynchronous SOAP calls read
    // as many bytes as the Content-Length of the packed reply from the unpacked stream.
    else ctx.Response.ContentLength = bytes.Length;
    await ctx.Response.Body.WriteAsync(bytes);
}

app.MapGet("/", () => $"Salesforce stand-in: {store.Org.Str("Name")} ({store.Org.Id}), {store.All.Count} records");

async Task Soap(HttpContext ctx, Func<string, (int, string)> handler)
{
    var (status, xml) = handler(Encoding.UTF8.GetString(await Body(ctx.Request)));
    await Send(ctx, status, "text/xml; charset=utf-8", xml);
}
app.MapPost("/services/Soap/u/{version}/{org?}", ctx => Soap(ctx, partner.Handle));
app.MapPost("/services/Soap/m/{version}/{org?}", ctx => Soap(ctx, metadata.Handle));

app.Map("/services/async/{version}/{**rest}", async ctx =>
{
    var body = HttpMethods.IsPost(ctx.Request.Method) ? await Body(ctx.Request) : Array.Empty<byte>();
    var (status, type, text) = bulk.Handle(ctx.Request.Method, (string)ctx.Request.RouteValues["version"], (string)ctx.Request.RouteValues["rest"] ?? "",
        ctx.Request.Headers["X-SFDC-Session"].ToString(), body, ctx.Request.ContentType);
    await Send(ctx, status, type, text);
});

async Task Rest(HttpContext ctx, string locator)
{
    var version = ((string)ctx.Request.RouteValues["version"]).TrimStart('v');
    bool xml = ctx.Request.Headers.Accept.ToString().Contains("xml", StringComparison.OrdinalIgnoreCase);
    var (status, type, text) = bulk.RestQuery(version, ctx.Request.Query["q"], locator, ctx.Request.Headers.Authorization.ToString(), xml,
        ctx.Request.Path.Value.Contains("/queryAll", StringComparison.OrdinalIgnoreCase));
    await Send(ctx, status, type, text);
}
app.MapGet("/services/data/{version}/query", ctx => Rest(ctx, null));
app.MapGet("/services/data/{version}/queryAll", ctx => Rest(ctx, null));
app.MapGet("/services/data/{version}/query/{locator}", ctx => Rest(ctx, (string)ctx.Request.RouteValues["locator"]));

app.MapPost("/licence/ves", async ctx =>
    await Send(ctx, 200, "application/json", Licence.Ves(Encoding.UTF8.GetString(await Body(ctx.Request)), ctx.Request.Headers["HMAC-Hash"])));
app.MapPost("/licence/soap", async ctx =>
{
    var (status, xml) = Licence.Soap(Encoding.UTF8.GetString(await Body(ctx.Request)));
    await Send(ctx, status, "text/xml; charset=utf-8", xml);
});

app.MapGet("/briteverify/emails.json", async ctx =>
{
    var (status, json) = BriteVerify.Single(ctx.Request.Query["address"], ctx.Request.Query["apikey"]);
    await Send(ctx, status, "application/json", json);
});
foreach (var listPath in new[] { "/briteverify/api/v1/public/list_jobs", "/briteverify/api/list_jobs" })
{
    app.MapPost(listPath, async ctx =>
    {
        var (status, json) = briteVerify.Post(Encoding.UTF8.GetString(await Body(ctx.Request)));
        await Send(ctx, status, "application/json", json);
    });
    app.MapGet(listPath + "/{id?}", async ctx =>
    {
        var (status, json) = briteVerify.Get((string)ctx.Request.RouteValues["id"] ?? ctx.Request.Query["id"]);
        await Send(ctx, status, "application/json", json);
    });
}

Console.WriteLine($"Salesforce stand-in for '{store.Org.Str("Name")}' on http://localhost:{httpPort}" + (cert != null ? $" and https://localhost:{httpsPort}" : ""));
Console.WriteLine($"  partner SOAP login: http://localhost:{httpPort}/services/Soap/u/44.0");
Console.WriteLine($"  metadataServerUrl:  {partner.SecureBase}/services/Soap/m/44.0/{store.Org.Id[..15]}");
app.Run();
