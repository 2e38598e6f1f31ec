// Test helper: runs the home page's script (homepage.js) against the site: jQuery's ajax by fetch with the session's cookie, the page's elements by id;
// prints each filled element's HTML (JSON) once every call has answered, after running the optional statement (a click) given last.
const fs = require("fs"), [base, cookie, file] = process.argv.slice(2);
const html = {}, pending = [];
function find(id) {
    if (id in html) return true;
    return Object.values(html).some(h => new RegExp("id=['\"]?" + id + "['\"\\s>]").test(h));
}
global.document = {
    getElementById: id => !find(id) ? null : {
        get innerHTML() { if (id in html) return html[id]; for (const h of Object.values(html)) { const m = new RegExp("id=['\"]?" + id + "['\"]?[^>]*>([^<]*)").exec(h); if (m) return m[1]; } return ""; },
        set innerHTML(v) { html[id] = v; },
        querySelector: sel => { const m = new RegExp("id='" + sel.slice(1) + "' value='([^']*)'").exec(html[id] || ""); return m && { value: m[1] }; },
        parentNode: { removeChild: () => { html["removed"] = (html["removed"] || "") + id; } }
    }
};
global.location = {};
global.$ = f => f();
$.ajax = o => pending.push(fetch(base + o.url, { method: o.type, headers: { "Content-Type": o.contentType, Cookie: cookie }, body: o.data }).then(r => r.json()).then(o.success));
["divPendingList", "divAlerts", "divHomeWidgets"].forEach(id => html[id] = "");
eval(fs.readFileSync(file, "utf8"));
(async function settle() { while (pending.length) await pending.shift(); if (process.argv[5]) { eval(process.argv[5]); while (pending.length) await pending.shift(); } console.log(JSON.stringify(html)); })();
