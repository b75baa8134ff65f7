// Stand-in servers' common loop (linked into each stubs/*Server project): answers the requests on
// one prefix, one at a time, until the process ends.
using System;
using System.Net;

static class HttpStandIn
{
    public static int Serve(string prefix, Action<HttpListenerContext> answer)
    {
        var listener = new HttpListener();
        listener.Prefixes.Add(prefix);
        listener.Start();
        Console.WriteLine("Listening on " + prefix);
        while (true)
        {
            var ctx = listener.GetContext();
            try { answer(ctx); }
            catch (Exception ex) { Console.Error.WriteLine(ex); }
            finally { ctx.Response.Close(); }
        }
    }
}
