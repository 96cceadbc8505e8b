// Lookup grid: under an input, a small grid of the rows that a page method returns for the
// typed text (an answer for other text than the input now holds is dropped); clicking a row
// hides the grid and hands the row (its cells) to onSelect.
function LookupGrid(input, method, onSelect) {
    var grid = $('#divLookupGrid');
    if (!grid.length)
        grid = $('<div id="divLookupGrid" class="LGShadow LGBorder"></div>').appendTo('body')
            .css({ position: 'absolute', background: '#fff', border: '1px solid #999', zIndex: 1000 });
    var text = $(input).val();
    $.ajax({
        type: 'POST', url: method, contentType: 'application/json; charset=utf-8', dataType: 'json',
        data: JSON.stringify({ text: text }),
        success: function (result) {
            if ($(input).val() !== text) return;
            var table = $('<table class="TblDocInner" cellspacing="0"></table>');
            $.each(result.d, function (i, row) {
                var tr = $('<tr class="TableData" style="cursor: pointer;"></tr>').appendTo(table);
                $.each(row, function (j, cell) { $('<td></td>').text(cell).appendTo(tr); });
                tr.click(function () { grid.hide(); onSelect(row); });
            });
            var pos = $(input).offset();
            grid.empty().append(table).css({ left: pos.left, top: pos.top + $(input).outerHeight() })
                .toggle(result.d.length > 0);
        }
    });
}
