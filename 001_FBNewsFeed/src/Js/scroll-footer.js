// Wires the arrows and the scroller of the page that ParseJson_NewFeed writes.
document.getElementById('scrolldiv_scrollUp').onmousedown = function () { startScroll(-scrollStep); };
document.getElementById('scrolldiv_scrollDown').onmousedown = function () { startScroll(scrollStep); };
document.getElementById('scrolldiv_theScroll').onmousedown = function (e) {
  var startY = (e || window.event).clientY;
  document.onmousemove = function (m) { var y = (m || window.event).clientY; scrollContent((y - startY) * 2); startY = y; };
};
document.onmouseup = function () { stopScroll(); document.onmousemove = null; };
