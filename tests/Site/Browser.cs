using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using AngleSharp.Html.Dom;
using AngleSharp.Html.Parser;

namespace Site
{
    /// <summary>Gets pages and posts their form back as a browser does (__VIEWSTATE, __EVENTVALIDATION, __EVENTTARGET), keeping cookies.</summary>
    public sealed class Browser
    {
        readonly HttpClient http;
        public readonly CookieContainer Cookies = new CookieContainer();
        public string Html { get; private set; }
        public Uri Url { get; private set; }
        public IHtmlDocument Document { get; private set; }

        public Browser(string baseUrl)
        {
            http = new HttpClient(new HttpClientHandler { CookieContainer = Cookies }) { BaseAddress = new Uri(baseUrl), Timeout = TimeSpan.FromSeconds(120) };
        }

        public Browser Get(string path) => Load(http.GetAsync(path).Result);

        /// <summary>Posts the page's first form back: its current field values, overridden by <paramref name="fields"/>; a button is named by its field name (UniqueID), a link postback by eventTarget;
        /// with a file, as multipart/form-data.</summary>
        public Browser Post(IDictionary<string, string> fields = null, string button = null, string eventTarget = null, string eventArgument = "", (string Field, string Name, byte[] Bytes)? file = null)
        {
            var form = Document.Forms.First();
            var values = new List<KeyValuePair<string, string>>();
            // A generated page's blank static HTML can leave stray end tags that close the form early: a browser still posts the
            // controls after it (the form stays their owner), so they are taken too.
            foreach (var e in Document.QuerySelectorAll("input, select, textarea").Where(c => c.Closest("form") == form || c.Closest("form") == null))
            {
                string name = e.GetAttribute("name");
                if (string.IsNullOrEmpty(name) || e.HasAttribute("disabled")) continue;
                switch (e)
                {
                    case IHtmlInputElement i when i.Type == "submit" || i.Type == "image" || i.Type == "button" || i.Type == "file":
                        break;
                    case IHtmlInputElement i when (i.Type == "checkbox" || i.Type == "radio") && !i.IsChecked:
                        break;
                    case IHtmlInputElement i when (i.Type == "checkbox" || i.Type == "radio") && !i.HasAttribute("value"):
                        values.Add(new(name, "on")); break;
                    case IHtmlInputElement i:
                        values.Add(new(name, i.Value ?? "")); break;
                    case IHtmlSelectElement s:
                        var opt = s.Options.FirstOrDefault(o => o.IsSelected) ?? s.Options.FirstOrDefault();
                        if (opt != null) values.Add(new(name, opt.Value)); break;
                    case IHtmlTextAreaElement t:
                        values.Add(new(name, t.Value ?? "")); break;
                }
            }
            void Set(string name, string value) { values.RemoveAll(v => v.Key == name); values.Add(new(name, value)); }
            if (eventTarget != null) { Set("__EVENTTARGET", eventTarget); Set("__EVENTARGUMENT", eventArgument); }
            if (button != null) Set(button, "x");
            foreach (var f in fields ?? new Dictionary<string, string>()) Set(f.Key, f.Value);
            var action = new Uri(Url, form.GetAttribute("action") ?? Url.PathAndQuery);
            HttpContent content = new FormUrlEncodedContent(values);
            if (file is var (field, fileName, bytes))
            {
                var multipart = new MultipartFormDataContent();
                foreach (var v in values) multipart.Add(new StringContent(v.Value), v.Key);
                multipart.Add(new ByteArrayContent(bytes), field, fileName);
                content = multipart;
            }
            return Load(http.PostAsync(action, content).Result);
        }

        /// <summary>The text of the element with this id ("" when absent).</summary>
        public string Text(string id) => Document.GetElementById(id)?.TextContent.Trim() ?? "";

        public bool Has(string id) => Document.GetElementById(id) != null;

        Browser Load(HttpResponseMessage response)
        {
            Url = response.RequestMessage.RequestUri;
            Html = response.Content.ReadAsStringAsync().Result;
            Document = new HtmlParser().ParseDocument(Html);
            return this;
        }
    }
}
