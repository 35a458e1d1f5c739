// The Donor Registration page's own script: the functions the server calls and the behaviours of the form (jQuery, jQuery UI).

function showMessage(title, message) {
    $('<div></div>').text(message).dialog({
        title: title, modal: true, width: 400,
        buttons: { OK: function () { $(this).dialog('close').remove(); } }
    });
}

function ShowError(title, message) {
    showMessage(title, message);
}

function ShowSuccess() {
    showMessage('Donor Registration', 'Saved successfully');
}

function twoDigits(n) {
    return (n < 10 ? '0' : '') + n;
}

function setInitialDateANDcursor() {
    var today = new Date();
    if ($('#txtRegDate').val() === '') {
        $('#txtRegDate').val(twoDigits(today.getDate()) + '/' + twoDigits(today.getMonth() + 1) + '/' + today.getFullYear());
    }
    $('#cmbDonorType').focus();
}

function NewCal(id, format) {
    $('#' + id).datepicker({ dateFormat: 'dd/mm/yy', changeMonth: true, changeYear: true }).datepicker('show');
}

function NumbersOnly(e) {
    var key = e.which || e.keyCode;
    return key < 32 || (key >= 48 && key <= 57);
}

// Yes and No of one question exclude each other (ASP.NET puts the onclick on the span around the checkbox)
function mutex(element) {
    var box = $(element).is(':checkbox') ? element : $(element).find(':checkbox')[0];
    var other = box.id.indexOf('ChkYes') === 0 ? box.id.replace('ChkYes', 'ChkNo') : box.id.replace('ChkNo', 'ChkYes');
    if (box.checked) {
        $('#' + other).prop('checked', false);
    }
}

// years, months and days from the date of birth (dd/MM/yyyy) to today
function setAge() {
    var parts = $('#txtDOB').val().split('/');
    if (parts.length !== 3) {
        return;
    }
    var dob = new Date(parts[2], parts[1] - 1, parts[0]), today = new Date();
    var years = today.getFullYear() - dob.getFullYear(), months = today.getMonth() - dob.getMonth(), days = today.getDate() - dob.getDate();
    if (days < 0) {
        months--;
        days += new Date(today.getFullYear(), today.getMonth(), 0).getDate();
    }
    if (months < 0) {
        years--;
        months += 12;
    }
    $('#txtAgeYears').val(years);
    $('#txtAgeMonths').val(months);
    $('#txtAgeDays').val(days);
}

function enableWith(checkbox, field) {
    $(field).prop('disabled', !$(checkbox).is(':checked'));
}

// "For patient ID" only for a Replace donor
function DisablePatientDetails() {
    if ($('#cmbDonorType option:selected').text() === 'Replace') {
        $('#chkPatient').prop('disabled', false);
        enableWith('#chkPatient', '#txtPatientID');
    } else {
        $('#chkPatient').prop({ disabled: true, checked: false });
        $('#txtPatientID').val('').prop('disabled', true);
        $('#txtPatientName').val('');
    }
}

// Mono writes the onclick of these server buttons with unescaped quotes: post them back here instead
function postBack(name) {
    WebForm_DoPostback(name, '', null, false, true, false, true, '');
}

function checkBeforeSave() {
    var age = parseInt($('#txtAgeYears').val(), 10), weight = parseFloat($('#txtWeight').val());
    var minAge = parseInt($('#hidMinAge').val(), 10), maxAge = parseInt($('#hidMaxAge').val(), 10), minWeight = parseFloat($('#hidMinWeight').val());
    if (!isNaN(age) && ((!isNaN(minAge) && age < minAge) || (!isNaN(maxAge) && age > maxAge))) {
        ShowError('Warning', 'Donor age must be between ' + minAge + ' and ' + maxAge + ' years');
        return false;
    }
    if (!isNaN(weight) && !isNaN(minWeight) && weight < minWeight) {
        ShowError('Warning', 'Donor weight must be at least ' + minWeight + ' Kg');
        return false;
    }
    return true;
}

