// Clears a text box's hint text on focus and puts it back when the box is left empty.
function selectclear(id, hint) {
    var box = document.getElementById(id);
    if (box && box.value === hint) { box.value = ''; }
}
function selectpopulate(id, hint) {
    var box = document.getElementById(id);
    if (box && box.value === '') { box.value = hint; }
}
