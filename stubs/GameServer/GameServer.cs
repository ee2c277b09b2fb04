// Stands in for the game's server and its billing, which can't be had. It answers what
// frmDataDownload, frmDataUpload and frmTestNetwork send, from a data folder: Company.xml (the
// company, its hosts with their passwords, venues and display templates), Games/*.xml (plain game
// files), Templates/ (the display template files) and Music/ (the encrypted track files).
// Uploaded games are stored in Uploads/. Start: GameServer.exe <data folder> <port>
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;

public class GameServer
{
    readonly string data;
    readonly HttpListener listener = new HttpListener();
    readonly HashSet<string> paid = new HashSet<string>();

    public static void Main(string[] args)
    {
        new GameServer(args[0], int.Parse(args[1])).Start();
        Console.WriteLine("Serving " + args[0] + " at http://127.0.0.1:" + args[1] + "/");
        Thread.Sleep(Timeout.Infinite);
    }

    public GameServer(string dataFolder, int port)
    {
        data = dataFolder;
        listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
    }

    public void Start()
    {
        listener.Start();
        new Thread(() =>
        {
            try
            {
                while (true) Serve(listener.GetContext());
            }
            catch (HttpListenerException) { }
            catch (ObjectDisposedException) { }
        }) { IsBackground = true }.Start();
    }

    public void Stop()
    {
        listener.Close();
    }

    // The billing: every game is unpaid, and GetGame refuses it, until a test's own call pays.
    public void MarkPaid(string gameId)
    {
        paid.Add(gameId);
    }

    // A POST carries one request document, <Request><User>..</User><Operation>..</Operation>..</Request>.
    // A GET of the root answers the network check; any other GET fetches a track file by its address.
    void Serve(HttpListenerContext c)
    {
        byte[] reply = new byte[0];
        try
        {
            if (c.Request.HttpMethod == "POST")
            {
                var request = new XmlDocument();
                request.Load(c.Request.InputStream);
                reply = Answer(request.DocumentElement, c.Request.Url);
            }
            else if (c.Request.Url.AbsolutePath == "/")
                reply = Encoding.UTF8.GetBytes("BrilaLin game server stand-in");
            else
            {
                string track = Path.Combine(data, "Music", Path.GetFileName(c.Request.Url.AbsolutePath));
                if (File.Exists(track)) reply = File.ReadAllBytes(track);
                else c.Response.StatusCode = 404;
            }
        }
        catch (Exception ex)
        {
            reply = Error(ex.Message, ex.GetType().Name);
        }
        c.Response.OutputStream.Write(reply, 0, reply.Length);
        c.Response.Close();
    }

    byte[] Answer(XmlElement request, Uri url)
    {
        var company = new XmlDocument();
        company.Load(Path.Combine(data, "Company.xml"));

        XmlElement host = Find(company.SelectNodes("*/Host"), "Login", Field(request, "User"));
        if (host == null || host.GetAttribute("Pass") != Field(request, "Pass"))
            return Error("Unrecognized Login: " + Field(request, "User"), "LoginException");

        switch (Field(request, "Operation"))
        {
            case "GetCompanyInfo":
                return CompanyInfo(company);
            case "GetFile":
                XmlElement template = Find(company.SelectNodes("*/DisplayTemplate"), "ID", Field(request, "BinaryID"));
                return File.ReadAllBytes(Path.Combine(data, "Templates", Path.GetFileName(template.GetAttribute("Name"))));
            case "GetGame":
                return Game(company, request, url);
            case "UploadFile":
                return Upload(request);
        }
        return Error("Unknown operation: " + Field(request, "Operation"), "OperationException");
    }

    byte[] CompanyInfo(XmlDocument company)
    {
        foreach (XmlElement host in company.SelectNodes("*/Host"))
            host.RemoveAttribute("Pass");
        foreach (XmlDocument game in Games())
        {
            XmlElement entry = company.CreateElement("Game");
            entry.SetAttribute("ID", game.DocumentElement.GetAttribute("GameID"));
            foreach (string name in new[] { "Type", "Scheduled", "Version", "Name" })
                entry.SetAttribute(name, game.DocumentElement.GetAttribute(name));
            company.DocumentElement.AppendChild(entry);
        }
        return Reply(company);
    }

