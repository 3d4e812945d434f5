function html_beautify(text, options) {
  var ind = _pp_indent(options), out = '', level = 0;
  var voids = /^(area|base|br|col|embed|hr|img|input|link|meta|param|source|track|wbr|!doctype)$/i;
  var parts = text.replace(/\r?\n\s*/g, ' ').split(/(<!--[\s\S]*?-->|<[^>]+>)/);
  for (var i = 0; i < parts.length; i++) {
    var p = parts[i].trim();
    if (!p) continue;
    var m = /^<\/?\s*([A-Za-z!][^\s>\/]*)/.exec(p), name = m ? m[1] : '';
    if (/^<\//.test(p)) { level = Math.max(0, level - 1); out += ind.repeat(level) + p + '\n'; }
    else if (m && !/^<!--/.test(p) && !voids.test(name) && !/\/>$/.test(p)) {
      if (/^(script|style)$/i.test(name)) {
        var close = new RegExp('^</' + name, 'i'), body = '';
        while (i + 1 < parts.length && !close.test(parts[i + 1].trim())) body += parts[++i];
        out += ind.repeat(level) + p + '\n';
        if (body.trim()) out += ind.repeat(level + 1) + body.trim() + '\n';
        if (i + 1 < parts.length) out += ind.repeat(level) + parts[++i].trim() + '\n';
      } else { out += ind.repeat(level) + p + '\n'; level++; }
    }
    else out += ind.repeat(level) + p + '\n';
  }
  return out.replace(/\n$/, '');
}