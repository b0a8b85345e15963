// Stand-in for the vendor's Portal web service (ApplicationServices/Portal.asmx, SOAP 1.1 over
// HTTP). The suite calls it for error reports (006 ErrorSubmission: ReportError) and for activation
// codes (018 ActivationWizardForm: RequestActivationCode). It listens on the address of the code's
// settings (appsettings.json "Url": 006's RALVELIX_RALVELIXApplicationServices_Portal and 018's
// RasLocation). As a licence server's stand-in it refuses every RequestActivationCode with a SOAP
// fault. Every ReportError is accepted and its report kept as one XML file in "ReportsFolder".
using System.Net;
using System.Text;
using System.Text.Json;
using System.Xml.Linq;

namespace PortalStandIn;

static class Program
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
    static readonly XNamespace Service = "http://ralvelix.example/ApplicationServices/";
    static string ReportsFolder;

    static void Main()
    {
        var settings = JsonDocument.Parse(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "appsettings.json"))).RootElement;
        var url = new Uri(settings.GetProperty("Url").GetString());
        ReportsFolder = settings.GetProperty("ReportsFolder").GetString();
        Directory.CreateDirectory(ReportsFolder);
        var listener = new HttpListener();
        listener.Prefixes.Add(url.GetLeftPart(UriPartial.Authority) + url.AbsolutePath.Substring(0, url.AbsolutePath.LastIndexOf('/') + 1));
        listener.Start();
        Console.WriteLine($"Portal stand-in listening on {url}, reports in {ReportsFolder}");
        while (true)
        {
            var context = listener.GetContext();
            ThreadPool.QueueUserWorkItem(_ => Answer(context));
        }
    }

    static void Answer(HttpListenerContext context)
    {
        try
        {
            if (context.Request.HttpMethod != "POST")
            {
                context.Response.StatusCode = 405;
                context.Response.Close();
                return;
            }
            XElement operation;
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8))
                operation = XDocument.Parse(reader.ReadToEnd()).Root?.Element(Soap + "Body")?.Elements().FirstOrDefault();
            if (operation == null)
                Fault(context, "soap:Client", "The request holds no SOAP body.", null);
            else if (operation.Name == Service + "ReportError")
                ReportError(context, operation);
            else if (operation.Name == Service + "RequestActivationCode")
                RequestActivationCode(context, operation);
            else
                Fault(context, "soap:Client", $"Server did not recognize the operation {operation.Name}.", null);
        }
        catch (System.Xml.XmlException ex)
        {
            Fault(context, "soap:Client", "The request is not well-formed XML: " + ex.Message, null);
        }
        catch (Exception ex)
        {
            Console.WriteLine(ex);
            Fault(context, "soap:Server", ex.Message, null);
        }
    }

    // Keeps the report as it was sent, one file a report.
    static void ReportError(HttpListenerContext context, XElement operation)
    {
        var report = operation.Element(Service + "report");
        if (report == null)
        {
            Fault(context, "soap:Client", "ReportError needs a report.", null);
            return;
        }
        var file = Path.Combine(ReportsFolder, $"{DateTime.UtcNow:yyyyMMdd-HHmmss}-{Guid.NewGuid():N}.xml");
        new XDocument(report).Save(file);
        Console.WriteLine($"ReportError from {report.Element(Service + "ComputerName")?.Value}: {report.Element(Service + "ErrorMessage")?.Value} -> {file}");
        Envelope(context, 200, new XElement(Service + "ReportErrorResponse"));
    }

    // A licence server's stand-in: every request is refused. The fault's detail holds the error
    // code, the license key and, third, the message that the wizard shows.
    static void RequestActivationCode(HttpListenerContext context, XElement operation)
    {
        var licenseKey = operation.Element(Service + "licenseKey")?.Value ?? "";
        var registrationID = operation.Element(Service + "registrationID")?.Value ?? "";
        Console.WriteLine($"RequestActivationCode refused: license key {licenseKey}, registration ID {registrationID}");
        Fault(context, "soap:Client", "Activation refused.", new XElement("detail",
            new XElement(Service + "ErrorCode", "ActivationRefused"),
            new XElement(Service + "LicenseKey", licenseKey),
            new XElement(Service + "Message", $"The license key {licenseKey} cannot be activated on the computer {registrationID}: the activation service refused the request.")));
    }

    static void Fault(HttpListenerContext context, string code, string text, XElement detail)
    {
        Envelope(context, 500, new XElement(Soap + "Fault",
            new XElement("faultcode", code), new XElement("faultstring", text), detail));
    }

    static void Envelope(HttpListenerContext context, int status, XElement body)
    {
        var envelope = new XDocument(new XElement(Soap + "Envelope",
            new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body)));
        var bytes = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?>" + envelope.ToString(SaveOptions.DisableFormatting));
        context.Response.StatusCode = status;
        context.Response.ContentType = "text/xml; charset=utf-8";
        context.Response.ContentLength64 = bytes.Length;
        context.Response.OutputStream.Write(bytes, 0, bytes.Length);
        context.Response.Close();
    }
}
