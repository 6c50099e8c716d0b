/*
 * Stand-in for the outside licence activation web service that SpeechCAT's registration form
 * (SGAuth2, through the SOAP client net.zennero.activate.ZENREMEXRegister) calls. The real server
 * can't be had here, and a licence server stand-in never grants anything: this one answers every
 * AuthenticateKey and AuthenticateKeyWithCust call with a refusal. The reply is encrypted the way
 * the client decrypts it (its Cryptography.DecryptString with the pass phrase and salt it uses), so
 * the client reads the refusal and shows its "Registration failed" message.
 *
 * Usage: ZENREMEXRegister.exe [prefix], prefix defaulting to http://localhost:8765/ (the address
 * SpeechCAT.exe.config gives the client). It serves until it is ended.
 */
using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Xml;

namespace ZENREMEXRegister
{
    public static class Program
    {
        const string SoapNamespace = "http://schemas.xmlsoap.org/soap/envelope/";
        const string ServiceNamespace = "http://tempuri.org/";
        // The pass phrase and salt with which the client decrypts the service's reply.
        const string ReplyPassPhrase = "YOUR_ENCRYPTION_KEY";
        const string ReplySalt = "YOUR_ENCRYPTION_SALT";
        const string Refusal = "FAIL|The product key is not valid.";

        public static int Main(string[] args)
        {
            string prefix = args.Length > 0 ? args[0] : "http://localhost:8765/";
            var listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            Console.WriteLine("Licence activation stand-in (refuses every key) listening on " + prefix);
            while (listener.IsListening)
            {
                HttpListenerContext context = listener.GetContext();
                try
                {
                    Answer(context);
                }
                catch (Exception ex)
                {
                    Console.Error.WriteLine(ex.Message);
                }
                finally
                {
                    context.Response.Close();
                }
            }
            return 0;
        }

        static void Answer(HttpListenerContext context)
        {
            string body;
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8))
                body = reader.ReadToEnd();

            string operation = Operation(context.Request.Headers["SOAPAction"], body);
            if (context.Request.HttpMethod != "POST" || operation == null)
            {
                context.Response.StatusCode = 404;
                return;
            }
            Console.WriteLine(DateTime.Now + " " + operation + ": refused");
            byte[] reply = Encoding.UTF8.GetBytes(Envelope(operation, EncryptedRefusal()));
            context.Response.ContentType = "text/xml; charset=utf-8";
            context.Response.ContentLength64 = reply.Length;
            context.Response.OutputStream.Write(reply, 0, reply.Length);
        }

        /// <summary>
        /// The web method asked for: from the SOAPAction header, else from the body's first element.
        /// </summary>
        public static string Operation(string soapAction, string body)
        {
            string name = null;
            if (!string.IsNullOrEmpty(soapAction))
            {
                name = soapAction.Trim('"');
                name = name.Substring(name.LastIndexOf('/') + 1);
            }
            else if (!string.IsNullOrEmpty(body))
            {
                var doc = new XmlDocument();
                doc.LoadXml(body);
                var ns = new XmlNamespaceManager(doc.NameTable);
                ns.AddNamespace("soap", SoapNamespace);
                XmlNode call = doc.SelectSingleNode("/soap:Envelope/soap:Body/*", ns);
                name = call?.LocalName;
            }
            return name == "AuthenticateKey" || name == "AuthenticateKeyWithCust" ? name : null;
        }

        static string Envelope(string operation, string result)
        {
            var sb = new StringBuilder();
            sb.Append("<?xml version=\"1.0\" encoding=\"utf-8\"?>");
            sb.Append("<soap:Envelope xmlns:soap=\"").Append(SoapNamespace).Append("\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema\">");
            sb.Append("<soap:Body><").Append(operation).Append("Response xmlns=\"").Append(ServiceNamespace).Append("\">");
            sb.Append("<").Append(operation).Append("Result>").Append(SecurityElementEscape(result)).Append("</").Append(operation).Append("Result>");
            sb.Append("</").Append(operation).Append("Response></soap:Body></soap:Envelope>");
            return sb.ToString();
        }

        static string SecurityElementEscape(string s) => System.Security.SecurityElement.Escape(s);

        /// <summary>
        /// The refusal, encrypted as the client decrypts a reply: Rijndael (AES block) in CBC mode
        /// with key and IV the MD5 hashes of its pass phrase and salt, written as upper-case hex.
        /// </summary>
        static string EncryptedRefusal()
        {
            using (var rijndael = new RijndaelManaged())
            using (var md5 = MD5.Create())
            {
                rijndael.Key = md5.ComputeHash(Encoding.ASCII.GetBytes(ReplyPassPhrase));
                rijndael.IV = md5.ComputeHash(Encoding.ASCII.GetBytes(ReplySalt));
                rijndael.Mode = CipherMode.CBC;
                byte[] input = Encoding.UTF8.GetBytes(Refusal);
                byte[] cipher = rijndael.CreateEncryptor().TransformFinalBlock(input, 0, input.Length);
                var hex = new StringBuilder(cipher.Length * 2);
                foreach (byte b in cipher) hex.Append(b.ToString("X2"));
                return hex.ToString();
            }
        }
    }
}
