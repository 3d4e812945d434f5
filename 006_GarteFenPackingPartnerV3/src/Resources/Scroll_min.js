(function () {
  var origin = null, timer = null;
  function stop() { if (timer) { clearInterval(timer); timer = null; } origin = null; }
  document.addEventListener('mousedown', function (e) {
    if (origin) { stop(); e.preventDefault(); return; }
    if (e.button !== 1) return;
    origin = { x: e.clientX, y: e.clientY, dx: 0, dy: 0 };
    timer = setInterval(function () { window.scrollBy(origin.dx / 8, origin.dy / 8); }, 20);
    e.preventDefault();
  }, true);
  document.addEventListener('mousemove', function (e) {
    if (origin) { origin.dx = e.clientX - origin.x; origin.dy = e.clientY - origin.y; }
  }, true);
  document.addEventListener('keydown', stop, true);
})();