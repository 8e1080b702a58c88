// Stand-in for sexyalertbox 1.2 (not served by any registry): Sexy.error shows its HTML in a modal jQuery UI dialog.
var Sexy = { error: function (html) { $('<div class="sexyerror"/>').html(html).dialog({ modal: true, width: 400 }); } };
