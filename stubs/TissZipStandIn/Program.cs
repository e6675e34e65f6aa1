// Stand-in of the operator's tissTransmiteMensagemZIP web service (SOAP 1.1 over HTTPS with an
// optional client certificate), so the project's clients can be run and tested here. It is not
// the operator's service: it inflates the TISS message it receives and answers with a deflated
// receipt computed from that message.
// Usage: dotnet TissZipStandIn.dll <certificate.pfx> <password> [port]
using System.IO.Compression;
using System.Security.Cryptography.Xml;
using System.Text;
using System.Xml;
using Microsoft.AspNetCore.Server.Kestrel.Https;

const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
const string TissNs = "http://www.ans.gov.br/padroes/tiss/schemas";

var builder = WebApplication.CreateBuilder();
builder.Logging.ClearProviders();
builder.WebHost.ConfigureKestrel(k => k.Listen(System.Net.IPAddress.Loopback, args.Length > 2 ? int.Parse(args[2]) : 6200,
    l => l.UseHttps(args[0], args[1], h =>
    {
        h.ClientCertificateMode = ClientCertificateMode.AllowCertificate;
        h.AllowAnyClientCertificate();
    })));
var app = builder.Build();

app.MapPost("/tissTransmiteMensagemZIP/{versao}", async (HttpContext ctx, string versao) =>
{
    string ns = "http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/" + versao;
    // One connection per call: Mono pools connections per client certificate instance, and idle
    // kept-alive ones would hold up calls made with a certificate chosen again.
    ctx.Response.Headers.Connection = "close";
    var pedido = new XmlDocument();
    pedido.LoadXml(await new StreamReader(ctx.Request.Body).ReadToEndAsync());
    var nsm = new XmlNamespaceManager(pedido.NameTable);
    nsm.AddNamespace("t", ns);
    // WCF sends the two fields straight under the operation; ASMX wraps them in MensagemTissZIP.
    XmlElement operacao = (XmlElement)pedido.SelectSingleNode("//t:tissTransmiteMensagemZIP_Operation", nsm);
    XmlElement campos = operacao?.SelectSingleNode("t:MensagemTissZIP[t:TipoMensagem]", nsm) as XmlElement;
    bool envelopado = campos != null;
    campos ??= operacao;
    if (campos == null)
        return Falha(ctx, "SintaxeTISSInvalida: operação tissTransmiteMensagemZIP_Operation não encontrada");
    string tipo = campos.SelectSingleNode("t:TipoMensagem", nsm)?.InnerText ?? "";

    var tiss = new XmlDocument { PreserveWhitespace = true, XmlResolver = null };
    try
    {
        byte[] zip = Convert.FromBase64String(campos.SelectSingleNode("t:MensagemTissZIP", nsm)?.InnerText ?? "");
        using var inflado = new StreamReader(new DeflateStream(new MemoryStream(zip), CompressionMode.Decompress), Encoding.UTF8);
        tiss.LoadXml(inflado.ReadToEnd());
    }
    catch (Exception ex) when (ex is FormatException || ex is XmlException || ex is InvalidDataException)
    {
        return Falha(ctx, "SintaxeTISSInvalida: " + ex.Message);
    }
    if (tiss.DocumentElement.LocalName != "mensagemTISS" || tiss.DocumentElement.NamespaceURI != TissNs)
        return Falha(ctx, "MensagemTISSInesperada: raiz {" + tiss.DocumentElement.NamespaceURI + "}" + tiss.DocumentElement.LocalName);

    XmlNodeList assinaturas = tiss.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl);
    bool valida = assinaturas.Count > 0;
    foreach (XmlElement assinatura in assinaturas)
    {
        var sx = new SignedXml(tiss);
        sx.LoadXml(assinatura);
        valida &= sx.CheckSignature();
    }
    var cliente = await ctx.Connection.GetClientCertificateAsync();

    var recibo = new StringBuilder("<reciboTISS>");
    void Campo(string nome, string valor) => recibo.Append('<').Append(nome).Append('>')
        .Append(System.Security.SecurityElement.Escape(valor)).Append("</").Append(nome).Append('>');
    Campo("versao", versao);
    Campo("tipoTransacao", tipo);
    foreach (string nome in new[] { "sequencialTransacao", "numeroLote" })
    {
        XmlNode no = tiss.SelectSingleNode("//*[local-name()='" + nome + "']");
        if (no != null) Campo(nome, no.InnerText);
    }
    Campo("assinado", (assinaturas.Count > 0).ToString().ToLowerInvariant());
    Campo("assinaturaValida", valida.ToString().ToLowerInvariant());
    if (cliente != null) Campo("certificadoCliente", cliente.Subject);
    recibo.Append("</reciboTISS>");

    var saida = new MemoryStream();
    using (var deflate = new DeflateStream(saida, CompressionMode.Compress, true))
    {
        byte[] bytes = Encoding.UTF8.GetBytes(recibo.ToString());
        deflate.Write(bytes, 0, bytes.Length);
    }
    string resposta = "<RespostaMensagemTissZIP>" + Convert.ToBase64String(saida.ToArray()) + "</RespostaMensagemTissZIP>"
        + "<RespostaTipoMensagem>" + System.Security.SecurityElement.Escape(tipo) + "</RespostaTipoMensagem>";
    if (envelopado)
        resposta = "<tissTransmiteMensagemZIP_OperationResult>" + resposta + "</tissTransmiteMensagemZIP_OperationResult>";
    return Envelope(ctx, 200, "<tissTransmiteMensagemZIP_OperationResponse xmlns=\"" + ns + "\">" + resposta
        + "</tissTransmiteMensagemZIP_OperationResponse>");
});

app.Run();

// A fault the service contract declares, named at the start of its faultstring. It carries no
// detail element: Mono's WCF client reads any detail as ExceptionDetail and fails on it.
static IResult Falha(HttpContext ctx, string texto) =>
    Envelope(ctx, 500, "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" + System.Security.SecurityElement.Escape(texto)
        + "</faultstring></soap:Fault>");

static IResult Envelope(HttpContext ctx, int status, string corpo) =>
    Results.Content("<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"" + SoapNs + "\"><soap:Body>"
        + corpo + "</soap:Body></soap:Envelope>", "text/xml; charset=utf-8", Encoding.UTF8, status);
