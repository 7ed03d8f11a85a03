// Clears a text box's hint text on focus and puts it back when the box is left empty.
function selectclear(id, hint) {
    var box = document.getElementById(id);
    if (box && box.value === hint) { box.value = ''; }
}
function selectpopulate(id, hint) {
    var box = document.getElementById(id);
    if (box && box.value === '') { box.value = hint; }
}
// Mono renders a disabled ImageButton (the list pagers) with the aspNetDisabled class but no
// disabled attribute, so it would still post back; disable it here.
document.addEventListener('DOMContentLoaded', function () {
    var inputs = document.querySelectorAll('input.aspNetDisabled');
    for (var i = 0; i < inputs.length; i++) { inputs[i].disabled = true; }
});
