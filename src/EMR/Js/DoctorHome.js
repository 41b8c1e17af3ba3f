// Mono's AJAX client derives an element's client id from its unique id (ctl00$DoctorContentPlaceHolder$x gives
// ctl00_DoctorContentPlaceHolder_x), while the master renders the content controls' ids as ASP.NET 4 does
// (DoctorContentPlaceHolder_x): partial postbacks look their update panels up by the latter.
(function (prm) {
    var toClientID = prm._uniqueIDToClientID;
    prm._uniqueIDToClientID = function (uniqueID) {
        return toClientID.call(this, uniqueID).replace(/^ctl00_DoctorContentPlaceHolder_/, 'DoctorContentPlaceHolder_');
    };
})(Sys.WebForms.PageRequestManager.prototype);

// A warning (ShowError) and the no-item message stand until the next postback begins; its answer first takes away
// any that a script showed meanwhile (the service mode's first search, for a blocked or unknown patient), then shows its own.
$(function () {
    var prm = Sys.WebForms.PageRequestManager.getInstance();
    var hideMessages = function () { $('#divAlert,#divNoItemFound').hide(); };
    prm.add_beginRequest(hideMessages);
    prm.add_pageLoading(hideMessages);
});
