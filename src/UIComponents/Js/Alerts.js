// ShowError(title, message): shows a warning of the server's at the top of the page.
function ShowError(title, message) {
    $(function () {
        var box = $('#divAlert');
        if (!box.length) box = $('<div id="divAlert" class="AlertBox"></div>').prependTo('body');
        box.empty().append($('<b></b>').text(title), ': ', $('<span></span>').text(message)).show();
    });
}
