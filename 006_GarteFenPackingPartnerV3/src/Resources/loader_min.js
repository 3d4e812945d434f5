var pp_div = document.createElement('div');
pp_div.id = 'pp_div';
pp_div.style.cssText = 'display:none;cursor:wait;position:fixed;top:0;left:0;width:100vw;height:100vh;background:whitesmoke;opacity:0.8;z-index:2147483647;text-align:center;padding-top:40vh;font:bold 12pt Arial;color:#3060a0';
pp_div.innerText = 'Working...';
document.body.appendChild(pp_div);
function pp_show() { pp_div.style.display = 'block'; }
function pp_hide() { pp_div.style.display = 'none'; }