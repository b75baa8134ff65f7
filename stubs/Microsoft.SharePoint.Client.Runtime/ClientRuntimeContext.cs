// Stand-in for SharePoint's client runtime (Microsoft.SharePoint.Client.Runtime.dll): the context that batches
// queries until ExecuteQuery, client objects and results, and the server's errors. It talks to the local stand-in
// server (stubs/SharePointServer) over plain HTTP with a Basic login taken from Credentials.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Net;
using System.Runtime.CompilerServices;
using System.Text;
using System.Xml.Linq;

[assembly: InternalsVisibleTo("Microsoft.SharePoint.Client")]
namespace Microsoft.SharePoint.Client
{
    public class ClientRuntimeContext : IDisposable
    {
        private readonly List<Action> _Pending = new List<Action>();

        public ClientRuntimeContext(string webFullUrl)
        {
            Url = webFullUrl;
        }

        public string Url { get; }
        public ICredentials Credentials { get; set; }

        /// <summary>
        /// Asks for the object's data on the next ExecuteQuery; the stand-in always retrieves all
        /// of its properties, whatever the retrievals name.
        /// </summary>
        public void Load<T>(T clientObject, params Expression<Func<T, object>>[] retrievals) where T : ClientObject
            => _Pending.Add(clientObject.Retrieve);

        /// <summary>
        /// Runs the queued requests in their order; the first error stops the batch and is thrown.
        /// </summary>
        public void ExecuteQuery()
        {
            var batch = _Pending.ToList();
            _Pending.Clear();
            batch.ForEach(a => a());
        }

        public void Dispose() => _Pending.Clear();

        internal void AddQuery(Action query) => _Pending.Add(query);

        internal byte[] Request(string method, string pathAndQuery, XElement body = null)
        {
            var uri = new Uri(new Uri(Url), pathAndQuery);
            var req = (HttpWebRequest)WebRequest.Create(uri);
            req.Method = method;
            NetworkCredential login = Credentials?.GetCredential(uri, "Basic");
            if (login != null)
                req.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(login.UserName + ":" + login.Password));
            if (body != null)
            {
                byte[] data = Encoding.UTF8.GetBytes(body.ToString());
                req.ContentType = "text/xml; charset=utf-8";
                using (var s = req.GetRequestStream()) s.Write(data, 0, data.Length);
            }
            try
            {
                using (var resp = req.GetResponse())
                using (var ms = new MemoryStream())
                {
                    resp.GetResponseStream().CopyTo(ms);
                    return ms.ToArray();
                }
            }
            catch (WebException e) when (e.Response is HttpWebResponse r)
            {
                string msg;
                using (var reader = new StreamReader(r.GetResponseStream())) msg = reader.ReadToEnd();
                if (r.StatusCode == HttpStatusCode.Unauthorized) throw new ServerUnauthorizedAccessException(msg);
                throw new ServerException(msg);
            }
        }

        internal XElement RequestXml(string method, string pathAndQuery, XElement body = null)
        {
            byte[] data = Request(method, pathAndQuery, body);
            return data.Length == 0 ? null : XElement.Parse(Encoding.UTF8.GetString(data));
        }
    }

    public abstract class ClientObject
    {
        protected ClientObject(ClientRuntimeContext context)
        {
            Context = context;
        }

        public ClientRuntimeContext Context { get; }

        /// <summary>
        /// Fills the object from the server; objects filled by their parent's answer have nothing
        /// more to fetch.
        /// </summary>
        protected internal virtual void Retrieve() { }
    }

    public class ClientObjectCollection<T> : ClientObject, IEnumerable<T>
    {
        protected readonly List<T> _Items = new List<T>();

        public ClientObjectCollection(ClientRuntimeContext context) : base(context) { }

        public int Count => _Items.Count;
        public T this[int index] => _Items[index];
        public IEnumerator<T> GetEnumerator() => _Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _Items.GetEnumerator();
    }

    public class ClientResult<T>
    {
        public T Value { get; internal set; }
    }

    public class ServerException : Exception
    {
        public ServerException(string message) : base(message) { }
    }

    public class ServerUnauthorizedAccessException : ServerException
    {
        public ServerUnauthorizedAccessException(string message) : base(message) { }
    }
}