function loadTabs() {
    $('#txtDOB').datepicker({ dateFormat: 'dd/mm/yy', changeMonth: true, changeYear: true, yearRange: '-100:+0', maxDate: 0, onSelect: setAge })
        .off('.dr').on('blur.dr', setAge);
    $('#chkRelation').off('.dr').on('change.dr', function () { enableWith(this, '#txtRelation'); });
    $('#chkPatient').off('.dr').on('change.dr', function () { enableWith(this, '#txtPatientID'); });
    $('#chkNAEmail').off('.dr').on('change.dr', function () { enableWith(this, '#txtEmail'); });
    $('#cmbDonorType').off('.dr').on('change.dr', DisablePatientDetails);
    $('#cmbGender').off('.dr').on('change.dr', function () { $('#BtnGenQuest').click(); });
    $('#txtPatientID').off('.dr').on('change.dr', function () {
        if ($.trim($(this).val()) !== '') {
            $('#btnPatientCheck').click();
        }
    });
    // no lookup service for these in this screen: the code fields carry the text typed
    $.each({ txtCampname: 'hidBloodCamp', txtState: 'hidstate', txtNationality: 'hidNationality', txtOccupation: 'hidOccupation', txtRelation: 'hidRelation' },
        function (text, hidden) {
            $('#' + text).off('.dr').on('input.dr change.dr', function () { $('#' + hidden).val($(this).val()); });
        });
    $('#btnSave').removeAttr('onclick').off('.dr').on('click.dr', function () {
        if (checkBeforeSave()) {
            $(this).prop('disabled', true);
            postBack('btnSave');
        }
    });
    $.each(['btnViewRegistered', 'btnAddNew', 'btnRegClear'], function (i, name) {
        $('#' + name).removeAttr('onclick').off('.dr').on('click.dr', function () { postBack(name); });
    });
    $('#btnRegClose').off('.dr').on('click.dr', function () { history.back(); });
    $('#btnRegistration').off('.dr').on('click.dr', function () {
        var patientId = prompt('Hospital patient ID');
        if (patientId) {
            $('#hidPatientId').val(patientId);
            $('#btnGetPatient').click();
        }
    });
    $('#txtOtp').closest('table').hide();
    $('#BtnResend').off('.dr').on('click.dr', function () { $('#btnSave').click(); });
    $('#txtOtp').off('.dr').on('keydown.dr', function (e) {
        if (e.which === 13) {
            verifyOtp();
            return false;
        }
    });
}

function ShowMobileOTP() {
    $('#txtOtp').val('').closest('table').show();
    $('#txtOtp').focus();
    $('<div></div>').text('An OTP has been sent to ' + $('#txtMobile').val() + '. Enter it in the OTP box and verify.').dialog({
        title: 'Verify mobile number', width: 400,
        buttons: {
            Verify: function () {
                if (verifyOtp()) {
                    $(this).dialog('close').remove();
                }
            },
            'Resend OTP': function () { $(this).dialog('close').remove(); $('#BtnResend').click(); }
        }
    });
}

// the server checks the code against the one it sent
function verifyOtp() {
    if ($.trim($('#txtOtp').val()) !== '') {
        $('#btBillSave').click();
        return true;
    }
    ShowError('Warning', 'Invalid OTP');
    return false;
}

// back to the calling screen with the chosen donor
function FixGobackURL() {
    var mode = /[?&]Mode=([^&]*)/.exec(location.search);
    window.location.href = 'DonorScreening.aspx?Mode=' + (mode ? mode[1] : '') + '&searchid=' + $('#hidEditval').val();
}

// opened to pick a donor: only the grid
function MakeSearchEnvironment() {
    $('#DIV2').removeClass('disply');
    $('#PRLeftDiv, #btnSave, #btnViewRegistered, #btnAddNew, #btnRegClear, #btnPrint, #btnPrintBarcode').hide();
}

function printBarCode() {
    PrintPage();
}

// Mono lists an UpdatePanel nested in a refreshed one among the panels to refresh, and the client then fails when the
// nested one was hidden before: refresh it with its parent, as ASP.NET does
$(function () {
    var manager = Sys.WebForms.PageRequestManager.prototype, split = manager._splitNodeIntoArray;
    manager._splitNodeIntoArray = function (node) {
        var ids = split.call(this, node), children = this._childUpdatePanelIDs;
        return node.type !== 'panelsToRefreshIDs' ? ids : $.grep(ids, function (id) { return $.inArray(id, children) < 0; });
    };
});
