// Client script of PriorAuthorizationStatus.aspx: the amounts, the item grid's pager, F10 and the allergy dialog.

// Shows Qty, Rate and Copay (class deciml) with as many decimals as hiddecimalcount holds, on every page
// of the grid, rounding half up on the decimal text (1.275 shows as 1.28).
function converttodaecimal() {
    var count = $('#hiddecimalcount').val();
    $('#rptDiv table').DataTable().$('.deciml').each(function () {
        $(this).text(Number(Math.round($(this).text() + 'e' + count) + 'e-' + count).toFixed(count));
    });
}

// Pages the item grid ten rows to a page. The repeater writes its header as the table's first row,
// and DataTables reads the columns from a thead.
function setPageNation() {
    var grid = $('#rptDiv table');
    grid.prepend($('<thead/>').append(grid.find('tr.gridheader')));
    grid.DataTable({ pageLength: 10, searching: false, ordering: false, lengthChange: false, info: false });
}

// Opens the allergy rows as a dialog titled from the div's title attribute. Each async postback renders
// divAllergicMedicine anew, so the dialog of an earlier F10 goes first.
function AllergicMedicine() {
    $('.ui-dialog').remove();
    $('#divAllergicMedicine').dialog({ width: 700 });
}

// F10 asks the server for the allergy details through the hidden btAllergicMed, instead of the browser's menu.
$(document).keydown(function (e) {
    if (e.which === 121) {
        e.preventDefault();
        $('#btAllergicMed').click();
    }
});
