function Chart(canvas, config) {
  var ctx = canvas.getContext('2d'), data = config.data || {}, sets = data.datasets || [], labels = data.labels || [];
  var w = canvas.width, h = canvas.height, left = 40, bottom = 20, top = 16, max = 0, i, j;
  for (i = 0; i < sets.length; i++) for (j = 0; j < sets[i].data.length; j++) max = Math.max(max, Number(sets[i].data[j]) || 0);
  if (max === 0) max = 1;
  var plotW = w - left - 4, plotH = h - bottom - top;
  ctx.clearRect(0, 0, w, h); ctx.font = '9px Arial'; ctx.fillStyle = '#606080'; ctx.strokeStyle = '#e0e0e0';
  for (i = 0; i <= 4; i++) {
    var y = top + plotH - plotH * i / 4;
    ctx.beginPath(); ctx.moveTo(left, y); ctx.lineTo(w - 4, y); ctx.stroke();
    ctx.fillText(String(Math.round(max * i / 4)), 2, y + 3);
  }
  var step = labels.length > 1 ? plotW / (labels.length - 1) : plotW;
  for (i = 0; i < labels.length; i += Math.max(1, Math.ceil(labels.length / 8))) ctx.fillText(labels[i], left + step * i - 10, h - 6);
  for (i = 0; i < sets.length; i++) {
    var set = sets[i], n = set.data.length;
    if (config.type === 'bar') {
      var bw = plotW / Math.max(1, sets.length) * 0.8, bh = plotH * (Number(set.data[0]) || 0) / max;
      ctx.fillStyle = set.backgroundColor || '#3080D0';
      ctx.fillRect(left + plotW / sets.length * i + 2, top + plotH - bh, bw, bh);
      ctx.fillText(set.label || '', left + plotW / sets.length * i + 2, top - 4);
    } else {
      ctx.strokeStyle = set.borderColor || '#3080D0'; ctx.lineWidth = set.borderWidth || 1; ctx.beginPath();
      for (j = 0; j < n; j++) {
        var x = left + (n > 1 ? plotW * j / (n - 1) : 0), v = top + plotH - plotH * (Number(set.data[j]) || 0) / max;
        if (j === 0) ctx.moveTo(x, v); else ctx.lineTo(x, v);
      }
      ctx.stroke(); ctx.lineWidth = 1; ctx.fillStyle = ctx.strokeStyle; ctx.fillText(set.label || '', left + 60 * i, top - 4);
    }
  }
  this.canvas = canvas; this.config = config;
}