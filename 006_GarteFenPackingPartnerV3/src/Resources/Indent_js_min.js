function js_beautify(text, options) {
  var ind = _pp_indent(options), out = '', level = 0, line = '', paren = 0, i, ch, quote = null;
  function flush() { var t = line.trim(); if (t) out += ind.repeat(level) + t + '\n'; line = ''; }
  for (i = 0; i < text.length; i++) {
    ch = text.charAt(i);
    if (quote) { line += ch; if (ch === quote && text.charAt(i - 1) !== '\\') quote = null; continue; }
    if (ch === '"' || ch === "'" || ch === '`') { quote = ch; line += ch; continue; }
    if (ch === '/' && text.charAt(i + 1) === '/') { var n = text.indexOf('\n', i); if (n < 0) n = text.length; line += text.substring(i, n); flush(); i = n; continue; }
    if (ch === '/' && text.charAt(i + 1) === '*') { var e = text.indexOf('*/', i + 2); if (e < 0) e = text.length - 2; line += text.substring(i, e + 2); flush(); i = e + 1; continue; }
    if (ch === '(') paren++;
    if (ch === ')') paren = Math.max(0, paren - 1);
    if (ch === '{') { line = line.trim() + ' {'; flush(); level++; }
    else if (ch === '}') { flush(); level = Math.max(0, level - 1); line = '}'; if (/^[;,)]/.test(text.substring(i + 1).replace(/^\s+/, ''))) continue; flush(); }
    else if (ch === ';' && paren === 0) { line += ';'; flush(); }
    else if (ch === '\r' || ch === '\n') { if (line.trim()) flush(); }
    else line += ch;
  }
  flush();
  return out.replace(/\n$/, '');
}