// Key filters the search inputs call on keypress: each says whether the typed character may go in.
function keyAllowed(e, pattern) {
    var code = e.which || e.keyCode;
    if (code < 32 || e.ctrlKey || e.metaKey) return true;
    return pattern.test(String.fromCharCode(code));
}
// Letters, digits and the signs a name, email or id holds.
function ValidAlphabet(e) { return keyAllowed(e, /[A-Za-z0-9 .@_\-\/]/); }
function numPlusOnly(e) { return keyAllowed(e, /[0-9+]/); }
function alphabetOnly(e) { return keyAllowed(e, /[A-Za-z ]/); }
