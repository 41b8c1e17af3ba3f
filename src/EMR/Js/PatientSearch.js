// Client side of the Patient Search page.
var PatientSearch = {
    Page: {
        // Called in the head: ticking the visit box shows the OP/IP and days selectors, unticking hides them.
        Load: function () {
            $(document).on('change', '#DoctorContentPlaceHolder_chkVisitWiseSearch', function () {
                $('#DoctorContentPlaceHolder_selOPIPFilter,#divdays').toggle(this.checked);
                $('#DoctorContentPlaceHolder_divChkBoxVisitWiseSearch').toggleClass('CheckBoxButtonCheckedClass', this.checked);
            });
        }
    }
};
