// Client script of the patient message page: the server's messages, lookup on Enter, delete with
// confirmation and close. The handlers listen on the document, because the UpdatePanel's partial
// postbacks replace the controls.

// Shows "title: text" in the page's message box; the server calls it with Warning, Error or Info.
function ShowError(title, text) {
    var box = document.getElementById('divMessage');
    box.textContent = title + ': ' + text;
    box.style.display = 'block';
}

// Enter also raises change with the same number; the box keeps what it sent, so that is not sent
// twice. The partial postback replaces the box, and what it kept with it.
function LookUp(box) {
    box.dataset.sent = box.value;
    __doPostBack('btnPtFill', '');
}

document.addEventListener('keydown', function (e) {
    if (e.target.id === 'txtPid' && e.key === 'Enter') {
        e.preventDefault();
        LookUp(e.target);
    }
});

document.addEventListener('change', function (e) {
    if (e.target.id === 'txtPid' && e.target.value !== e.target.dataset.sent) {
        LookUp(e.target);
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
