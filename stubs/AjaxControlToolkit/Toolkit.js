// Stand-in for AjaxControlToolkit (not served by NuGet here): client side of ModalPopupExtender (a click on the target, or show(target), opens the popup), PasswordStrength and AsyncFileUpload.
window.AjaxControlToolkit = window.AjaxControlToolkit || (function () {
    var modals = {}, strengths = {};
    function hide(popup, bg) { popup.style.display = 'none'; if (bg.parentNode) bg.parentNode.removeChild(bg); }
    function show(m) {
        var popup = document.getElementById(m.popup);
        if (!popup) return;
        var bg = document.createElement('div');
        bg.className = m.bg;
        bg.style.cssText = 'position:fixed;left:0;top:0;width:100%;height:100%;z-index:10000';
        bg.onclick = function () { hide(popup, bg); };
        document.body.appendChild(bg);
        popup.style.position = 'fixed';
        popup.style.zIndex = 10001;
        popup.style.display = 'block';
        popup.style.left = Math.max(0, (window.innerWidth - popup.offsetWidth) / 2) + 'px';
        popup.style.top = Math.max(0, (window.innerHeight - popup.offsetHeight) / 2) + 'px';
    }
    document.addEventListener('click', function (e) {
        for (var el = e.target; el && el.id !== undefined; el = el.parentNode)
            if (modals[el.id]) { e.preventDefault(); e.stopPropagation(); show(modals[el.id]); return; }
    }, true);

    function part(count, min, weight) { return min > 0 ? Math.min(count / min, 1) * weight : (count > 0 ? weight : 0); }
    function rate(s, c) {
        var digits = (s.match(/[0-9]/g) || []).length, symbols = (s.match(/[^A-Za-z0-9]/g) || []).length;
        var upper = /[A-Z]/.test(s), lower = /[a-z]/.test(s), length = c.length || 10, help = [];
        if (s.length < length) help.push((length - s.length) + ' more characters');
        if (digits < c.numerics) help.push((c.numerics - digits) + ' more numeric characters');
        if (c.cases && !(upper && lower)) help.push('upper and lower case characters');
        if (symbols < c.symbols) help.push((c.symbols - symbols) + ' more symbol characters');
        var score = Math.min(s.length / length, 1) * 50 + part(digits, c.numerics, 15) + part(symbols, c.symbols, 20)
            + (c.cases ? (upper && lower ? 15 : 0) : (upper || lower ? 15 : 0));
        return { score: score, help: help.length ? 'Missing: ' + help.join(', ') : '' };
    }
    function pick(list, score) { var a = (list || '').split(';'); return a[Math.min(Math.floor(score / 100 * a.length), a.length - 1)]; }
    function update(box, c) {
        var el = document.getElementById(c.id);
        if (!el) {
            el = document.createElement('span');
            el.id = c.id;
            if (/^(Above|Below)/.test(c.position)) el.style.display = 'block';
            box.parentNode.insertBefore(el, /^(Left|Above)/.test(c.position) ? box : box.nextSibling);
        }
        var r = rate(box.value, c), help = c.help && document.getElementById(c.help);
        el.style.visibility = box.value ? 'visible' : 'hidden';
        if (help) help.innerHTML = box.value ? r.help : '';
        if (c.bar) {
            el.className = c.border;
            el.style.cssText += ';display:inline-block;width:120px;height:8px;border:1px solid #999;margin:0 6px;vertical-align:middle';
            el.innerHTML = '<span class="' + pick(c.styles, r.score) + '" style="display:block;height:100%;width:' + r.score
                + '%;background:hsl(' + Math.round(r.score * 1.2) + ',70%,45%)"></span>';
        } else {
            el.className = pick(c.styles, r.score);
            el.textContent = ' ' + pick(c.texts, r.score);
        }
    }
    document.addEventListener('input', function (e) { var c = strengths[e.target.id]; if (c) update(e.target, c); }, true);

    // A chosen file is posted at once with the form's fields (the server raises UploadedComplete); then the page's complete or error function.
    function upload(input, c) {
        var file = input.files[0], form = input.form, xhr = new XMLHttpRequest(), message = '';
        var args = { get_fileName: function () { return file.name; }, get_length: function () { return file.size; },
            get_contentType: function () { return file.type; }, get_errorMessage: function () { return message; } };
        if (window[c.started]) window[c.started](input, args);
        xhr.open('POST', form.action);
        xhr.onloadend = function () {
            input.value = '';
            if (xhr.status != 200) message = 'Upload failed (' + (xhr.status || 'no answer') + ').';
            var done = window[message ? c.error : c.complete];
            if (done) done(input, args);
        };
        xhr.send(new FormData(form));
    }
    var uploads = {};
    document.addEventListener('change', function (e) { var c = uploads[e.target.id]; if (c && e.target.files.length) upload(e.target, c); }, true);

    return {
        modal: function (target, popup, bg) { modals[target] = { popup: popup, bg: bg }; },
        show: function (target) { show(modals[target]); },
        strength: function (target, c) { strengths[target] = c; },
        upload: function (id, started, complete, error) { uploads[id] = { started: started, complete: complete, error: error }; }
    };
})();
