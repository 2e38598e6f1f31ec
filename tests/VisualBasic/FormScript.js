// Runs a served page's own script as a browser would, for the tests: reads from stdin the page's elements (id, tag, value, options, text, disabled,
// display, handlers), the site's address, the session cookie and the steps (a control's new value, then its served handler). It loads the script the
// site serves (MasterPg.js) over these elements, sends its page-method calls ($.ajax) to the site, and writes what changed in the elements and each step's
// handler result. The page's load handlers run first.
const input = JSON.parse(require('fs').readFileSync(0, 'utf8'));
const pending = [];
const elements = input.elements.map(e => {
    const el = { id: e.id, tagName: e.tag.toUpperCase(), disabled: e.disabled, innerText: e.text, style: { display: e.display }, handlers: e.handlers };
    if (e.tag === 'select') {
        el.options = e.options.map(o => ({ value: o.value, text: o.text }));
        el.selectedIndex = Math.max(0, e.options.findIndex(o => o.selected));
        if (!el.options.length) el.selectedIndex = -1;
        Object.defineProperty(el, 'value', {
            get() { return el.selectedIndex < 0 ? '' : el.options[el.selectedIndex].value; },
            set(v) { el.selectedIndex = el.options.findIndex(o => o.value == v); }
        });
        el.add = o => { el.options.push(o); if (el.selectedIndex < 0) el.selectedIndex = 0; };
        el.remove = i => { el.options.splice(i, 1); if (el.selectedIndex >= el.options.length) el.selectedIndex = el.options.length - 1; };
    } else el.value = e.value;
    el.before = JSON.stringify(state(el));
    return el;
});
function state(el) { return { value: el.value == null ? el.value : String(el.value), index: el.selectedIndex, text: el.innerText == null ? el.innerText : String(el.innerText), disabled: el.disabled, display: el.style.display, options: el.options && el.options.map(o => o.text + '|' + o.value) }; }
global.window = global;
global.Option = function (text, value) { this.text = text; this.value = value; };
global.location = { pathname: input.path };
global.navigator = {};
const loaded = [];
global.addEventListener = (event, f) => { if (event === 'load') loaded.push(f); };
global.document = {
    getElementById: id => elements.find(e => e.id === id) || null,
    querySelector: s => { const m = /^\[id\$="(.*)"\]$/.exec(s); return m ? elements.find(e => e.id.endsWith(m[1])) || null : null; },
    querySelectorAll: () => [], addEventListener: () => { }
};
global.$ = global.jQuery = {
    ajax: o => pending.push(fetch(input.base.replace(/\/$/, '') + o.url, { method: o.type || 'POST', body: o.data, headers: { 'Content-Type': o.contentType, Cookie: input.cookie } })
        .then(r => r.json()).then(r => o.success && o.success(r)))
};
(async () => {
    const script = await (await fetch(input.base + 'navbar_files/MasterPg.js')).text();
    (0, eval)(script);
    loaded.forEach(f => f());
    while (pending.length) await pending.shift();
    const results = [];
    for (const step of input.steps) {
        const el = document.getElementById(step.id);
        if (step.value !== null) el.value = step.value;
        results.push(String(new Function(el.handlers[step.handler]).call(el)));
        while (pending.length) await pending.shift();
    }
    const changed = {};
    for (const el of elements) {
        const now = state(el), before = JSON.parse(el.before), diff = {};
        for (const k in now) if (JSON.stringify(now[k]) !== JSON.stringify(before[k])) diff[k] = now[k];
        if (Object.keys(diff).length) changed[el.id] = Object.assign(diff, el.options ? { index: el.selectedIndex } : {});
    }
    process.stdout.write(JSON.stringify({ results, changed }));
})().catch(e => { process.stdout.write(JSON.stringify({ error: String(e.stack) })); });
