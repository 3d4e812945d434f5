// Page side of CSDOMHost, run in each sub frame as its document starts loading, with [hash] and
// [id] filled in as for the main frame. The frame's window and document are kept in the main
// frame's DOM.Ref as win_[id] and doc_[id], where the .NET wrappers reach them; a frame of
// another origin cannot be reached and is left out. The frame's own scripts can message the host
// with DOM.sendMessage.
(async function () {
    var DOM = window.DOM = { Ref: {} };
    DOM.Ref['win_[id]'] = window;
    DOM.Ref['doc_[id]'] = document;
    try {
        window.top.DOM.Ref['win_[id]'] = window;
        window.top.DOM.Ref['doc_[id]'] = document;
    } catch (e) {
    }

    await CefSharp.BindObjectAsync('DOM_[hash]');
    var host = window['DOM_[hash]'];
    DOM.sendMessage = function (data) { return host.sendMessage(data); };
})();
