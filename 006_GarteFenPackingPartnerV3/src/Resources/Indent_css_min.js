function css_beautify(text, options) {
  var ind = _pp_indent(options), out = '', level = 0, line = '', i, ch, quote = null;
  function flush() { var t = line.trim(); if (t) out += ind.repeat(level) + t + '\n'; line = ''; }
  for (i = 0; i < text.length; i++) {
    ch = text.charAt(i);
    if (quote) { line += ch; if (ch === quote && text.charAt(i - 1) !== '\\') quote = null; continue; }
    if (ch === '"' || ch === "'") { quote = ch; line += ch; continue; }
    if (ch === '/' && text.charAt(i + 1) === '*') { var e = text.indexOf('*/', i + 2); if (e < 0) e = text.length - 2; flush(); line = text.substring(i, e + 2); flush(); i = e + 1; continue; }
    if (ch === '{') { line = line.trim() + ' {'; flush(); level++; }
    else if (ch === '}') { flush(); level = Math.max(0, level - 1); line = '}'; flush(); }
    else if (ch === ';') { line += ';'; flush(); }
    else if (ch === '\r' || ch === '\n') { line += ' '; }
    else line += ch;
  }
  flush();
  return out.replace(/\n$/, '');
}