// Stand-in for the jQuery that the tool catalog's pages load: $(selector), jQuery's ":first" in it, and the members the
// viewer's scripts call on its answer (length, val, click, text).
function $(selector) {
  var found = [document];
  var parts = selector.split(':first');
  parts.forEach(function (part, i) {
    if (part.trim() !== '') {
      var next = [];
      found.forEach(function (el) {
        var list = el.querySelectorAll(part.trim());
        for (var j = 0; j < list.length; j++) next.push(list[j]);
      });
      found = next;
    }
    if (i < parts.length - 1) found = found.slice(0, 1);
  });
  return {
    length: found.length,
    val: function (value) {
      if (arguments.length === 0) return found.length ? found[0].value : undefined;
      found.forEach(function (el) { el.value = value; });
      return this;
    },
    click: function () { found.forEach(function (el) { el.dispatchEvent(new Event('click')); }); return this; },
    text: function () { return found.map(function (el) { return el.textContent; }).join(''); }
  };
}