    // The game goes out for the venue asked for, with its track addresses made absolute on this server.
    byte[] Game(XmlDocument company, XmlElement request, Uri url)
    {
        string id = Field(request, "GameID");
        XmlDocument game = FindGame(id);
        if (!paid.Contains(id))
            return Error("Purchase Problem: " + game.DocumentElement.GetAttribute("Name") + " (game " + id + ") has not been paid for.", "PurchaseException");

        XmlElement venue = Find(company.SelectNodes("*/Venue"), "ID", Field(request, "VenueID"));
        XmlElement gameVenue = game.CreateElement("Venue");
        gameVenue.SetAttribute("Name", venue.GetAttribute("Name"));
        gameVenue.SetAttribute("City", venue.GetAttribute("City"));
        game.DocumentElement.PrependChild(gameVenue);

        foreach (XmlElement track in game.SelectNodes("//Track"))
            track.SetAttribute("URL", new Uri(url, track.GetAttribute("URL")).AbsoluteUri);
        return Reply(game);
    }

    // Played games come encrypted as the program saves them, so it reads them with the program's own XMLUtil.
    byte[] Upload(XmlElement request)
    {
        string upload = Path.Combine(data, "Uploads", DateTime.Now.ToString("yyyyMMddHHmmssfff") + ".xml");
        Directory.CreateDirectory(Path.GetDirectoryName(upload));
        File.WriteAllText(upload, Field(request, "GameXML"));
        string id = BrilaLin.XMLUtil.LoadXML(upload).DocumentElement.GetAttribute("GameID");
        if (FindGame(id) == null)
        {
            File.Delete(upload);
            return Error("Game " + id + " was never sent to this company.", "MissingGameException");
        }
        var reply = new XmlDocument();
        reply.LoadXml("<Uploaded/>");
        reply.DocumentElement.SetAttribute("GameID", id);
        return Reply(reply);
    }

    IEnumerable<XmlDocument> Games()
    {
        string[] files = Directory.GetFiles(Path.Combine(data, "Games"), "*.xml");
        Array.Sort(files);
        foreach (string file in files)
        {
            var game = new XmlDocument();
            game.Load(file);
            yield return game;
        }
    }

    XmlDocument FindGame(string id)
    {
        foreach (XmlDocument game in Games())
            if (game.DocumentElement.GetAttribute("GameID") == id) return game;
        return null;
    }

    static XmlElement Find(XmlNodeList list, string attribute, string value)
    {
        foreach (XmlElement e in list)
            if (e.GetAttribute(attribute) == value) return e;
        return null;
    }

    static string Field(XmlElement request, string name)
    {
        XmlElement field = request[name];
        return field == null ? "" : field.InnerText;
    }

    // Display templates go out with the size and time of their file, which DownloadFiles compares.
    byte[] Reply(XmlDocument doc)
    {
        foreach (XmlElement template in doc.SelectNodes("//DisplayTemplate"))
        {
            var file = new FileInfo(Path.Combine(data, "Templates", Path.GetFileName(template.GetAttribute("Name"))));
            template.SetAttribute("FileSize", file.Length.ToString());
            template.SetAttribute("FileModified", file.LastWriteTime.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture));
        }
        return Encoding.UTF8.GetBytes(doc.OuterXml);
    }

    static byte[] Error(string message, string errorClass)
    {
        var doc = new XmlDocument();
        doc.LoadXml("<Error><Message/><Class/></Error>");
        doc.DocumentElement["Message"].InnerText = message;
        doc.DocumentElement["Class"].InnerText = errorClass;
        return Encoding.UTF8.GetBytes(doc.OuterXml);
    }
}
