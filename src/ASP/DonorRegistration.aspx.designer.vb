Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Public Class bloodbank_donorregistration_aspx
        Inherits Global.BloodBank_DonorRegistration
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/BloodBank/DonorRegistration.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/BloodBank/DonorRegistration.aspx"
                dependencies(1) = "~/BloodBank/DonorRegistration.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Blood Bank :: Donor Registration. "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            ctrl.Href = "../Img/favicon.ico"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(__BuildControl__control3())
            parser.AddParsedSubObject(__BuildControl__control4())
            parser.AddParsedSubObject(__BuildControl__control5())
            parser.AddParsedSubObject(__BuildControl__control6())
            parser.AddParsedSubObject(__BuildControl__control7())
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return ctrl
        End Function

        Private Sub __Render__control2(__w As HtmlTextWriter, parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 34781, True)
            __w.Write(btnPatientCheck.ClientID)
            Me.WriteUTF8ResourceString(__w, 34781, 7845, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("gobackto")))
            Me.WriteUTF8ResourceString(__w, 42626, 872, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("gobackto")))
            Me.WriteUTF8ResourceString(__w, 43498, 928, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("from")))
            __w.Write("' == 'screening') {" & vbCrLf & Space(20) & "url = 'DonorScreening.aspx?Mode=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Mode")))
            __w.Write("' + '&searchid=' + $('#hidEditval').val();" & vbCrLf & Space(16) & "}" & vbCrLf & Space(16) & "else {" & vbCrLf & Space(20) & "url = 'DonorScreening.aspx?Mode=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Mode")))
            Me.WriteUTF8ResourceString(__w, 44426, 357, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("gobackto")))
            Me.WriteUTF8ResourceString(__w, 44783, 962, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Mode")))
            Me.WriteUTF8ResourceString(__w, 45745, 4815, True)
            __w.Write(Session("HoCode"))
            __w.Write("'; //PrnBarcode" & vbCrLf & Space(12) & "console.log(sUrl);" & vbCrLf & Space(12) & "window.location.href = sUrl;" & vbCrLf & Space(8) & "}" & vbCrLf & vbCrLf & Space(4) & "</script>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPatientTitle() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divPatientTitle = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
            ctrl.ID = "divPatientTitle"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(8) & "Donor Registration" & vbCrLf & Space(4)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(12) & "<div class=""divLoadStatus"">" & vbCrLf & Space(16) & "Processing.. Please Wait...</div>" & vbCrLf & Space(8)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRegDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtRegDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtRegDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ctrl.ID = "txtRegDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbDonorType() As DropDownList
            Dim ctrl As New DropDownList()
            cmbDonorType = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbDonorType"
            ctrl.CssClass = "Mandatory"
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbDonorType")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 150px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCampname() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtCampname = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtCampname"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Camp Name")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 350px; cursor: text;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBloodCamp() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidBloodCamp = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidBloodCamp"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgPhoto() As HtmlImage
            Dim ctrl As New HtmlImage()
            imgPhoto = ctrl
            ctrl.TemplateControl = Me
            ctrl.Src = "../Img/nophoto.png"
            ctrl.ID = "imgPhoto"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 4px; border-color: rgb(168, 168, 168); height: 70px;")
            ctrl.Alt = "Photo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(50560, 319, True))
            parser.AddParsedSubObject(__BuildControlimgPhoto())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(36) & "</div>" & vbCrLf & Space(32)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnCloseImgUpload"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(__ctrl As UpdatePanelTriggerCollection)
            __ctrl.Add(__BuildControl__control12())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdPanel2() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UpdPanel2 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            ctrl.ID = "UpdPanel2"
            __BuildControl__control11(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbtitle() As DropDownList
            Dim ctrl As New DropDownList()
            cmbtitle = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbtitle")
            ctrl.AutoPostBack = True
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            ctrl.ID = "cmbtitle"
            ctrl.CssClass = "Mandatory"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivDonorid() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divDonorid = ctrl
            ctrl.ID = "divDonorid"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "cssDonorID")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(68)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPatientID() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divPatientID = ctrl
            ctrl.ID = "divPatientID"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "cssDonorID")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(68)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPatientId() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidPatientId = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPatientId"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "white-space: nowrap;")
            CType(cell, IAttributeAccessor).SetAttribute("class", "LeftLabel")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60) & "Donor ID" & vbCrLf & Space(56)))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDonorID() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDonorID = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDonorID"
            ctrl.Name = "txtDonorID"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Donor Name")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 100
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControltxtDonorID())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(59) & vbCrLf & Space(56)))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(__ctrl As HtmlTableCellCollection)
            __ctrl.Add(__BuildControl__control14())
            __ctrl.Add(__BuildControl__control15())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlTRHaveDonor() As HtmlTableRow
            Dim ctrl As New HtmlTableRow()
            TRHaveDonor = ctrl
            ctrl.ID = "TRHaveDonor"
            __BuildControl__control13(ctrl.Cells)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDonorName() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDonorName = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDonorName"
            ctrl.Name = "txtDonorName"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Donor Name")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 100
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdndonorname() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdndonorname = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdndonorname"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim item As New ListItem()
            item.Text = "Select"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim item As New ListItem()
            item.Value = "M"
            item.Text = "Male"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As ListItem
            Dim item As New ListItem()
            item.Value = "F"
            item.Text = "Female"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As ListItem
            Dim item As New ListItem()
            item.Value = "T"
            item.Text = "Transgender"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(__ctrl As ListItemCollection)
            __ctrl.Add(__BuildControl__control17())
            __ctrl.Add(__BuildControl__control18())
            __ctrl.Add(__BuildControl__control19())
            __ctrl.Add(__BuildControl__control20())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbGender() As DropDownList
            Dim ctrl As New DropDownList()
            cmbGender = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbGender")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            ctrl.ID = "cmbGender"
            ctrl.CssClass = "Mandatory"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;")
            __BuildControl__control16(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDOB() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDOB = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDOB"
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 75px")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDOB() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnDOB = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDOB"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAgeYears() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAgeYears = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAgeYears"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "YY")
            ctrl.MaxLength = 3
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px;" & vbCrLf & Space(76) & "padding-left: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAgeMonths() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAgeMonths = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAgeMonths"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "MM")
            ctrl.MaxLength = 2
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px;" & vbCrLf & Space(76) & "padding-left: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAgeDays() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAgeDays = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAgeDays"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD")
            ctrl.MaxLength = 2
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px;" & vbCrLf & Space(76) & "padding-left: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAdd1() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAdd1 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAdd1"
            ctrl.Name = "txtAdd1"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Address")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 40
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnAdd1() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnAdd1 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnAdd1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAdd3() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAdd3 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAdd3"
            ctrl.Name = "txtAdd3"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Street")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 40
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnAdd3() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnAdd3 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnAdd3"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAdd4() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAdd4 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtAdd4"
            ctrl.Name = "txtAdd4"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Location")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            ctrl.MaxLength = 40
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtState() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtState = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtState"
            ctrl.Name = "txtState"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "State")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidstate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidstate = ctrl
            ctrl.ID = "hidstate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSelNationCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidSelNationCode = ctrl
            ctrl.ID = "hidSelNationCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCity() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtCity = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtCity"
            ctrl.Name = "txtCity"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "City")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCity() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidCity = ctrl
            ctrl.ID = "hidCity"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtNationality() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtNationality = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtNationality"
            ctrl.Name = "txtNationality"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Nationality")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 40
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidNationality() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidNationality = ctrl
            ctrl.ID = "hidNationality"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtOccupation() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtOccupation = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtOccupation"
            ctrl.Name = "txtOccupation"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Occupation")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 50
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidOccupation() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidOccupation = ctrl
            ctrl.ID = "hidOccupation"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkMarried() As CheckBox
            Dim ctrl As New CheckBox()
            chkMarried = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.CssClass = "chkMandatory blockswitching"
            ctrl.ID = "chkMarried"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkRelation() As CheckBox
            Dim ctrl As New CheckBox()
            chkRelation = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkRelation"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRelation() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtRelation = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtRelation"
            ctrl.Name = "txtRelation"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Relation")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 70
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRelation() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidRelation = ctrl
            ctrl.ID = "hidRelation"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkPatient() As CheckBox
            Dim ctrl As New CheckBox()
            chkPatient = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkPatient"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtPatientID = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtPatientID"
            ctrl.Name = "txtPatient"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "For Patient ID")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 70
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtPatientName = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtPatientName"
            ctrl.Name = "txtPatientName"
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient Name")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 70
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtMobile() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtMobile = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtMobile"
            ctrl.Name = "txtMobile"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "MobileNumber")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 11
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtHomePhone() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtHomePhone = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtHomePhone"
            ctrl.Name = "txtHomePhone"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Home Phone")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 11
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtWorkPhone() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtWorkPhone = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtWorkPhone"
            ctrl.Name = "txtWorkPhone"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Work Phone")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 11
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkNAEmail() As CheckBox
            Dim ctrl As New CheckBox()
            chkNAEmail = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkNAEmail"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEmail() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtEmail = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtEmail"
            ctrl.Name = "txtEmail"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "yourmail@domain.com")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 70
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRegularExpressionValidator1() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            RegularExpressionValidator1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ForeColor = System.Drawing.Color.Red
            ctrl.ID = "RegularExpressionValidator1"
            ctrl.ValidationExpression = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
            ctrl.ControlToValidate = "txtEmail"
            ctrl.ErrorMessage = "Invalid email address"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtWeight() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtWeight = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtWeight"
            ctrl.Name = "txtWeight"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Weight(Kg)")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 4
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText blockswitching")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDRPbloodGroups() As DropDownList
            Dim ctrl As New DropDownList()
            DRPbloodGroups = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbBloodGroups")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 10px; width: 78px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            ctrl.ID = "DRPbloodGroups"
            ctrl.CssClass = ""
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As ListItem
            Dim item As New ListItem()
            item.Text = "--Select--"
            item.Value = ""
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(__ctrl As ListItemCollection)
            __ctrl.Add(__BuildControl__control22())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDRPBloodPolarity() As DropDownList
            Dim ctrl As New DropDownList()
            DRPBloodPolarity = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 1px;")
            ctrl.Visible = True
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbBloodPolarity")
            ctrl.ID = "DRPBloodPolarity"
            ctrl.CssClass = ""
            __BuildControl__control21(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRegistration() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnRegistration = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "New Registration")
            ctrl.ID = "btnRegistration"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.Value = "New Registration"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 10px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPRLeftDiv() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            PRLeftDiv = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "PRLeftDiv"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlUpdPanel2())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(50879, 999, True))
            parser.AddParsedSubObject(__BuildControlcmbtitle())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(51878, 508, True))
            parser.AddParsedSubObject(__BuildControldivDonorid())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52386, 551, True))
            parser.AddParsedSubObject(__BuildControldivPatientID())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(69)))
            parser.AddParsedSubObject(__BuildControlhidPatientId())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52937, 318, True))
            parser.AddParsedSubObject(__BuildControlTRHaveDonor())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53255, 426, True))
            parser.AddParsedSubObject(__BuildControltxtDonorName())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhdndonorname())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53681, 544, True))
            parser.AddParsedSubObject(__BuildControlcmbGender())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(54225, 895, True))
            parser.AddParsedSubObject(__BuildControltxtDOB())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(72)))
            parser.AddParsedSubObject(__BuildControlhdnDOB())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(55120, 507, True))
            parser.AddParsedSubObject(__BuildControltxtAgeYears())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(55627, 507, True))
            parser.AddParsedSubObject(__BuildControltxtAgeMonths())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56134, 508, True))
            parser.AddParsedSubObject(__BuildControltxtAgeDays())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(56642, 1044, True))
            parser.AddParsedSubObject(__BuildControltxtAdd1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhdnAdd1())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(57686, 476, True))
            parser.AddParsedSubObject(__BuildControltxtAdd3())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhdnAdd3())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58162, 476, True))
            parser.AddParsedSubObject(__BuildControltxtAdd4())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(58638, 514, True))
            parser.AddParsedSubObject(__BuildControltxtState())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhidstate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhidSelNationCode())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59152, 513, True))
            parser.AddParsedSubObject(__BuildControltxtCity())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhidCity())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59665, 520, True))
            parser.AddParsedSubObject(__BuildControltxtNationality())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhidNationality())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60185, 519, True))
            parser.AddParsedSubObject(__BuildControltxtOccupation())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(60)))
            parser.AddParsedSubObject(__BuildControlhidOccupation())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(60704, 767, True))
            parser.AddParsedSubObject(__BuildControlchkMarried())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(61471, 557, True))
            parser.AddParsedSubObject(__BuildControlchkRelation())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62028, 338, True))
            parser.AddParsedSubObject(__BuildControltxtRelation())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(52)))
            parser.AddParsedSubObject(__BuildControlhidRelation())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62366, 386, True))
            parser.AddParsedSubObject(__BuildControlchkPatient())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62752, 337, True))
            parser.AddParsedSubObject(__BuildControltxtPatientID())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63089, 392, True))
            parser.AddParsedSubObject(__BuildControltxtPatientName())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63481, 481, True))
            parser.AddParsedSubObject(__BuildControltxtMobile())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63962, 485, True))
            parser.AddParsedSubObject(__BuildControltxtHomePhone())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64447, 456, True))
            parser.AddParsedSubObject(__BuildControltxtWorkPhone())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64903, 393, True))
            parser.AddParsedSubObject(__BuildControlchkNAEmail())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65296, 337, True))
            parser.AddParsedSubObject(__BuildControltxtEmail())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(52)))
            parser.AddParsedSubObject(__BuildControlRegularExpressionValidator1())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65633, 456, True))
            parser.AddParsedSubObject(__BuildControltxtWeight())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(66089, 456, True))
            parser.AddParsedSubObject(__BuildControlDRPbloodGroups())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(52) & "RH Typing" & vbCrLf & Space(52)))
            parser.AddParsedSubObject(__BuildControlDRPBloodPolarity())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(66545, 549, True))
            parser.AddParsedSubObject(__BuildControlbtnRegistration())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(24)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidgender() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidgender = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidgender"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDonorTypeSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDonorTypeSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
            ctrl.ID = "txtDonorTypeSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Donor type")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDonorIDSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDonorIDSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px; width: 90%;")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
            ctrl.ID = "txtDonorIDSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Donor ID")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDonorNameSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDonorNameSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px; width: 90%;")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
            ctrl.ID = "txtDonorNameSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Donor Name")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDonorCampSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDonorCampSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px; width: 90%;")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
            ctrl.ID = "txtDonorCampSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Camp")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddressSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtAddressSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px; width: 90%;")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
            ctrl.ID = "txtAddressSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Address")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtMobileSearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtMobileSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px; width: 90%;")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
            ctrl.ID = "txtMobileSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Mobile")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As Button
            Dim ctrl As New Button()
            btnSearch = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "cursor: pointer; margin-top: -3px; width: 77px;")
            ctrl.ToolTip = "Click to search"
            ctrl.ID = "btnSearch"
            ctrl.CssClass = "NewButton"
            ctrl.TabIndex = 21S
            ctrl.Text = "Search"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As Button
            Dim ctrl As New Button()
            btnClose = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "cursor: pointer; margin-top: -3px; width: 77px;")
            ctrl.ID = "btnClose"
            ctrl.ToolTip = "Click to clear"
            ctrl.CssClass = "NewButton"
            ctrl.TabIndex = 22S
            ctrl.Text = "Clear"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTxtInit() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            TxtInit = ctrl
            ctrl.ID = "TxtInit"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "size: 10; width: 36px;")
            ctrl.Name = "TxtInit"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(__ctrl As TableItemStyle)
            __ctrl.CssClass = "grdItemStyle"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(__ctrl As TableItemStyle)
            __ctrl.CssClass = "grdHeader"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(__ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(__ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As BoundField
            Dim field As New BoundField()
            field.DataField = "DonorCode"
            field.HeaderText = "Donor ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As BoundField
            Dim field As New BoundField()
            field.DataField = "Donor"
            field.HeaderText = "Donor Name"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As BoundField
            Dim field As New BoundField()
            field.DataField = "DonorType"
            field.HeaderText = "Donor Type"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As BoundField
            Dim field As New BoundField()
            field.DataField = "camp"
            field.HeaderText = "Representing Camp"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As BoundField
            Dim field As New BoundField()
            field.DataField = "RegDate"
            field.HeaderText = "Registered Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(1, 1)
            ctrl.SetStaticString(0, vbCrLf & Space(52))
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control36
            Return ctrl
        End Function

        Public Sub __DataBind__control36(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim address As String = DataBinder.Eval(container, "DataItem.Address").ToString()
            target.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(address.TrimEnd(","c), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            ctrl.TemplateControl = Me
            ctrl.ID = "lbladd"
            Dim literal As DataBoundLiteralControl = __BuildControl__control36()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(literal)
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control35
            Return ctrl
        End Function

        Public Sub __DataBinding__control35(sender As Object, e As EventArgs)
            Dim target As HtmlGenericControl = CType(sender, HtmlGenericControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            Dim address As String = DataBinder.Eval(container, "DataItem.Address").ToString()
            CType(target, IAttributeAccessor).SetAttribute("title", Convert.ToString(address.TrimEnd(","c), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(48)))
            parser.AddParsedSubObject(__BuildControl__control35())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(__ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(__ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control34), Nothing)
            field.HeaderText = "Address"
            __BuildControl__control37(field.HeaderStyle)
            __BuildControl__control38(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As BoundField
            Dim field As New BoundField()
            field.DataField = "Weight"
            field.HeaderText = "Weight"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As BoundField
            Dim field As New BoundField()
            field.DataField = "Mobile"
            field.HeaderText = "Mobile"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As BoundField
            Dim field As New BoundField()
            field.DataField = "PatientID"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As BoundField
            Dim field As New BoundField()
            field.DataField = "UserName"
            field.HeaderText = "User"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgEdit"
            ctrl.ImageUrl = "../img/Edit.png"
            ctrl.Width = New Unit(16.0, UnitType.Pixel)
            ctrl.ToolTip = "Edit"
            ctrl.Height = New Unit(16.0, UnitType.Pixel)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "border: none;")
            ctrl.CommandName = "EditItem"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control45
            Return ctrl
        End Function

        Public Sub __DataBinding__control45(sender As Object, e As EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.CommandArgument = Convert.ToString(DataBinder.Eval(container, "DataItem.DonorCode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control44(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(48)))
            parser.AddParsedSubObject(__BuildControl__control45())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(__ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(__ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control44), Nothing)
            __BuildControl__control46(field.HeaderStyle)
            __BuildControl__control47(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(__ctrl As DataControlFieldCollection)
            __ctrl.Add(__BuildControl__control28())
            __ctrl.Add(__BuildControl__control29())
            __ctrl.Add(__BuildControl__control30())
            __ctrl.Add(__BuildControl__control31())
            __ctrl.Add(__BuildControl__control32())
            __ctrl.Add(__BuildControl__control33())
            __ctrl.Add(__BuildControl__control39())
            __ctrl.Add(__BuildControl__control40())
            __ctrl.Add(__BuildControl__control41())
            __ctrl.Add(__BuildControl__control42())
            __ctrl.Add(__BuildControl__control43())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdCampDetails() As GridView
            Dim ctrl As New GridView()
            grdCampDetails = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "grdCampDetails"
            ctrl.BorderStyle = BorderStyle.None
            ctrl.CellSpacing = 0
            ctrl.CellPadding = 4
            ctrl.AllowPaging = True
            ctrl.AutoGenerateColumns = False
            ctrl.CssClass = "CommonTable"
            ctrl.PageSize = 14
            ctrl.GridLines = GridLines.None
            ctrl.Width = New Unit(100.0, UnitType.Percentage)
            __BuildControl__control23(ctrl.RowStyle)
            __BuildControl__control24(ctrl.HeaderStyle)
            __BuildControl__control25(ctrl.PagerSettings)
            __BuildControl__control26(ctrl.PagerStyle)
            __BuildControl__control27(ctrl.Columns)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivOuter() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divOuter = ctrl
            ctrl.ID = "divOuter"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 89%; margin-top: 2px;" & vbCrLf & Space(32) & "box-sizing: border-box; padding: 3px; overflow: auto;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(32)))
            parser.AddParsedSubObject(__BuildControlgrdCampDetails())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDIV2() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DIV2 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "disply")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "/*height: 320px; overflow-y: auto; */height: 100%;" & vbCrLf & Space(28) & "box-sizing: border-box; /*overflow: auto; */")
            ctrl.ID = "DIV2"
            Dim cellBreak As String = vbCrLf & Space(40) & "</td>" & vbCrLf & Space(40) & "<td>" & vbCrLf & Space(44)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67094, 439, True))
            parser.AddParsedSubObject(__BuildControltxtDonorTypeSearch())
            parser.AddParsedSubObject(New LiteralControl(cellBreak))
            parser.AddParsedSubObject(__BuildControltxtDonorIDSearch())
            parser.AddParsedSubObject(New LiteralControl(cellBreak))
            parser.AddParsedSubObject(__BuildControltxtDonorNameSearch())
            parser.AddParsedSubObject(New LiteralControl(cellBreak))
            parser.AddParsedSubObject(__BuildControltxtDonorCampSearch())
            parser.AddParsedSubObject(New LiteralControl(cellBreak))
            parser.AddParsedSubObject(__BuildControltxtAddressSearch())
            parser.AddParsedSubObject(New LiteralControl(cellBreak))
            parser.AddParsedSubObject(__BuildControltxtMobileSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(40) & "</td>" & vbCrLf & Space(40) & "<td style=""width: 160px;"">" & vbCrLf & Space(44)))
            parser.AddParsedSubObject(__BuildControlbtnSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44)))
            parser.AddParsedSubObject(__BuildControlbtnClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44)))
            parser.AddParsedSubObject(__BuildControlTxtInit())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(40) & "</td>" & vbCrLf & Space(36) & "</tr>" & vbCrLf & Space(32) & "</table>" & vbCrLf & Space(28) & "</div>" & vbCrLf & Space(28) & vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControldivOuter())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28) & vbCrLf & Space(24)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            btnPrint = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "btnPrint"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to print")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 14px;" & vbCrLf & Space(32) & "width: 90px; color: Black; float: left; text-align: left; margin-top: 0px; padding: 9px;" & vbCrLf & Space(32) & "bottom: 3px; margin-right: 4px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "PrintPage();")
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67533, 258, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to save")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
            ctrl.Value = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtBillSave() As Button
            Dim ctrl As New Button()
            btBillSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btBillSave"
            ctrl.CssClass = "NewButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 5px;" & vbCrLf & Space(32) & "width: 100px; display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrintBarcode() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnPrintBarcode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnPrintBarcode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to print")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "B")
            ctrl.Value = "BarCode [Alt+B]"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 120px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "printBarCode()")
            ctrl.Visible = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnGetPatient() As Button
            Dim ctrl As New Button()
            btnGetPatient = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnGetPatient"
            ctrl.CssClass = "NewButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 5px;" & vbCrLf & Space(32) & "width: 100px; display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnViewRegistered() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnViewRegistered = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnViewRegistered"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to view registered donors")
            ctrl.Value = "View Donors"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAddNew() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnAddNew = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnAddNew"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to add donor")
            ctrl.Visible = False
            ctrl.Value = "Add Donor"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRegClear() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnRegClear = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnRegClear"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to clear")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "C")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.Value = "Clear [Alt+C]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRegClose() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnRegClose = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnRegClose"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to close")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.Value = "Close [Alt+O]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px; margin-right: 5px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlwww() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            www = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "www"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "visibility: hidden; display: none;")
            ctrl.Value = "button"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPatientCheck() As Button
            Dim ctrl As New Button()
            btnPatientCheck = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnPatientCheck"
            ctrl.UseSubmitBehavior = False
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "visibility: hidden;" & vbCrLf & Space(32) & "display: none")
            ctrl.Text = "Button"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidEditval() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidEditval = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidEditval"
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnGenQuest() As Button
            Dim ctrl As New Button()
            BtnGenQuest = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnGenQuest"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            ctrl.Text = "Button"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPlhQuestionnaire() As PlaceHolder
            Dim ctrl As New PlaceHolder()
            PlhQuestionnaire = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "PlhQuestionnaire"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtOtp() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtOtp = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtOtp"
            ctrl.MaxLength = 20
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "cssText")
            ctrl.Name = "name"
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnResend() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            BtnResend = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "Button")
            ctrl.ID = "BtnResend"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton FootLButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: pointer; float: right; border: none;")
            ctrl.Value = "Resend OTP"
            CType(ctrl, IAttributeAccessor).SetAttribute("tooltip", "Resend OTP")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMinAge() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMinAge = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMinAge"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDonorID() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidDonorID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDonorID"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMaxAge() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMaxAge = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMaxAge"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMinWeight() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMinWeight = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMinWeight"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCount() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnCount = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCount"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidmandatory() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidmandatory = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidmandatory"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidHeight() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidHeight = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidHeight"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidOTP() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidOTP = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidOTP"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidOpcncode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidOpcncode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidOpcncode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPtcode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidPtcode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidPtcode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSendOtp() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidSendOtp = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidSendOtp"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(67791, 680, True))
            parser.AddParsedSubObject(__BuildControltxtRegDate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(68471, 334, True))
            parser.AddParsedSubObject(__BuildControlcmbDonorType())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(68805, 327, True))
            parser.AddParsedSubObject(__BuildControltxtCampname())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(40)))
            parser.AddParsedSubObject(__BuildControlhidBloodCamp())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(69132, 1147, True))
            parser.AddParsedSubObject(__BuildControlPRLeftDiv())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(24)))
            parser.AddParsedSubObject(__BuildControlhidgender())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(24) & "<!--- End of LeftDiv ----->" & vbCrLf & Space(24) & vbCrLf & Space(24) & vbCrLf & Space(24) & vbCrLf & Space(24) & vbCrLf & Space(24)))
            parser.AddParsedSubObject(__BuildControlDIV2())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70279, 419, True))
            parser.AddParsedSubObject(__BuildControlbtnPrint())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtBillSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(30)))
            parser.AddParsedSubObject(__BuildControlbtnPrintBarcode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnGetPatient())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnViewRegistered())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnAddNew())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnRegClear())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnRegClose())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlwww())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlbtnPatientCheck())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlhidEditval())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            parser.AddParsedSubObject(__BuildControlBtnGenQuest())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(70698, 1434, True))
            parser.AddParsedSubObject(__BuildControlPlhQuestionnaire())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(72132, 430, True))
            parser.AddParsedSubObject(__BuildControltxtOtp())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(32) & "</td>" & vbCrLf & Space(32) & "<td>" & vbCrLf & Space(36)))
            parser.AddParsedSubObject(__BuildControlBtnResend())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(32) & "</td>" & vbCrLf & Space(28) & "</tr>" & vbCrLf & Space(24) & "</table>" & vbCrLf & Space(20) & "</div>" & vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidMinAge())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(23)))
            parser.AddParsedSubObject(__BuildControlhidDonorID())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidMaxAge())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidMinWeight())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhdnCount())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidmandatory())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidHeight())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidOTP())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20) & vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidOpcncode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidPtcode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(20)))
            parser.AddParsedSubObject(__BuildControlhidSendOtp())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(16)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnViewRegistered"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnAddNew"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(__ctrl As UpdatePanelTriggerCollection)
            __ctrl.Add(__BuildControl__control49())
            __ctrl.Add(__BuildControl__control50())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUPDpanel() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UPDpanel = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            ctrl.ID = "UPDpanel"
            __BuildControl__control48(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCloseImgUpload() As HtmlInputSubmit
            Dim ctrl As New HtmlInputSubmit()
            btnCloseImgUpload = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.ID = "btnCloseImgUpload"
            ctrl.Value = "Back"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; right: 3%; position: absolute; margin-top: 6px")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlForm1() As HtmlForm
            Dim ctrl As New HtmlForm()
            Form1 = ctrl
            ctrl.ID = "Form1"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 100%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(4)))
            parser.AddParsedSubObject(__BuildControlScriptManager1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(4)))
            parser.AddParsedSubObject(__BuildControldivLoadMessage())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(72562, 422, True))
            parser.AddParsedSubObject(__BuildControlUPDpanel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(8) & "</div>" & vbCrLf & Space(4) & "</div>" & vbCrLf & Space(4)))
            parser.AddParsedSubObject(__BuildControlbtnCloseImgUpload())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(72984, 538, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As bloodbank_donorregistration_aspx)
            InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(__BuildControl__control2())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(73522, 348, True))
            parser.AddParsedSubObject(__BuildControldivPatientTitle())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(4)))
            parser.AddParsedSubObject(__BuildControlForm1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 326505120
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
