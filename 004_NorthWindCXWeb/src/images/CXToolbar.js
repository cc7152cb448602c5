// Hover highlight for the CXToolbar buttons (the control writes onmouseover/onmouseout calls to
// these two functions on each button cell).
function CXToolbarSelect(cell, hotImage) {
    cell.style.backgroundColor = "#d4def1";
    cell.style.outline = "1px solid #98b4e2";
}
function CXToolbarUnSelect(cell) {
    cell.style.backgroundColor = "";
    cell.style.outline = "";
}
