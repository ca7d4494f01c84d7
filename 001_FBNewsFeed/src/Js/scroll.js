// Scrolls #scrolldiv_content inside #scrolldiv_parentContainer and keeps #scrolldiv_theScroll in step.
var scrollStep = 20, scrollTimer = null;
function scrollContent(delta) {
  var content = document.getElementById('scrolldiv_content');
  var parent = document.getElementById('scrolldiv_parentContainer');
  var range = Math.max(content.offsetHeight - parent.offsetHeight, 0);
  var top = Math.min(Math.max(-content.offsetTop + delta, 0), range);
  content.style.top = -top + 'px';
  var bar = document.getElementById('scrolldiv_scrollbar');
  var scroller = document.getElementById('scrolldiv_theScroll');
  scroller.style.top = (range ? Math.round(top / range * (bar.offsetHeight - scroller.offsetHeight)) : 0) + 'px';
}
function startScroll(delta) { stopScroll(); scrollContent(delta); scrollTimer = setInterval(function () { scrollContent(delta); }, 50); }
function stopScroll() { if (scrollTimer) { clearInterval(scrollTimer); scrollTimer = null; } }
