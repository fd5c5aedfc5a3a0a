// The CRM's common page script: the message dialog and the key filters of the search boxes.
// A filter returns false for a key that its box does not take; control keys (charCode 0,
// Enter, Backspace) always pass.

// Shows a message to the user in a jQuery UI dialog under its title, held in the page's
// #divMessage; OK closes it.
function ShowError(title, message) {
    $('#divMessage').text(message).dialog({
        title: title, modal: true, buttons: { OK: function () { $(this).dialog('close'); } }
    });
}

// Letters, digits and spaces (patient ID, name, M/F).
function ValidAlphabet(event) {
    return event.charCode < 32 || /[A-Za-z0-9 ]/.test(String.fromCharCode(event.charCode));
}

// Digits and + (mobile).
function numPlusOnly(event) {
    return event.charCode < 32 || /[0-9+]/.test(String.fromCharCode(event.charCode));
}

// Letters (nationality).
function alphabetOnly(event) {
    return event.charCode < 32 || /[A-Za-z]/.test(String.fromCharCode(event.charCode));
}
