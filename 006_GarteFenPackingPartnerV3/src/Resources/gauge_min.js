function Gauge(canvas, value, max) {
  var ctx = canvas.getContext('2d'), w = canvas.width, h = canvas.height, r = Math.min(w / 2, h) - 10, cx = w / 2, cy = h - 6;
  var part = max > 0 ? Math.min(1, value / max) : 0;
  ctx.clearRect(0, 0, w, h); ctx.lineWidth = 12;
  ctx.strokeStyle = '#e8e8f0'; ctx.beginPath(); ctx.arc(cx, cy, r, Math.PI, 2 * Math.PI); ctx.stroke();
  ctx.strokeStyle = part > 0.75 ? '#F04068' : part > 0.4 ? '#FF9632' : '#60A060';
  ctx.beginPath(); ctx.arc(cx, cy, r, Math.PI, Math.PI + Math.PI * part); ctx.stroke();
  ctx.lineWidth = 1; ctx.fillStyle = '#202040'; ctx.font = 'bold 14px Arial'; ctx.textAlign = 'center';
  ctx.fillText(String(value), cx, cy - 4);
  this.canvas = canvas; this.value = value; this.max = max;
}