Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class pharmacy_pharmacysearch_aspx
        Inherits Global.Pharmacy_PharmacySearch
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared initialized As Boolean
        Private Shared stringResource As Object
        Private Shared fileDependencies As Object

        <DebuggerNonUserCode>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Pharmacy/PharmacySearch.aspx"
            If Not initialized Then
                stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Pharmacy/PharmacySearch.aspx"
                dependencies(1) = "~/Pharmacy/PharmacySearch.aspx.vb"
                fileDependencies = GetWrappedFileDependencies(dependencies)
                initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode>
        Private Function BuildContentTypeMeta() As HtmlMeta
            Dim meta As New HtmlMeta()
            DirectCast(meta, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            meta.Content = "text/html; charset=utf-8"
            Return meta
        End Function

        <DebuggerNonUserCode>
        Private Function BuildTitle() As HtmlTitle
            Dim pageTitle As New HtmlTitle()
            Dim parser As IParserAccessor = pageTitle
            parser.AddParsedSubObject(New LiteralControl("Jalvoria :: Billing - Easy Billing Hosptial Management System"))
            Return pageTitle
        End Function

        <DebuggerNonUserCode>
        Private Function BuildEmrStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function BuildPatientRecordLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function BuildJqueryUiLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function BuildDateTimePickerLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery.datetimepicker.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function BuildPaginationLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode>
        Private Function BuildHead1() As HtmlHead
            Dim head As New HtmlHead("head")
            Head1 = head
            head.ID = "Head1"
            Dim meta As HtmlMeta = BuildContentTypeMeta()
            Dim pageTitle As HtmlTitle
            Dim emrStyle, patientRecord, jqueryUi, dateTimePicker, pagination As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(meta)
            pageTitle = BuildTitle()
            parser.AddParsedSubObject(pageTitle)
            emrStyle = BuildEmrStyleLink()
            parser.AddParsedSubObject(emrStyle)
            patientRecord = BuildPatientRecordLink()
            parser.AddParsedSubObject(patientRecord)
            jqueryUi = BuildJqueryUiLink()
            parser.AddParsedSubObject(jqueryUi)
            dateTimePicker = BuildDateTimePickerLink()
            parser.AddParsedSubObject(dateTimePicker)
            pagination = BuildPaginationLink()
            parser.AddParsedSubObject(pagination)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderHead1))
            Return head
        End Function

        Private Sub RenderHead1(writer As HtmlTextWriter, container As Control)
            container.Controls(0).RenderControl(writer)
            container.Controls(1).RenderControl(writer)
            container.Controls(2).RenderControl(writer)
            container.Controls(3).RenderControl(writer)
            Me.WriteUTF8ResourceString(writer, 0, 355, True)
            container.Controls(4).RenderControl(writer)
            writer.Write(vbCrLf & "    " & vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/jquery.datetimepicker.js"" charset=""utf-8""></script>" & vbCrLf & "    ")
            container.Controls(5).RenderControl(writer)
            Me.WriteUTF8ResourceString(writer, 355, 368, True)
            container.Controls(6).RenderControl(writer)
            Me.WriteUTF8ResourceString(writer, 723, 1070, True)
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Cmodule")))
            Me.WriteUTF8ResourceString(writer, 1793, 1306, True)
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("Cmodule")))
            writer.Write("' == ""NS"") {" & vbCrLf & "                    window.parent.$('#divTreatmentprint').attr('src', '../Pharmacy/MedicineReturn.aspx?mrcslno=' + mrcslno + '&mrcCancel=' + IsCancel + '&mrno=' + mrnumber + '&ptno=' + ptno + '&mrdDate=' + mrdDate + ""&pt_no="" + '")
            writer.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            Me.WriteUTF8ResourceString(writer, 3099, 4303, True)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode>
        Private Sub BuildProgressTemplate(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildUpdateProgress2() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress2 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildProgressTemplate))
            progress.ID = "updateProgress2"
            Return progress
        End Function

        <DebuggerNonUserCode>
        Private Function BuildHidDecimalCount() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidDecimalCount = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidDecimalCount"
            Return hidden
        End Function

        <DebuggerNonUserCode>
        Private Function BuildTxtRefund() As HtmlInputText
            Dim input As New HtmlInputText()
            txtRefund = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_single")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width:90%;")
            input.Name = "txtRefund"
            input.ID = "txtRefund"
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Med Ret#")
            input.Value = ""
            input.MaxLength = 6
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            Return input
        End Function

        <DebuggerNonUserCode>
        Private Function BuildTxtRefrmdate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtRefrmdate = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_single Mandatory")
            DirectCast(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            input.Name = "txtRefrmdate"
            input.ID = "txtRefrmdate"
            input.Value = ""
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Refund From Date")
            input.MaxLength = 6
            Return input
        End Function

        <DebuggerNonUserCode>
        Private Function BuildTxtReTodate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtReTodate = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_single Mandatory")
            DirectCast(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            input.Name = "txtReTodate"
            input.ID = "txtReTodate"
            input.Value = ""
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Refund To Date")
            input.MaxLength = 6
            Return input
        End Function

        <DebuggerNonUserCode>
        Private Function BuildTxtPatientID() As HtmlInputText
            Dim input As New HtmlInputText()
            txtPatientID = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_single ")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width:90%;")
            input.Name = "txtPatientID"
            input.ID = "txtPatientID"
            input.Value = ""
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            input.MaxLength = 10
            Return input
        End Function

        <DebuggerNonUserCode>
        Private Function BuildHdnpage() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnpage = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnpage"
            Return hidden
        End Function

        <DebuggerNonUserCode>
        Private Function BuildHfMdule() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hfMdule = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfMdule"
            Return hidden
        End Function

        <DebuggerNonUserCode>
        Private Function BuildBtnPatientSearch() As Button
            Dim searchButton As New Button()
            btnPatientSearch = searchButton
            searchButton.ApplyStyleSheetSkin(Me)
            searchButton.ID = "btnPatientSearch"
            searchButton.CssClass = "NewButton"
            searchButton.Text = "Search [Alt+R]"
            searchButton.AccessKey = "R"
            searchButton.UseSubmitBehavior = True
            searchButton.ToolTip = " Click to search Refund"
            DirectCast(searchButton, IAttributeAccessor).SetAttribute("Style", "width: 133px;")
            Return searchButton
        End Function

        <DebuggerNonUserCode>
        Private Function BuildBtnClear() As HtmlButton
            Dim clearButton As New HtmlButton()
            btnClear = clearButton
            clearButton.ID = "btnClear"
            DirectCast(clearButton, IAttributeAccessor).SetAttribute("accesskey", "C")
            DirectCast(clearButton, IAttributeAccessor).SetAttribute("title", "Click to clear")
            DirectCast(clearButton, IAttributeAccessor).SetAttribute("type", "button")
            DirectCast(clearButton, IAttributeAccessor).SetAttribute("tooltip", "Clear")
            DirectCast(clearButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(clearButton, IAttributeAccessor).SetAttribute("style", "width: 110px;")
            Dim parser As IParserAccessor = clearButton
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Clear [Alt+C]"))
            Return clearButton
        End Function

        <DebuggerNonUserCode>
        Private Function BuildPatientSearch() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            PatientSearch = div
            div.TemplateControl = Me
            div.ID = "PatientSearch"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "width: 100%;height:65px; box-sizing: border-box; background-color: rgb(240,240,240)")
            Dim refundNo, refundFrom, refundTo, patientId As HtmlInputText
            Dim pageHidden, moduleHidden As HtmlInputHidden
            Dim searchButton As Button
            Dim clearButton As HtmlButton
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7402, 399, True))
            refundNo = BuildTxtRefund()
            parser.AddParsedSubObject(refundNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 71px;"">" & vbCrLf & "                                    Refund From " & vbCrLf & "                                    </td><td>" & vbCrLf & "                                    "))
            refundFrom = BuildTxtRefrmdate()
            parser.AddParsedSubObject(refundFrom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                 <td style=""width: 55px;"">" & vbCrLf & "                                    Refund To </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            refundTo = BuildTxtReTodate()
            parser.AddParsedSubObject(refundTo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 53px;"">" & vbCrLf & "                                    Patient ID</td><td>" & vbCrLf & "                                    "))
            patientId = BuildTxtPatientID()
            parser.AddParsedSubObject(patientId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            pageHidden = BuildHdnpage()
            parser.AddParsedSubObject(pageHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            moduleHidden = BuildHfMdule()
            parser.AddParsedSubObject(moduleHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            searchButton = BuildBtnPatientSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            clearButton = BuildBtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7801, 332, True))
            Return div
        End Function

        <DebuggerNonUserCode>
        Private Sub BuildUpdatePanel2Content(container As Control)
            Dim div As HtmlGenericControl
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                "))
            div = BuildPatientSearch()
            parser.AddParsedSubObject(div)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildUpdatePanel2() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel2 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildUpdatePanel2Content))
            panel.ID = "UpdatePanel2"
            Return panel
        End Function

        <DebuggerNonUserCode>
        Private Sub BuildHeaderTemplate(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8133, 1985, True))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildCacrLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf CacrLiteral_DataBinding
            Return literal
        End Function

        Public Sub CacrLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("cacr"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildCacrHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfcacr"
            AddHandler hidden.DataBinding, AddressOf CacrHidden_DataBinding
            Return hidden
        End Function

        Public Sub CacrHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("MRC_CACR"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildMrNoLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf MrNoLiteral_DataBinding
            Return literal
        End Function

        Public Sub MrNoLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("MR_NO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildMrNoHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfmrno"
            AddHandler hidden.DataBinding, AddressOf MrNoHidden_DataBinding
            Return hidden
        End Function

        Public Sub MrNoHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("MR_NO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildMrcSlnoHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdmrcslno"
            AddHandler hidden.DataBinding, AddressOf MrcSlnoHidden_DataBinding
            Return hidden
        End Function

        Public Sub MrcSlnoHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("MRC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildMrdDateLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf MrdDateLiteral_DataBinding
            Return literal
        End Function

        Public Sub MrdDateLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("MRD_DATE"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildMrdDateHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "HidmrdDate"
            AddHandler hidden.DataBinding, AddressOf MrdDateHidden_DataBinding
            Return hidden
        End Function

        Public Sub MrdDateHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("MRD_DATE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildPtNoLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf PtNoLiteral_DataBinding
            Return literal
        End Function

        Public Sub PtNoLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("PT_NO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildPtNoHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfptno"
            AddHandler hidden.DataBinding, AddressOf PtNoHidden_DataBinding
            Return hidden
        End Function

        Public Sub PtNoHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("PT_NO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildPatientNameLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 25%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf PatientNameLiteral_DataBinding
            Return literal
        End Function

        Public Sub PatientNameLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("PTNAME"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildSaCodeHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfsacode"
            AddHandler hidden.DataBinding, AddressOf SaCodeHidden_DataBinding
            Return hidden
        End Function

        Public Sub SaCodeHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("sa_code"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildSaAliasHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfsaalias"
            AddHandler hidden.DataBinding, AddressOf SaAliasHidden_DataBinding
            Return hidden
        End Function

        Public Sub SaAliasHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("SAC_ALIAS"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildPtNameHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfptname"
            AddHandler hidden.DataBinding, AddressOf PtNameHidden_DataBinding
            Return hidden
        End Function

        Public Sub PtNameHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("HOC_PTNAME"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildReceivedByLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf ReceivedByLiteral_DataBinding
            Return literal
        End Function

        Public Sub ReceivedByLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("MRC_RECVBY"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildReceivedByHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfreceivedby"
            AddHandler hidden.DataBinding, AddressOf ReceivedByHidden_DataBinding
            Return hidden
        End Function

        Public Sub ReceivedByHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("MRC_RECVBY"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildAmountLiteral() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(4, 3)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%; text-align:right; padding-right: 10px;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%; padding-left: 5px;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 5%; text-align: center; padding: 3px;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(3, vbCrLf & "                                         ")
            AddHandler literal.DataBinding, AddressOf AmountLiteral_DataBinding
            Return literal
        End Function

        Public Sub AmountLiteral_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            item = DirectCast(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(FormatNumber(item.DataItem("MRN_NETAMT"), CInt(hidDecimalCount.Value)), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, Convert.ToString(item.DataItem("USC_NAME"), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(2, Convert.ToString(IIf(item.DataItem("MRC_CANCEL") = "Y", "<span id='lbCan' class='Legend LGShadow Priority' style='float:center;background-color:gold;color:Black;'><b>Cancelled<b></span>", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildCancelHidden() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdCancel"
            AddHandler hidden.DataBinding, AddressOf CancelHidden_DataBinding
            Return hidden
        End Function

        Public Sub CancelHidden_DataBinding(sender As Object, e As EventArgs)
            Dim item As RepeaterItem
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            item = DirectCast(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("MRC_CANCEL"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode>
        Private Sub BuildItemTemplate(container As Control)
            Dim cacrLiteral As DataBoundLiteralControl = BuildCacrLiteral()
            Dim patientNameLiteral As DataBoundLiteralControl
            Dim saCodeHidden, saAliasHidden, ptNameHidden As HtmlInputHidden
            Dim receivedByLiteral As DataBoundLiteralControl
            Dim receivedByHidden As HtmlInputHidden
            Dim amountLiteral As DataBoundLiteralControl
            Dim cancelHidden, cacrHidden As HtmlInputHidden
            Dim mrNoLiteral As DataBoundLiteralControl
            Dim mrNoHidden, mrcSlnoHidden As HtmlInputHidden
            Dim mrdDateLiteral As DataBoundLiteralControl
            Dim mrdDateHidden As HtmlInputHidden
            Dim ptNoLiteral As DataBoundLiteralControl
            Dim ptNoHidden As HtmlInputHidden
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(cacrLiteral)
            cacrHidden = BuildCacrHidden()
            parser.AddParsedSubObject(cacrHidden)
            mrNoLiteral = BuildMrNoLiteral()
            parser.AddParsedSubObject(mrNoLiteral)
            mrNoHidden = BuildMrNoHidden()
            parser.AddParsedSubObject(mrNoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            mrcSlnoHidden = BuildMrcSlnoHidden()
            parser.AddParsedSubObject(mrcSlnoHidden)
            mrdDateLiteral = BuildMrdDateLiteral()
            parser.AddParsedSubObject(mrdDateLiteral)
            mrdDateHidden = BuildMrdDateHidden()
            parser.AddParsedSubObject(mrdDateHidden)
            ptNoLiteral = BuildPtNoLiteral()
            parser.AddParsedSubObject(ptNoLiteral)
            ptNoHidden = BuildPtNoHidden()
            parser.AddParsedSubObject(ptNoHidden)
            patientNameLiteral = BuildPatientNameLiteral()
            parser.AddParsedSubObject(patientNameLiteral)
            saCodeHidden = BuildSaCodeHidden()
            parser.AddParsedSubObject(saCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            saAliasHidden = BuildSaAliasHidden()
            parser.AddParsedSubObject(saAliasHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            ptNameHidden = BuildPtNameHidden()
            parser.AddParsedSubObject(ptNameHidden)
            receivedByLiteral = BuildReceivedByLiteral()
            parser.AddParsedSubObject(receivedByLiteral)
            receivedByHidden = BuildReceivedByHidden()
            parser.AddParsedSubObject(receivedByHidden)
            amountLiteral = BuildAmountLiteral()
            parser.AddParsedSubObject(amountLiteral)
            cancelHidden = BuildCancelHidden()
            parser.AddParsedSubObject(cancelHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildRptDreturnSearch() As Repeater
            Dim searchRepeater As New Repeater()
            rptDreturnSearch = searchRepeater
            searchRepeater.TemplateControl = Me
            searchRepeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildHeaderTemplate))
            searchRepeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildItemTemplate))
            searchRepeater.ID = "rptDreturnSearch"
            Return searchRepeater
        End Function

        <DebuggerNonUserCode>
        Private Sub BuildUpdatePanel1Content(container As Control)
            Dim searchRepeater As Repeater
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10118, 259, True))
            searchRepeater = BuildRptDreturnSearch()
            parser.AddParsedSubObject(searchRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode>
        Private Function BuildUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildUpdatePanel1Content))
            panel.ID = "UpdatePanel1"
            DirectCast(panel, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 85%; box-sizing: border-box;")
            Return panel
        End Function

        <DebuggerNonUserCode>
        Private Function BuildForm1() As HtmlForm
            Dim pageForm As New HtmlForm()
            form1 = pageForm
            pageForm.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim decimalCount As HtmlInputHidden
            Dim searchPanel, resultPanel As UpdatePanel
            Dim parser As IParserAccessor = pageForm
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = BuildScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv"" style=""width: 100%; height: 536px; box-sizing: border-box; padding: 3px;  margin-top: 30px; border: 1px solid lightgray"">" & vbCrLf & "        "))
            progress = BuildUpdateProgress2()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        "))
            decimalCount = BuildHidDecimalCount()
            parser.AddParsedSubObject(decimalCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            searchPanel = BuildUpdatePanel2()
            parser.AddParsedSubObject(searchPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            resultPanel = BuildUpdatePanel1()
            parser.AddParsedSubObject(resultPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return pageForm
        End Function

        <DebuggerNonUserCode>
        Private Sub BuildControlTree(pageControl As pharmacy_pharmacysearch_aspx)
            InitializeCulture()
            Dim head As HtmlHead
            Dim pageForm As HtmlForm
            Dim parser As IParserAccessor = pageControl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = BuildHead1()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10377, 503, True))
            pageForm = BuildForm1()
            parser.AddParsedSubObject(pageForm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(stringResource, 0)
            BuildControlTree(Me)
            AddWrappedFileDependencies(fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 860511373
        End Function

        <DebuggerNonUserCode>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
