// Client script of the patient message page: the server's messages, lookup on Enter, delete with
// confirmation and close. The handlers listen on the document, because the UpdatePanel's partial
// postbacks replace the controls.

// Shows "title: text" in the page's message box; the server calls it with Warning, Error or Info.
function ShowError(title, text) {
    var box = document.getElementById('divMessage');
    box.textContent = title + ': ' + text;
    box.style.display = 'block';
}

document.addEventListener('keydown', function (e) {
    if (e.target.id === 'txtPid' && e.key === 'Enter') {
        e.preventDefault();
        __doPostBack('btnPtFill', '');
    }
});

document.addEventListener('change', function (e) {
    if (e.target.id === 'txtPid') {
        __doPostBack('btnPtFill', '');
    }
});

document.addEventListener('click', function (e) {
    if (e.target.id === 'btnDelClint') {
        if (confirm(document.getElementById('dialog').textContent.trim())) {
            __doPostBack('btnDel', '');
        }
    } else if (e.target.id === 'btnclose') {
        window.close();
    }
});
