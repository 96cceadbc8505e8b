// Scripts of the Surgical Site Infection page. The UpdatePanel replaces the form after each
// postback, so the handlers are bound once to document.

function ShowError(kind, text) {
    $('#divErrorMessage').attr('class', kind).css('color', kind == 'Info' ? 'green' : 'red').text(text).show();
}

// Fits the form to the browser window, above its buttons.
function Setwindow() {
    var form = $('#tabOne > .GridDetails');
    if (form.length)
        form.css({ height: Math.max($(window).height() - form.offset().top - 80, 300), overflowY: 'auto', position: 'relative' });
}

function DateReset() {
    $('#txtProDate, #txtOnset').datetimepicker({ format: 'd/m/Y h:i:s A' });
}

function SetMainWindow() {
    $('.tabs1 > ul, #tabOne > .GridDetails, #btnSave').show();
    $('#tblItemgrid, #divPager, #btClose').hide();
}

function SetPrevWindow() {
    $('.tabs1 > ul, #tabOne > .GridDetails, #btnSave').hide();
    $('#tblItemgrid, #divPager, #btClose').show();
}

// Pages the rows of the list of previous records, ten a page.
function SetPagination() {
    var rows = $('#tblItemgrid tr'), size = 10;
    $('#divPager').remove();
    if (rows.length <= size) return;
    var pager = $('<div id="divPager"></div>').insertAfter('#tblItemgrid');
    for (var i = 0; i * size < rows.length; i++)
        $('<a href="#" style="margin: 4px;"></a>').text(i + 1).data('page', i).appendTo(pager);
    pager.children().click(function () {
        var page = $(this).data('page');
        rows.hide().slice(page * size, (page + 1) * size).show();
        return false;
    }).first().click();
}

function ShowDialogforprint() {
    if (confirm('Do you want to print?')) ShowCommonPDF();
}

function SplitList(text) {
    return $.grep($.map(text.split(','), $.trim), function (item) { return item != ''; });
}

// Each pick list: hidden name field, hidden code field, box of names, hidden list of codes.
var Teams = {
    clsChkDoctor: ['hidDoctor', 'hdnDocode', '#txtSurDoc', '#hdnDocodes'],
    clsChkNurse: ['hidNurse', 'hdnNursecode', '#txtSurNurse', '#hdnNursecodes'],
    clsChkAnaest: ['hidAnaestDoctor', 'hdnAnaestDocode', '#txtAnaesthetist', '#hdnAnaestcodes']
};

function PickTeamMember(chk, team) {
    var cell = $(chk).closest('td'), checked = chk.checked;
    var name = cell.find('input[id="' + team[0] + '"]').val(), code = cell.find('input[name$="' + team[1] + '"]').val();
    $.each([[team[2], name], [team[3], code]], function (i, pair) {
        var list = $.grep(SplitList($(pair[0]).val()), function (item) { return item != pair[1]; });
        if (checked) list.push(pair[1]);
        $(pair[0]).val(list.join(', '));
    });
}

$(function () {
    DateReset();
    $(document).on('click', '.DocView', function () {
        $(this).next().css('background', '#fff').toggle();
    });
    $(document).on('click', '.clsClose', function () {
        $(this).parent().hide();
    });
    $.each(Teams, function (cls, team) {
        $(document).on('click', '.' + cls, function () { PickTeamMember(this, team); });
    });
    $(document).on('keyup', '#txtProcedure', function (e) {
        if (e.which == 13 || e.which == 9) return;
        $('#hidSurNo').val('');
        LookupGrid(this, 'NSSurgicalSiteInfection.aspx/GetSurgeryNames', function (row) {
            $('#hidSurNo').val(row[0]);
            $('#txtProcedure').val(row[1]);
        });
    });
    $(document).on('click', '#btnPrint', function () {
        ShowCommonPDF();
    });
});
