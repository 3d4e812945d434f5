if (!String.prototype.trim) String.prototype.trim = function () { return this.replace(/^\s+|\s+$/g, ''); };
if (!String.prototype.repeat) String.prototype.repeat = function (n) { var r = ''; for (var i = 0; i < n; i++) r += this; return r; };
if (!Array.prototype.forEach) Array.prototype.forEach = function (f, t) { for (var i = 0; i < this.length; i++) f.call(t, this[i], i, this); };
if (!Object.assign) Object.assign = function (o) { for (var i = 1; i < arguments.length; i++) { var s = arguments[i]; if (s) for (var k in s) if (Object.prototype.hasOwnProperty.call(s, k)) o[k] = s[k]; } return o; };
function _pp_indent(o) { o = o || {}; return o['indent-with-tabs'] ? '\t' : ' '.repeat(o['indent-size'] || 4); }