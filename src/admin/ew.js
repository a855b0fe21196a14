// The site's script: the page script objects, the form check of a required field, sorting by a
// column header, and the highlight and selection of list rows.

function ew_Page(name) {
	this.Name = name;
}

function ew_HasValue(elm) {
	return elm.value != "";
}

function ew_OnError(page, elm, msg) {
	alert(msg);
	elm.focus();
	return false;
}

function ew_Sort(e, url, type) {
	window.location.href = url;
}

// The row takes and drops its table's data-rowhighlightclass and data-rowselectclass.
function ew_RowClass(row, attr) {
	return row.closest("table").getAttribute(attr);
}

function ew_MouseOver(e, row) {
	row.classList.add(ew_RowClass(row, "data-rowhighlightclass"));
}

function ew_MouseOut(e, row) {
	row.classList.remove(ew_RowClass(row, "data-rowhighlightclass"));
}

function ew_Click(e, row) {
	row.classList.toggle(ew_RowClass(row, "data-rowselectclass"));
}
