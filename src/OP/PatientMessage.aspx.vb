' Lets a user look up an outpatient by number, show their demographics and stored message, and
' then save or delete that message. The fill handler normalises the typed number through
' PatientNumberConvert, loads one row and copies its columns into the form controls. The save
' handler checks the date, number and text, then builds a PatientMessage from the form and the
' session's hospital and user codes. The delete handler removes the message by the converted
' number. Each handler reports problems through the client-side ShowError script and logs
' exceptions instead of rethrowing them.
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class OP_PatientMessage

    Inherits System.Web.UI.Page

    Dim _genFn As New GenFunction
    ''' <summary>
    ''' The only field set on this log object here is APC_AFTER, in the save handler, before it goes
    ''' to SavePatientMessage.
    ''' </summary>
    Dim _appLogDto As New Cylaza.Mediware.CAS.Core.ApplogDto

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _genFn.CheckSession()
            If (Not Page.IsPostBack) Then
                ' InvariantCulture keeps "/" as the separator whatever the server culture is, so
                ' the text matches the "dd/MM/yyyy" pattern that the save handler parses.
                txtMsgDate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                lblWarningMessage.Text = ""
            End If
        Catch ex As Exception
            ' The exception is swallowed after logging the method name and raw URL, so the page
            ' still renders.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Protected Sub btnPtFill_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPtFill.ServerClick
        Dim bllOpAdv As New OPAdvanceBLL
        Dim oPatientBll As New PatientBLL
        Dim tbl As New DataTable
        Dim bllOP As New OutPatientBLL()
        Dim dtMsgDate As New DateTime()
        Dim mergeLink As String
        Try
            _genFn.CheckSession()
            ' Focus goes to the message box first, so a successful load leaves the cursor there;
            ' the failure branches move it back to the patient id.
            txtMessage.Focus()
            If txtPid.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter patient id')", True)
                txtPid.Focus()
                Exit Sub
            End If
            ' The normalised number is written back into the box, so the user sees the form that
            ' the lookup used.
            txtPid.Value = oPatientBll.PatientNumberConvert(txtPid.Value.Trim())
            tbl = bllOP.GetPatietDetWithBlockMsg(txtPid.Value.Trim(), "")   'only pin patient number
            If Not IsNothing(tbl) AndAlso tbl.Rows.Count > 0 Then
                ' An empty or DBNull date gives "" here, so today's date is used instead of
                ' letting CDate fail.
                If tbl.Rows(0).Item("BLD_DATE").ToString().Trim().Length > 0 Then
                    dtMsgDate = CDate(tbl.Rows(0).Item("BLD_DATE"))
                Else
                    dtMsgDate = DateTime.Now()
                End If
                div_PtName.InnerText = tbl.Rows(0).Item("PTC_PTNAME").ToString().Trim()
                div_PtGender.InnerText = tbl.Rows(0).Item("SEX").ToString().Trim()
                div_PtMobile.InnerText = tbl.Rows(0).Item("PTC_MOBILE").ToString().Trim()
                div_PtAddress.InnerText = tbl.Rows(0).Item("PTADDRESS").ToString().Trim()
                txtMsgDate.Value = dtMsgDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                txtMessage.Value = tbl.Rows(0).Item("PTC_DESC").ToString().Trim()
                ' Desc keeps the message as loaded.
                Desc.Value = tbl.Rows(0).Item("PTC_DESC").ToString().Trim()
                ' The stored flag text is parsed as an integer and used directly as the list
                ' position, so "1" selects the second item; a non-numeric value throws into the
                ' catch below.
                drpBlockActive.SelectedIndex = CType(tbl.Rows(0).Item("PTC_STOP").ToString().Trim(), Integer)
                mergeLink = tbl.Rows(0).Item("PTC_PTMERGE").ToString().Trim()
                ' Only an exact, upper-case "Y" locks the page; any other value re-enables both
                ' buttons.
                If (mergeLink = "Y") Then
                    lblWarningMessage.Text = "This patient is merged through patient linking and no further action can be performed ."
                    btnSave.Disabled = True
                    btnDelClint.Disabled = True
                Else
                    lblWarningMessage.Text = ""
                    btnSave.Disabled = False
                    btnDelClint.Disabled = False
                End If
            Else
                ' Clearing the form when no row is found stops a previous patient's details from
                ' staying next to the new number.
                clear()
                _genFn.RunScript(Me, "ShowError('Warning','No patient details found')", True)
                txtPid.Focus()
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens')", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the lookup controls to their defaults: today's date, an empty message and block list
    ''' position 1.
    ''' </summary>
    Private Sub clear()
        txtPid.Value = ""
        div_PtName.InnerText = ""
        div_PtGender.InnerText = ""
        div_PtMobile.InnerText = ""
        div_PtAddress.InnerText = ""
        txtMsgDate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        txtMessage.Value = ""
        drpBlockActive.SelectedIndex = 1
    End Sub

    Protected Sub btnSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.ServerClick
        Dim bllOp As New OutPatientBLL
        Dim ppm As New Cylaza.Mediware.CAS.Core.PatientMessage()
        Dim patBll As New PatientBLL()
        Try
            Dim dtMsgDate As New DateTime
            _genFn.CheckSession()
            ' The date is only taken from the text if it parses in "dd/MM/yyyy"; otherwise the
            ' save stops before any other check.
            If (Not _genFn.ConvertToDate(txtMsgDate.Value.Trim(), dtMsgDate, "dd/MM/yyyy")) Then
                _genFn.RunScript(Me, "ShowError('Error','Invalid date')", True)
                txtMsgDate.Focus()
                Exit Sub
            End If

            If txtPid.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter patient id')", True)
                txtPid.Focus()
                Exit Sub
            End If
            If txtMessage.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter a message')", True)
                txtMessage.Focus()
                Exit Sub
            End If
            ' The fields below come from the form and the session, and the number is converted
            ' again in the same way as in the fill handler.
            ppm.BLDATE = dtMsgDate
            ppm.MESSAGE = txtMessage.Value.Replace("'", "")   ' when inserting messages will contain '- single quotes will give problem , so replace
            ' CheckSession has already run, but ToString on a missing session item would still
            ' throw and end in the catch below.
            ppm.MH_CODE = Session.Item("HoCode").ToString().Trim()
            ppm.PT_NO = patBll.PatientNumberConvert(txtPid.Value.Trim())
            ' CChar keeps only the first character of the selected value.
            ppm.PTC_STOP = CChar(drpBlockActive.SelectedValue.Trim()) '0 not check ,1 checked
            ppm.USCODE = Session.Item("UserCode").ToString().Trim()

            ' The logged "after" value is the message after quote removal, so it matches what is
            ' stored.
            _appLogDto.APC_AFTER = ppm.MESSAGE
            Dim result As Boolean = bllOp.SavePatientMessage(_appLogDto, ppm)
            If result Then
                _genFn.RunScript(Me, "ShowError('Info','Data saved successfully')", True)
                clear()
            Else
                ' A false result is turned into an exception so that it shares the error message
                ' and logging path, and the form is not cleared.
                Throw New Exception("Error on OPDAL")
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens during saving')", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one checks the patient number before it calls CheckSession.
    ''' </summary>
    Protected Sub btnDel_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.ServerClick
        Dim bllOp As New OutPatientBLL
        Dim pbll As New PatientBLL()
        Dim ptNo As String = ""
        Try
            If txtPid.Value.Trim.Length <= 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter patient number')", True)
                txtPid.Focus()
                Exit Sub
            End If

            ptNo = pbll.PatientNumberConvert(txtPid.Value.Trim())
            _genFn.CheckSession()
            ' The message is deleted by the converted patient number alone; no date or message
            ' text is passed.
            Dim result As Boolean = bllOp.DeletePatientMessage(ptNo.Trim)
            If result Then
                _genFn.RunScript(Me, "ShowError('Info','Message deleted')", True)
                clear()
                txtPid.Focus()
            Else
                Throw New Exception("Error on OPDAL")
            End If
        Catch ex As Exception
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens during deleting')", True)
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
