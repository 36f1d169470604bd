Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class dialysis_dialysisrequestindependent_aspx
        Inherits Global.Dialysis_DialysisRequestIndependent

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Dialysis/DialysisRequestIndependent.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Dialysis/DialysisRequestIndependent.aspx"
                dependencies(1) = "~/Dialysis/DialysisRequestIndependent.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPresc() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Me.lblPresc = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblPresc"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 4px; right: 65px; cursor: pointer;" & vbCrLf & "                    position: absolute; font-size: 14px; top: 1px; z-index: 100; background-color: rgb(15, 160, 241);" & vbCrLf & "                    color: white; width: 177px; border-left: 2px solid red; height: 20px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrescList() As HtmlImage
            Dim ctrl As New HtmlImage()
            Me.btnPrescList = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnPrescList"
            ctrl.Src = "../Img/selectdown.png"
            ctrl.Height = 24
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 2px;" & vbCrLf & "                    right: 36px; cursor: pointer; display: block; position: absolute; top: 1px; z-index: 100;" & vbCrLf & "                    background-color: rgb(11, 158, 241);")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Dialysis Prescription List")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPrescDateDiv() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.PrescDateDiv = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "PrescDateDiv"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 308, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim newLblPresc As HtmlGenericControl
            Dim newBtnPrescList As HtmlImage
            Dim newPrescDateDiv As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""margin-top: -35px;"">" & vbCrLf & "                "))
            newLblPresc = Me.__BuildControllblPresc()
            parser.AddParsedSubObject(newLblPresc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            newBtnPrescList = Me.__BuildControlbtnPrescList()
            parser.AddParsedSubObject(newBtnPrescList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            newPrescDateDiv = Me.__BuildControlPrescDateDiv()
            parser.AddParsedSubObject(newPrescDateDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdatepanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.updatepanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "updatepanel1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblid() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Me.lblid = ctrl
            ctrl.ID = "lblid"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "BlueRoundBox")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblname() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Me.lblname = ctrl
            ctrl.ID = "lblname"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRoundBox")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAge() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Me.lblAge = ctrl
            ctrl.ID = "lblAge"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbladd() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            Me.lbladd = ctrl
            ctrl.ID = "lbladd"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPatientInfo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.PatientInfo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "PatientInfo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 6%;")
            Dim newLblId, newLblName, newLblAge, newLblAdd As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divPantientInfoTop"" style=""position: relative; z-index: 30; font-size: 14px;" & vbCrLf & "                        display: block; left: 33%; margin-top: -5.2%;"">" & vbCrLf & "                        "))
            newLblId = Me.__BuildControllblid()
            parser.AddParsedSubObject(newLblId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                        "))
            newLblName = Me.__BuildControllblname()
            parser.AddParsedSubObject(newLblName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                        "))
            newLblAge = Me.__BuildControllblAge()
            parser.AddParsedSubObject(newLblAge)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                        "))
            newLblAdd = Me.__BuildControllbladd()
            parser.AddParsedSubObject(newLblAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <label for=""txtDoctor"">" & vbCrLf & "                                                                    Doctor</label>" & vbCrLf & "                                                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctor() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtDoctor = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDoctor"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clstext")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDocCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidDocCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDocCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlTableCell
            Dim ctrl As New HtmlTableCell("td")
            Dim newTxtDoctor As HtmlInputText
            Dim newHidDocCode As HtmlInputHidden
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            newTxtDoctor = Me.__BuildControltxtDoctor()
            parser.AddParsedSubObject(newTxtDoctor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
            newHidDocCode = Me.__BuildControlhidDocCode()
            parser.AddParsedSubObject(newHidDocCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As HtmlTableCellCollection)
            Dim labelCell As HtmlTableCell = Me.__BuildControl__control6()
            __ctrl.Add(labelCell)
            Dim inputCell As HtmlTableCell = Me.__BuildControl__control7()
            __ctrl.Add(inputCell)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldocDetails() As HtmlTableRow
            Dim ctrl As New HtmlTableRow()
            Me.docDetails = ctrl
            ctrl.ID = "docDetails"
            Me.__BuildControl__control5(ctrl.Cells)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_StartDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_StartDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_StartDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "InitialiseDate();")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_frequency() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_frequency = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txt_frequency"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clstext")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_dryweight() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_dryweight = ctrl
            ctrl.ID = "txt_dryweight"
            CType(ctrl, IAttributeAccessor).SetAttribute("onblur", "return ValidateDecimal(this.id, 3, 2)")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50px; text-align: right")
            ctrl.MaxLength = 5
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_dialysisType() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_dialysisType = ctrl
            ctrl.ID = "txt_dialysisType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clstext")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_dialysateType() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_dialysateType = ctrl
            ctrl.ID = "txt_dialysateType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clstext")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_duration() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_duration = ctrl
            ctrl.ID = "txt_duration"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numOnly($('#txt_duration'));")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50px; text-align: right")
            ctrl.MaxLength = 3
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkHeparinYes() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkHeparinYes = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkHeparinYes"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_AntiCoag() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_AntiCoag = ctrl
            ctrl.ID = "txt_AntiCoag"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clstext")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_AntiCoagType() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_AntiCoagType = ctrl
            ctrl.ID = "txt_AntiCoagType"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clstext")
            ctrl.Disabled = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_Dosage() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_Dosage = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event);")
            ctrl.ID = "txt_Dosage"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.MaxLength = 5
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_Infusion() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_Infusion = ctrl
            ctrl.ID = "txt_Infusion"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return validateFloatKeyPress(this,event,0)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.MaxLength = 5
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_bloodflowrate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_bloodflowrate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event);")
            ctrl.ID = "txt_bloodflowrate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.MaxLength = 4
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxt_dialysateflowrate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txt_dialysateflowrate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event);")
            ctrl.ID = "txt_dialysateflowrate"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.MaxLength = 4
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkHBV() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkHBV = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkHBV"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "chkclass")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtHbsAgDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtHbsAgDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtHbsAgDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; float: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "dateclass")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("data-for", "chkHBV")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkHCV() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkHCV = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkHCV"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "chkclass")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxthcvDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txthcvDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txthcvDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; float: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "dateclass")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("data-for", "chkHCV")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkHIV() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkHIV = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkHIV"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "chkclass")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtHivDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtHivDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtHivDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; float: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "dateclass")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("data-for", "chkHIV")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkHBsAb() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkHBsAb = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkHBsAb"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "chkclass")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtHbsAbDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtHbsAbDate = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtHbsAbDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; float: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "dateclass")
            ctrl.Disabled = True
            CType(ctrl, IAttributeAccessor).SetAttribute("data-for", "chkHBsAb")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim item As New ListItem()
            item.Value = "N"
            item.Text = "Normal"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim item As New ListItem()
            item.Value = "C"
            item.Text = "Chronic"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim item As New ListItem()
            item.Value = "A"
            item.Text = "Acute"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As ListItemCollection)
            Dim normalItem As ListItem = Me.__BuildControl__control9()
            __ctrl.Add(normalItem)
            Dim chronicItem As ListItem = Me.__BuildControl__control10()
            __ctrl.Add(chronicItem)
            Dim acuteItem As ListItem = Me.__BuildControl__control11()
            __ctrl.Add(acuteItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlPatStatus() As DropDownList
            Dim ctrl As New DropDownList()
            Me.ddlPatStatus = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlPatStatus"
            ctrl.Width = New Unit(52.0R, UnitType.Percentage)
            Me.__BuildControl__control8(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRemarks() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            Me.txtRemarks = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "multy")
            ctrl.Name = "Remark"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; resize: none; font-size: 14px;height:27px")
            ctrl.ID = "txtRemarks"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Remarks")
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "2300")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkcommorbidities() As CheckBoxList
            Dim ctrl As New CheckBoxList()
            Me.chkcommorbidities = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkcommorbidities"
            ctrl.RepeatDirection = RepeatDirection.Vertical
            ctrl.CssClass = "chkChoice"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkIsContagious() As CheckBox
            Dim ctrl As New CheckBox()
            Me.chkIsContagious = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkIsContagious"
            ctrl.Checked = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDialysateType() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidDialysateType = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDialysateType"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDialysisType() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidDialysisType = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDialysisType"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidAnticoagulant() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidAnticoagulant = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAnticoagulant"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidAntiCoagType() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidAntiCoagType = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAntiCoagType"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDialFrequency() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidDialFrequency = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDialFrequency"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlAppSearch() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.AppSearch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "AppSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: block")
            Dim newDocDetails As HtmlTableRow
            Dim newAntiCoagType, newDosage, newInfusion, newBloodFlowRate, newDialysateFlowRate As HtmlInputText
            Dim newChkHBV As HtmlInputCheckBox
            Dim newHbsAgDate As HtmlInputText
            Dim newChkHCV As HtmlInputCheckBox
            Dim newHcvDate As HtmlInputText
            Dim newChkHIV As HtmlInputCheckBox
            Dim newStartDate, newHivDate As HtmlInputText
            Dim newChkHBsAb As HtmlInputCheckBox
            Dim newHbsAbDate As HtmlInputText
            Dim newPatStatus As DropDownList
            Dim newRemarks As HtmlTextArea
            Dim newCommorbidities As CheckBoxList
            Dim newIsContagious As CheckBox
            Dim newHidDialysateType, newHidDialysisType, newHidAnticoagulant As HtmlInputHidden
            Dim newFrequency As HtmlInputText
            Dim newHidAntiCoagType, newHidDialFrequency As HtmlInputHidden
            Dim newDryWeight, newDialysisType, newDialysateType, newDuration As HtmlInputText
            Dim newHeparinYes As HtmlInputCheckBox
            Dim newAntiCoag As HtmlInputText
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(308, 824, True))
            newDocDetails = Me.__BuildControldocDetails()
            parser.AddParsedSubObject(newDocDetails)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1132, 517, True))
            newStartDate = Me.__BuildControltxt_StartDate()
            parser.AddParsedSubObject(newStartDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1649, 637, True))
            newFrequency = Me.__BuildControltxt_frequency()
            parser.AddParsedSubObject(newFrequency)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2286, 638, True))
            newDryWeight = Me.__BuildControltxt_dryweight()
            parser.AddParsedSubObject(newDryWeight)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2924, 617, True))
            newDialysisType = Me.__BuildControltxt_dialysisType()
            parser.AddParsedSubObject(newDialysisType)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3541, 644, True))
            newDialysateType = Me.__BuildControltxt_dialysateType()
            parser.AddParsedSubObject(newDialysateType)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4185, 635, True))
            newDuration = Me.__BuildControltxt_duration()
            parser.AddParsedSubObject(newDuration)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4820, 705, True))
            newHeparinYes = Me.__BuildControlchkHeparinYes()
            parser.AddParsedSubObject(newHeparinYes)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5525, 1021, True))
            newAntiCoag = Me.__BuildControltxt_AntiCoag()
            parser.AddParsedSubObject(newAntiCoag)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6546, 651, True))
            newAntiCoagType = Me.__BuildControltxt_AntiCoagType()
            parser.AddParsedSubObject(newAntiCoagType)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7197, 631, True))
            newDosage = Me.__BuildControltxt_Dosage()
            parser.AddParsedSubObject(newDosage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7828, 650, True))
            newInfusion = Me.__BuildControltxt_Infusion()
            parser.AddParsedSubObject(newInfusion)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8478, 733, True))
            newBloodFlowRate = Me.__BuildControltxt_bloodflowrate()
            parser.AddParsedSubObject(newBloodFlowRate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9211, 738, True))
            newDialysateFlowRate = Me.__BuildControltxt_dialysateflowrate()
            parser.AddParsedSubObject(newDialysateFlowRate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9949, 963, True))
            newChkHBV = Me.__BuildControlchkHBV()
            parser.AddParsedSubObject(newChkHBV)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <label for=""chkHBV"">" & vbCrLf & "                                                                    HBsAg</label>" & vbCrLf & "                                                                "))
            newHbsAgDate = Me.__BuildControltxtHbsAgDate()
            parser.AddParsedSubObject(newHbsAgDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10912, 324, True))
            newChkHCV = Me.__BuildControlchkHCV()
            parser.AddParsedSubObject(newChkHCV)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <label for=""chkHCV"">" & vbCrLf & "                                                                    HCV</label>" & vbCrLf & "                                                                "))
            newHcvDate = Me.__BuildControltxthcvDate()
            parser.AddParsedSubObject(newHcvDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11236, 324, True))
            newChkHIV = Me.__BuildControlchkHIV()
            parser.AddParsedSubObject(newChkHIV)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <label for=""chkHIV"">" & vbCrLf & "                                                                    HIV</label>" & vbCrLf & "                                                                "))
            newHivDate = Me.__BuildControltxtHivDate()
            parser.AddParsedSubObject(newHivDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11560, 324, True))
            newChkHBsAb = Me.__BuildControlchkHBsAb()
            parser.AddParsedSubObject(newChkHBsAb)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                <label for=""chkHBsAb"">" & vbCrLf & "                                                                    HBsAb</label>" & vbCrLf & "                                                                "))
            newHbsAbDate = Me.__BuildControltxtHbsAbDate()
            parser.AddParsedSubObject(newHbsAbDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11884, 601, True))
            newPatStatus = Me.__BuildControlddlPatStatus()
            parser.AddParsedSubObject(newPatStatus)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12485, 501, True))
            newRemarks = Me.__BuildControltxtRemarks()
            parser.AddParsedSubObject(newRemarks)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12986, 505, True))
            newCommorbidities = Me.__BuildControlchkcommorbidities()
            parser.AddParsedSubObject(newCommorbidities)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13491, 352, True))
            newIsContagious = Me.__BuildControlchkIsContagious()
            parser.AddParsedSubObject(newIsContagious)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13843, 808, True))
            newHidDialysateType = Me.__BuildControlhidDialysateType()
            parser.AddParsedSubObject(newHidDialysateType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            newHidDialysisType = Me.__BuildControlhidDialysisType()
            parser.AddParsedSubObject(newHidDialysisType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            newHidAnticoagulant = Me.__BuildControlhidAnticoagulant()
            parser.AddParsedSubObject(newHidAnticoagulant)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            newHidAntiCoagType = Me.__BuildControlhidAntiCoagType()
            parser.AddParsedSubObject(newHidAntiCoagType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            newHidDialFrequency = Me.__BuildControlhidDialFrequency()
            parser.AddParsedSubObject(newHidDialFrequency)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14651, 896, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btSave = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height:30px;width:100px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Save Dialysis Request")
            ctrl.Value = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDpslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidDpslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDpslno"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnNew() As Button
            Dim ctrl As New Button()
            Me.btnNew = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnNew"
            ctrl.ToolTip = "New Dialysis Request "
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height:30px; width: 100px")
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "btnNew")
            ctrl.Text = "New [Alt+N]"
            ctrl.AccessKey = "N"
            ctrl.CssClass = "NewButton"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As Button
            Dim ctrl As New Button()
            Me.btnClose = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnClose"
            ctrl.ToolTip = "Close"
            ctrl.AccessKey = "O"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "height:30px; width: 90px")
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "btnClose")
            ctrl.Text = "Close [Alt+O]"
            ctrl.CssClass = "NewButton"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPhysioCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidPhysioCode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidPhysioCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRequestOPIP() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidRequestOPIP = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidRequestOPIP"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim newPatientInfo, newAppSearch As HtmlGenericControl
            Dim newBtSave As HtmlInputButton
            Dim newHidDpslno As HtmlInputHidden
            Dim newBtnNew, newBtnClose As Button
            Dim newHidPhysioCode, newHidRequestOPIP As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            newPatientInfo = Me.__BuildControlPatientInfo()
            parser.AddParsedSubObject(newPatientInfo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15547, 385, True))
            newAppSearch = Me.__BuildControlAppSearch()
            parser.AddParsedSubObject(newAppSearch)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15932, 1064, True))
            newBtSave = Me.__BuildControlbtSave()
            parser.AddParsedSubObject(newBtSave)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            newHidDpslno = Me.__BuildControlhidDpslno()
            parser.AddParsedSubObject(newHidDpslno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            newBtnNew = Me.__BuildControlbtnNew()
            parser.AddParsedSubObject(newBtnNew)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            newBtnClose = Me.__BuildControlbtnClose()
            parser.AddParsedSubObject(newBtnClose)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16996, 302, True))
            newHidPhysioCode = Me.__BuildControlhidPhysioCode()
            parser.AddParsedSubObject(newHidPhysioCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            newHidRequestOPIP = Me.__BuildControlhidRequestOPIP()
            parser.AddParsedSubObject(newHidRequestOPIP)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                </div></div>" & vbCrLf & "                <div id=""divSaveMessage"" style="""">" & vbCrLf & "                    Data Saved.</div>" & vbCrLf & "                <div id=""divErrorMessage"" style="""">" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdatepanel2() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.updatepanel2 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            ctrl.ID = "updatepanel2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim newScriptManager As ScriptManager
            Dim newLoadMessage As UpdateProgress
            Dim newUpdatePanel1, newUpdatePanel2 As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & " "))
            newScriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(newScriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "           "))
            newLoadMessage = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(newLoadMessage)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17298, 467, True))
            newUpdatePanel1 = Me.__BuildControlupdatepanel1()
            parser.AddParsedSubObject(newUpdatePanel1)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17765, 458, True))
            newUpdatePanel2 = Me.__BuildControlupdatepanel2()
            parser.AddParsedSubObject(newUpdatePanel2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "             " & vbCrLf & "  " & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As dialysis_dialysisrequestindependent_aspx)
            Me.InitializeCulture()
            Dim newForm As HtmlForm = Me.__BuildControlform1()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(newForm)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 18223, 1280, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 19503, 378, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 19881, 1067, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 20948, 9627, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Module")))
            __w.Write("' == ""DD"") {" & vbCrLf & "                    if ('")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 30575, 720, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 31295, 384, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 31679, 773, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 32452, 734, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 33186, 14754, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -913470368
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
