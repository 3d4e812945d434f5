// Page side of CSDOMHost, run in the main frame as each document starts loading. CSDOMHost
// fills in [hash] (the name of the host object it binds, DOM_[hash]) and [id] (the frame's
// identifier). DOM.Ref keeps every page object the .NET wrappers refer to, by key: the window and
// document as win_[id] and doc_[id], wrapped objects by number, page events by "ev" and a number.
// The host object answers eventHandler, observeHandler, animationHandler, initDOMHost,
// sendMessage and raiseDOMEvent.
(async function () {
    var DOM = window.DOM = { Ref: {}, count: 0, monitor: null };
    DOM.Ref['win_[id]'] = window;
    DOM.Ref['doc_[id]'] = document;

    await CefSharp.BindObjectAsync('DOM_[hash]');
    var host = window['DOM_[hash]'];

    // Sends a page event to the host: the event is kept in DOM.Ref and its key goes along.
    function raise(name, e) {
        var key = 'ev' + (++DOM.count);
        DOM.Ref[key] = e;
        host.raiseDOMEvent(name, key);
    }

    // The high half of a frame identifier is the render process id.
    var flags = JSON.parse(await host.initDOMHost(Math.floor([id] / 4294967296)));
    var listened = { mouseup: flags.Up, mousedown: flags.Down, click: flags.Click, dblclick: flags.DblClick, input: flags.Input, change: flags.Change };
    Object.keys(listened).forEach(function (type) {
        if (listened[type]) document.addEventListener(type, function (e) { raise(type, e); }, true);
    });

    // The last context-menu event, for the host's context menu.
    document.addEventListener('contextmenu', function (e) { DOM.Ref['contextmenu'] = e; }, true);

    window.addEventListener('focus', function () { host.raiseDOMEvent('activated', null); });
    window.addEventListener('blur', function () { host.raiseDOMEvent('deactivated', null); });

    if (document.readyState === 'loading') {
        document.addEventListener('DOMContentLoaded', function () { host.raiseDOMEvent('contentloaded', null); });
    } else {
        host.raiseDOMEvent('contentloaded', null);
    }

    // For the page's own scripts: a message to the host's JavascriptMessage event.
    DOM.sendMessage = function (data) { return host.sendMessage(data); };

    // Reports changes to the document as "updated", at most once every interval ms.
    DOM.startMonitor = function (interval) {
        DOM.stopMonitor();
        var waiting = false;
        DOM.monitor = new MutationObserver(function () {
            if (waiting) return;
            waiting = true;
            setTimeout(function () { waiting = false; host.raiseDOMEvent('updated', null); }, interval);
        });
        DOM.monitor.observe(document, { subtree: true, childList: true, attributes: true, characterData: true });
    };

    DOM.stopMonitor = function () {
        if (DOM.monitor) DOM.monitor.disconnect();
        DOM.monitor = null;
    };
})();
