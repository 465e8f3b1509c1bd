Option Explicit On
Option Strict On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
    Public Class op_patientmessage_aspx
        Inherits Global.OP_PatientMessage
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/OP/PatientMessage.aspx"
            If Not op_patientmessage_aspx.__initialized Then
                op_patientmessage_aspx.__stringResource = Me.ReadStringResource()
                Dim dependencies() As String
                dependencies = New String(1) {}
                dependencies(0) = "~/OP/PatientMessage.aspx"
                dependencies(1) = "~/OP/PatientMessage.aspx.vb"
                op_patientmessage_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                op_patientmessage_aspx.__initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As ScriptManager
            ctrl = New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As UpdateProgress
            ctrl = New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPid() As HtmlInputText
            Dim ctrl As HtmlInputText
            ctrl = New HtmlInputText()
            Me.txtPid = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.MaxLength = 10
            ctrl.ID = "txtPid"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 18%")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMsgDate() As HtmlInputText
            Dim ctrl As HtmlInputText
            ctrl = New HtmlInputText()
            Me.txtMsgDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.Disabled = True
            ctrl.ID = "txtMsgDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 49.6%")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldiv_PtName() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl
            ctrl = New HtmlGenericControl("div")
            Me.div_PtName = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "div_PtName"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldiv_PtAddress() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl
            ctrl = New HtmlGenericControl("div")
            Me.div_PtAddress = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "div_PtAddress"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldiv_PtGender() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl
            ctrl = New HtmlGenericControl("div")
            Me.div_PtGender = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "div_PtGender"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldiv_PtMobile() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl
            ctrl = New HtmlGenericControl("div")
            Me.div_PtMobile = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "div_PtMobile"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDesc() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden
            ctrl = New HtmlInputHidden()
            Me.Desc = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "Desc"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMessage() As HtmlTextArea
            Dim ctrl As HtmlTextArea
            ctrl = New HtmlTextArea()
            Me.txtMessage = ctrl
            ctrl.TemplateControl = Me
            ctrl.Cols = 200
            ctrl.Rows = 5
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "480")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 0px; width: 100%; height: 125px;")
            ctrl.ID = "txtMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As ListItem
            item = New ListItem()
            item.Value = "Y"
            item.Text = "Yes"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim item As ListItem
            item = New ListItem()
            item.Value = "N"
            item.Selected = True
            item.Text = "No"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As ListItemCollection)
            Dim itemYes As ListItem = Me.__BuildControl__control5()
            __ctrl.Add(itemYes)
            Dim itemNo As ListItem = Me.__BuildControl__control6()
            __ctrl.Add(itemNo)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldrpBlockActive() As DropDownList
            Dim ctrl As DropDownList
            ctrl = New DropDownList()
            Me.drpBlockActive = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 49px; float: right; margin-top: -4px;box-sizing:border-box")
            ctrl.CssClass = "bedshift_popup_txt2"
            ctrl.ID = "drpBlockActive"
            Me.__BuildControl__control4(ctrl.Items)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDel() As HtmlInputButton
            Dim ctrl As HtmlInputButton
            ctrl = New HtmlInputButton()
            Me.btnDel = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnDel"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            ctrl.Value = "Delete"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Delete Message")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDelClint() As HtmlInputButton
            Dim ctrl As HtmlInputButton
            ctrl = New HtmlInputButton()
            Me.btnDelClint = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnDelClint"
            ctrl.Value = "Delete [Alt+L]"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Delete Message")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "L")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim ctrl As HtmlInputButton
            ctrl = New HtmlInputButton()
            Me.btnSave = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnSave"
            ctrl.Disabled = True
            ctrl.Value = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Save Message")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnclose() As HtmlInputButton
            Dim ctrl As HtmlInputButton
            ctrl = New HtmlInputButton()
            Me.btnclose = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnclose"
            ctrl.Value = "Close [Alt+O]"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click here to close window")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton BtnStyle")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnPtFill() As HtmlInputButton
            Dim ctrl As HtmlInputButton
            ctrl = New HtmlInputButton()
            Me.btnPtFill = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            ctrl.ID = "btnPtFill"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblWarningMessage() As Label
            Dim ctrl As Label
            ctrl = New Label()
            Me.lblWarningMessage = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblWarningMessage"
            ctrl.Text = "Labell"
            ctrl.ForeColor = Global.System.Drawing.Color.Red
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim ctrlTxtPid As HtmlInputText
            Dim ctrlBtnDel, ctrlBtnDelClint, ctrlBtnSave, ctrlBtnClose, ctrlBtnPtFill As HtmlInputButton
            Dim ctrlLblWarning As Label
            Dim ctrlTxtMsgDate As HtmlInputText
            Dim ctrlPtName, ctrlPtAddress, ctrlPtGender, ctrlPtMobile As HtmlGenericControl
            Dim ctrlDesc As HtmlInputHidden
            Dim ctrlTxtMessage As HtmlTextArea
            Dim ctrlBlockActive As DropDownList
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 663, True))
            ctrlTxtPid = Me.__BuildControltxtPid()
            parser.AddParsedSubObject(ctrlTxtPid)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(663, 256, True))
            ctrlTxtMsgDate = Me.__BuildControltxtMsgDate()
            parser.AddParsedSubObject(ctrlTxtMsgDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(919, 333, True))
            ctrlPtName = Me.__BuildControldiv_PtName()
            parser.AddParsedSubObject(ctrlPtName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Address</div>" & vbCrLf & "                    "))
            ctrlPtAddress = Me.__BuildControldiv_PtAddress()
            parser.AddParsedSubObject(ctrlPtAddress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_rht"" style=""width: 45% !important; margin-right: 0px"">" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Gender</div>" & vbCrLf & "                    "))
            ctrlPtGender = Me.__BuildControldiv_PtGender()
            parser.AddParsedSubObject(ctrlPtGender)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Mobile</div>" & vbCrLf & "                    "))
            ctrlPtMobile = Me.__BuildControldiv_PtMobile()
            parser.AddParsedSubObject(ctrlPtMobile)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1252, 604, True))
            ctrlDesc = Me.__BuildControlDesc()
            parser.AddParsedSubObject(ctrlDesc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div style=""width: 97%; height: auto; float: left;"">" & vbCrLf & "                        "))
            ctrlTxtMessage = Me.__BuildControltxtMessage()
            parser.AddParsedSubObject(ctrlTxtMessage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1856, 466, True))
            ctrlBlockActive = Me.__BuildControldrpBlockActive()
            parser.AddParsedSubObject(ctrlBlockActive)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div style=""float: right; width: 47%;box-sizing:border-box;text-align:right;margin-top: -2px;padding-right: 10px;"">" & vbCrLf & "                        "))
            ctrlBtnDel = Me.__BuildControlbtnDel()
            parser.AddParsedSubObject(ctrlBtnDel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctrlBtnDelClint = Me.__BuildControlbtnDelClint()
            parser.AddParsedSubObject(ctrlBtnDelClint)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctrlBtnSave = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(ctrlBtnSave)
            ctrlBtnClose = Me.__BuildControlbtnclose()
            parser.AddParsedSubObject(ctrlBtnClose)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctrlBtnPtFill = Me.__BuildControlbtnPtFill()
            parser.AddParsedSubObject(ctrlBtnPtFill)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <br />" & vbCrLf & "                "))
            ctrlLblWarning = Me.__BuildControllblWarningMessage()
            parser.AddParsedSubObject(ctrlLblWarning)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdMessage() As UpdatePanel
            Dim ctrl As UpdatePanel
            ctrl = New UpdatePanel()
            Me.updMessage = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "updMessage"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDischargeRequest() As HtmlForm
            Dim ctrl As HtmlForm
            ctrl = New HtmlForm()
            Me.DischargeRequest = ctrl
            ctrl.ID = "DischargeRequest"
            Dim ctrlScriptManager As ScriptManager
            Dim ctrlLoadMessage As UpdateProgress
            Dim ctrlUpdMessage As UpdatePanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ctrlScriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(ctrlScriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            ctrlLoadMessage = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(ctrlLoadMessage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""divMessage"" class=""divLoadStatus"" style=""display: none"">" & vbCrLf & "        </div>" & vbCrLf & "    <div id=""dialog"" style=""display: none"" title=""Warning"">" & vbCrLf & "        <p>" & vbCrLf & "            Do you want to delete message ?</p>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            ctrlUpdMessage = Me.__BuildControlupdMessage()
            parser.AddParsedSubObject(ctrlUpdMessage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <!--SummaryDiv""-->" & vbCrLf & "    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As op_patientmessage_aspx)
            Me.InitializeCulture()
            Dim ctrlForm As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2322, 4629, True))
            ctrlForm = Me.__BuildControlDischargeRequest()
            parser.AddParsedSubObject(ctrlForm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(op_patientmessage_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(op_patientmessage_aspx.__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1627231786
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
