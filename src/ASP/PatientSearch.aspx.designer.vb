Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_patientsearch_aspx
        Inherits Global.EMR_PatientSearch
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/EMR/PatientSearch.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(7) As String
                dependencies(0) = "~/EMR/DoctorHome.master.vb"
                dependencies(1) = "~/EMR/PatientSearch.aspx"
                dependencies(2) = "~/UIComponents/ToolBar.ascx"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/EMR/DoctorHome.master"
                dependencies(5) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(6) = "~/EMR/PatientSearch.aspx.vb"
                dependencies(7) = "~/UIComponents/Alerts.ascx.vb"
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
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 238, 372, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 668, 30, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("PRSERVICE")))
            Me.WriteUTF8ResourceString(__w, 759, 1644, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Module")))
            __w.Write("' == ""WE"" && '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 2535, 73, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Module")))
            __w.Write("' == ""WE"" && '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 2740, 321, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRightCloseButton() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.DivRightCloseButton = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivRightCloseButton"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; top: 10px; right: 9px;" & vbCrLf & "        width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px;" & vbCrLf & "        background-color: rgb(211, 71, 27);")
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <img src=""../Img/whiteclose.png"" id=""btnDialogClose"" style=""margin-left: -3px;"" title=""Close"">" & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPtCode() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnPtCode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnPtCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPageSize() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnPageSize = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPageSize"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchPatientID() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchPatientID = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "txtPatientID"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchPatientID"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "PatientID")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchMobile() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchMobile = ctrl
            ctrl.TemplateControl = Me
            ctrl.Name = "txtSearchMobile"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchMobile"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numPlusOnly(event);")
            ctrl.MaxLength = 25
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Mobile")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchFullName() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchFullName = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchFullName"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            ctrl.MaxLength = 40
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient Name")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;" & vbCrLf & "                                margin-top: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchGender() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchGender = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchGender"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Gender [M/F/T/O]")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            ctrl.MaxLength = 1
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 8%; margin-top: 3px;" & vbCrLf & "                                text-transform:capitalize;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchAge() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchAge = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchAge"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numPlusOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Age(Years)")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            ctrl.MaxLength = 3
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 5%; margin-top: 3px;" & vbCrLf & "                                text-transform:capitalize;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkVisitWiseSearch() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            Me.chkVisitWiseSearch = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkVisitWiseSearch"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivChkBoxVisitWiseSearch() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.divChkBoxVisitWiseSearch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divChkBoxVisitWiseSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim checkBox As HtmlInputCheckBox
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            checkBox = Me.__BuildControlchkVisitWiseSearch()
            parser.AddParsedSubObject(checkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <label for=""DoctorContentPlaceHolder_chkVisitWiseSearch"" style=""font-weight: bold;cursor:pointer;"">Enable Visit Search</label>" & vbCrLf & "                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchDOB() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchDOB = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchDOB"
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DOB [dd/mm/yyyy]")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%; margin-top: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchEmail() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchEmail = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchEmail"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Email")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            ctrl.MaxLength = 70
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%; margin-top: 3px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchNationality() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchNationality = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchNationality"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return alphabetOnly(event);")
            ctrl.MaxLength = 20
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Nationality")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;" & vbCrLf & "                                margin-top: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchNationalId() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtSearchNationalId = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSearchNationalId"
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            ctrl.MaxLength = 50
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "National ID")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 14%;" & vbCrLf & "                                margin-top: 3px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim item As New ListItem()
            item.Value = "OP"
            item.Text = "Out - Patient"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim item As New ListItem()
            item.Value = "IP"
            item.Text = "In - Patient"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlselOPIPFilter() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            Me.selOPIPFilter = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "selOPIPFilter"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim outPatientItem As ListItem = Me.__BuildControl__control3()
            Dim inPatientItem As ListItem
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(outPatientItem)
            inPatientItem = Me.__BuildControl__control4()
            parser.AddParsedSubObject(inPatientItem)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            item.Value = "10"
            item.Text = "10 Days"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim item As New ListItem()
            item.Value = "20"
            item.Text = "20 Days"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim item As New ListItem()
            item.Value = "30"
            item.Text = "1 Month"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim item As New ListItem()
            item.Value = "90"
            item.Text = "3 Months"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim item As New ListItem()
            item.Value = "180"
            item.Text = "6 Months"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim item As New ListItem()
            item.Value = "365"
            item.Text = "1 Year"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Text = "All"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlDays() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            Me.ddlDays = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "ddlDays"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:75px;margin-left: 2px;")
            Dim tenDaysItem As ListItem = Me.__BuildControl__control5()
            Dim twentyDaysItem, oneMonthItem, threeMonthsItem, sixMonthsItem, oneYearItem, allItem As ListItem
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(tenDaysItem)
            twentyDaysItem = Me.__BuildControl__control6()
            parser.AddParsedSubObject(twentyDaysItem)
            oneMonthItem = Me.__BuildControl__control7()
            parser.AddParsedSubObject(oneMonthItem)
            threeMonthsItem = Me.__BuildControl__control8()
            parser.AddParsedSubObject(threeMonthsItem)
            sixMonthsItem = Me.__BuildControl__control9()
            parser.AddParsedSubObject(sixMonthsItem)
            oneYearItem = Me.__BuildControl__control10()
            parser.AddParsedSubObject(oneYearItem)
            allItem = Me.__BuildControl__control11()
            parser.AddParsedSubObject(allItem)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlButton
            Dim ctrl As New HtmlButton()
            Me.btnSearch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 5px;" & vbCrLf & "                                width: 100px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "r")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Search [Alt+R]"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlButton
            Dim ctrl As New HtmlButton()
            Me.btnClear = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnClear"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 5px;" & vbCrLf & "                                width: 100px; font-size: 12px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "c")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Clear [Alt+C]"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim patientIdInput, nationalIdInput As HtmlInputText
            Dim opIpSelect, daysSelect As HtmlSelect
            Dim searchButton, clearButton As HtmlButton
            Dim mobileInput, fullNameInput, genderInput, ageInput As HtmlInputText
            Dim visitSearchDiv As HtmlGenericControl
            Dim dobInput, emailInput, nationalityInput As HtmlInputText
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div style=""width: 89.6%;float:left; padding: 6px;border: 1px solid gainsboro;height:66px;box-sizing: border-box;"" id=""divPatSearch"">" & vbCrLf & "                            "))
            patientIdInput = Me.__BuildControltxtSearchPatientID()
            parser.AddParsedSubObject(patientIdInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            mobileInput = Me.__BuildControltxtSearchMobile()
            parser.AddParsedSubObject(mobileInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            fullNameInput = Me.__BuildControltxtSearchFullName()
            parser.AddParsedSubObject(fullNameInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            genderInput = Me.__BuildControltxtSearchGender()
            parser.AddParsedSubObject(genderInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ageInput = Me.__BuildControltxtSearchAge()
            parser.AddParsedSubObject(ageInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            visitSearchDiv = Me.__BuildControldivChkBoxVisitWiseSearch()
            parser.AddParsedSubObject(visitSearchDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            dobInput = Me.__BuildControltxtSearchDOB()
            parser.AddParsedSubObject(dobInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            emailInput = Me.__BuildControltxtSearchEmail()
            parser.AddParsedSubObject(emailInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            nationalityInput = Me.__BuildControltxtSearchNationality()
            parser.AddParsedSubObject(nationalityInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            nationalIdInput = Me.__BuildControltxtSearchNationalId()
            parser.AddParsedSubObject(nationalIdInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            opIpSelect = Me.__BuildControlselOPIPFilter()
            parser.AddParsedSubObject(opIpSelect)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div id=""divdays"" style=""display: none;float: right;margin-top: 2px;"">" & vbCrLf & "                                <label>Last</label>"))
            daysSelect = Me.__BuildControlddlDays()
            parser.AddParsedSubObject(daysSelect)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8177, 64, True))
            searchButton = Me.__BuildControlbtnSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            clearButton = Me.__BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "UpdatePanel1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlAppSearch() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.AppSearch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "AppSearch"
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            panel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divLoadStatus"">" & vbCrLf & "                        Processing.. Please Wait...</div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.TemplateControl = Me
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Medium
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = ""
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRowNumber"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As Control)
            Dim rowNumberLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                             "))
            rowNumberLabel = Me.__BuildControl__control22()
            parser.AddParsedSubObject(rowNumberLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           " & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21), Nothing)
            field.HeaderText = "Sl#"
            Me.__BuildControl__control23(field.HeaderStyle)
            Me.__BuildControl__control24(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNo"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            <img id=""imgPatient"" class=""PLink"" style=""width: 20px;"" src='")
            ctrl.SetStaticString(1, "'" & vbCrLf & "                                                data-ptno='")
            ctrl.SetStaticString(2, "' />" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control28
            Return ctrl
        End Function

        Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("PTPHOTO").ToString() = "", "../Img/nophoto.png", Me.Eval("Photo") & Me.Eval("PTPHOTO")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPatientName"
            ctrl.CssClass = "spnPatientName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(Me.Eval("PtFullName"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(5, 4)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                             ")
            ctrl.SetStaticString(1, vbCrLf & "                                             ")
            ctrl.SetStaticString(2, " " & vbCrLf & "                                             ")
            ctrl.SetStaticString(3, " " & vbCrLf & "                                            <input type=""hidden"" id=""hdPtNo"" value='")
            ctrl.SetStaticString(4, "' />" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control30
            Return ctrl
        End Function

        Public Sub __DataBind__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("pttype") = "VI", "<img src='../Img/vip.png' alt='alert img' title='VIP Patient' style='padding: 0px;cursor: default;'>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(IIf(Me.Eval("pttype") = "VV", "<img src='../Img/vvip.png' alt='alert img' title='VVIP Patient' style='padding: 0px;cursor: default;'>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(IIf(Me.Eval("MLCPATIENT") = "Y", "<img src='../Img/mlc.png' alt='alert img' title='MLC Patient' style='padding: 0px;cursor: default;'>", ""), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As Control)
            Dim photoLiteral As DataBoundLiteralControl = Me.__BuildControl__control28()
            Dim nameLabel As Label
            Dim flagsLiteral As DataBoundLiteralControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(photoLiteral)
            nameLabel = Me.__BuildControl__control29()
            parser.AddParsedSubObject(nameLabel)
            flagsLiteral = Me.__BuildControl__control30()
            parser.AddParsedSubObject(flagsLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27), Nothing)
            field.HeaderText = "Patient Name"
            Me.__BuildControl__control31(field.HeaderStyle)
            Me.__BuildControl__control32(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtGender"
            field.HeaderText = "Gender"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtAge"
            field.HeaderText = "Age"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtDOB"
            field.HeaderText = "DOB"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtMobile"
            field.HeaderText = "Mobile No"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtEmail"
            field.HeaderText = "Email"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNationality"
            field.HeaderText = "Nationality"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNationalId"
            field.HeaderText = "National Id"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnArrived"
            ctrl.Value = "Emergency Visit"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
            Return ctrl
        End Function

        Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputButton = CType(sender, HtmlInputButton)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            CType(target, IAttributeAccessor).SetAttribute("data-ptno", Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "BtnPR"
            ctrl.Value = "Medical Record"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "View medical record")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
            Return ctrl
        End Function

        Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputButton = CType(sender, HtmlInputButton)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            CType(target, IAttributeAccessor).SetAttribute("data-ptno", Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As Control)
            Dim arrivedButton, recordButton As HtmlInputButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl("                                           " & vbCrLf & "                                            "))
            arrivedButton = Me.__BuildControl__control42()
            parser.AddParsedSubObject(arrivedButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            recordButton = Me.__BuildControl__control43()
            parser.AddParsedSubObject(recordButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control44(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control45(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control41), Nothing)
            field.ItemStyle.CssClass = "hiding"
            Me.__BuildControl__control44(field.HeaderStyle)
            Me.__BuildControl__control45(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As DataControlFieldCollection)
            Dim slNoField As TemplateField = Me.__BuildControl__control20()
            __ctrl.Add(slNoField)
            Dim nationalIdField As BoundField
            Dim actionField As TemplateField
            Dim patientIdField As BoundField = Me.__BuildControl__control25()
            __ctrl.Add(patientIdField)
            Dim patientNameField As TemplateField = Me.__BuildControl__control26()
            __ctrl.Add(patientNameField)
            Dim genderField As BoundField = Me.__BuildControl__control33()
            __ctrl.Add(genderField)
            Dim ageField As BoundField = Me.__BuildControl__control34()
            __ctrl.Add(ageField)
            Dim dobField As BoundField = Me.__BuildControl__control35()
            __ctrl.Add(dobField)
            Dim mobileField As BoundField = Me.__BuildControl__control36()
            __ctrl.Add(mobileField)
            Dim emailField As BoundField = Me.__BuildControl__control37()
            __ctrl.Add(emailField)
            Dim nationalityField As BoundField = Me.__BuildControl__control38()
            __ctrl.Add(nationalityField)
            nationalIdField = Me.__BuildControl__control39()
            __ctrl.Add(nationalIdField)
            actionField = Me.__BuildControl__control40()
            __ctrl.Add(actionField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdPatients() As GridView
            Dim grid As New GridView()
            Me.grdPatients = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdPatients"
            grid.CssClass = "CommonTable dataTable"
            grid.AllowSorting = True
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 4
            grid.AllowPaging = True
            grid.PageSize = 10
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            Me.__BuildControl__control14(grid.RowStyle)
            Me.__BuildControl__control15(grid.EmptyDataRowStyle)
            Me.__BuildControl__control16(grid.HeaderStyle)
            Me.__BuildControl__control17(grid.PagerSettings)
            Me.__BuildControl__control18(grid.PagerStyle)
            Me.__BuildControl__control19(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchListDiv() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.SearchListDiv = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "SearchListDiv"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; height: 400px;width:99%;float:left;")
            Dim grid As GridView
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div id=""divPatientGrid"" style=""width: 100%;" & vbCrLf & "                            height:auto; padding: 2px 0px 0px 0px;"">" & vbCrLf & "                            "))
            grid = Me.__BuildControlgrdPatients()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(ByVal __ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = ""
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control49(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRowNumber"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control53
            Return ctrl
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control52(ByVal __ctrl As Control)
            Dim rowNumberLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                             "))
            rowNumberLabel = Me.__BuildControl__control53()
            parser.AddParsedSubObject(rowNumberLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           " & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control54(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control55(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control52), Nothing)
            field.HeaderText = "Sl#"
            Me.__BuildControl__control54(field.HeaderStyle)
            Me.__BuildControl__control55(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNo"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            <img id=""imgPatient"" class=""PLink"" style=""width: 20px;"" src='")
            ctrl.SetStaticString(1, "'" & vbCrLf & "                                                data-ptno='")
            ctrl.SetStaticString(2, "' />" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control59
            Return ctrl
        End Function

        Public Sub __DataBind__control59(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("PatientPhoto").ToString() = "", "../Img/nophoto.png", Me.Eval("Photo") & Me.Eval("PatientPhoto")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPatientName"
            ctrl.CssClass = "spnPatientName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control60
            Return ctrl
        End Function

        Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(Me.Eval("sac_alias").ToString().Replace(".", "") & ". " & Me.Eval("PatientName"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, " " & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control61
            Return ctrl
        End Function

        Public Sub __DataBind__control61(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("MLCPATIENT") = "Y", "<img src='../Img/mlc.png' alt='alert img' title='MLC Patient' style='padding: 0px;cursor: default;'>", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As Control)
            Dim photoLiteral As DataBoundLiteralControl = Me.__BuildControl__control59()
            Dim nameLabel As Label
            Dim flagsLiteral As DataBoundLiteralControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(photoLiteral)
            nameLabel = Me.__BuildControl__control60()
            parser.AddParsedSubObject(nameLabel)
            flagsLiteral = Me.__BuildControl__control61()
            parser.AddParsedSubObject(flagsLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control62(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control63(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control58), Nothing)
            field.HeaderText = "Patient Name"
            Me.__BuildControl__control62(field.HeaderStyle)
            Me.__BuildControl__control63(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtGender"
            field.HeaderText = "Gender"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtAge"
            field.HeaderText = "Age"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtDOB"
            field.HeaderText = "DOB"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtMobile"
            field.HeaderText = "Mobile No"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtEmail"
            field.HeaderText = "Email"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNationality"
            field.HeaderText = "Nationality"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNationalId"
            field.HeaderText = "National Id"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As BoundField
            Dim field As New BoundField()
            field.DataField = "VisitDate"
            field.HeaderText = "Visit Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(6, 5)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            <input type=""button"" id=""btnOPConsult"" value=""OP Consultation"" class=""NewButton OPConsultBtn""" & vbCrLf & "                                                data-ptno='")
            ctrl.SetStaticString(1, "' data-visitno='")
            ctrl.SetStaticString(2, "' data-docode='")
            ctrl.SetStaticString(3, "'" & vbCrLf & "                                                data-visitdate='")
            ctrl.SetStaticString(4, "' data-cvslno='")
            ctrl.SetStaticString(5, "'" & vbCrLf & "                                                style=""display: block"" />                                                " & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control74
            Return ctrl
        End Function

        Public Sub __DataBind__control74(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Me.Eval("VisitSlno"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(Me.Eval("DoCode"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, Convert.ToString(Me.Eval("VisitDate").ToString().Split(" "c)(0), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, Convert.ToString(Me.Eval("CV_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control73(ByVal __ctrl As Control)
            Dim consultLiteral As DataBoundLiteralControl = Me.__BuildControl__control74()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(consultLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control75(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control76(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control73), Nothing)
            field.ItemStyle.CssClass = "hiding"
            Me.__BuildControl__control75(field.HeaderStyle)
            Me.__BuildControl__control76(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As DataControlFieldCollection)
            Dim slNoField As TemplateField = Me.__BuildControl__control51()
            __ctrl.Add(slNoField)
            Dim nationalIdField, visitDateField As BoundField
            Dim actionField As TemplateField
            Dim patientIdField As BoundField = Me.__BuildControl__control56()
            __ctrl.Add(patientIdField)
            Dim patientNameField As TemplateField = Me.__BuildControl__control57()
            __ctrl.Add(patientNameField)
            Dim genderField As BoundField = Me.__BuildControl__control64()
            __ctrl.Add(genderField)
            Dim ageField As BoundField = Me.__BuildControl__control65()
            __ctrl.Add(ageField)
            Dim dobField As BoundField = Me.__BuildControl__control66()
            __ctrl.Add(dobField)
            Dim mobileField As BoundField = Me.__BuildControl__control67()
            __ctrl.Add(mobileField)
            Dim emailField As BoundField = Me.__BuildControl__control68()
            __ctrl.Add(emailField)
            Dim nationalityField As BoundField = Me.__BuildControl__control69()
            __ctrl.Add(nationalityField)
            nationalIdField = Me.__BuildControl__control70()
            __ctrl.Add(nationalIdField)
            visitDateField = Me.__BuildControl__control71()
            __ctrl.Add(visitDateField)
            actionField = Me.__BuildControl__control72()
            __ctrl.Add(actionField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlGrdViewOPVisitSearch() As GridView
            Dim grid As New GridView()
            Me.GrdViewOPVisitSearch = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "GrdViewOPVisitSearch"
            grid.CssClass = "CommonTable dataTable"
            grid.AllowSorting = True
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 4
            grid.AllowPaging = True
            grid.PageSize = 10
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            Me.__BuildControl__control46(grid.RowStyle)
            Me.__BuildControl__control47(grid.HeaderStyle)
            Me.__BuildControl__control48(grid.PagerSettings)
            Me.__BuildControl__control49(grid.PagerStyle)
            Me.__BuildControl__control50(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control77(ByVal __ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control78(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = ""
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control79(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control80(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNo"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            <img id=""imgPatient"" class=""PLink"" style=""width: 20px;"" src='")
            ctrl.SetStaticString(1, "'" & vbCrLf & "                                                data-ptno='")
            ctrl.SetStaticString(2, "' />" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control85
            Return ctrl
        End Function

        Public Sub __DataBind__control85(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("PatientPhoto").ToString() = "", "../Img/nophoto.png", Me.Eval("Photo") & Me.Eval("PatientPhoto")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPatientName"
            ctrl.CssClass = "spnPatientName"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control86
            Return ctrl
        End Function

        Public Sub __DataBinding__control86(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(Me.Eval("sac_alias").ToString().Replace(".", "") & ". " & Me.Eval("PtFullName"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, " " & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control87
            Return ctrl
        End Function

        Public Sub __DataBind__control87(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("MLCPATIENT") = "Y", "<img src='../Img/mlc.png' alt='alert img' title='MLC Patient' style='padding: 0px;cursor: default;'>", ""), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control84(ByVal __ctrl As Control)
            Dim photoLiteral As DataBoundLiteralControl = Me.__BuildControl__control85()
            Dim nameLabel As Label
            Dim flagsLiteral As DataBoundLiteralControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(photoLiteral)
            nameLabel = Me.__BuildControl__control86()
            parser.AddParsedSubObject(nameLabel)
            flagsLiteral = Me.__BuildControl__control87()
            parser.AddParsedSubObject(flagsLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control88(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control89(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control83() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control84), Nothing)
            field.HeaderText = "Patient Name"
            Me.__BuildControl__control88(field.HeaderStyle)
            Me.__BuildControl__control89(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtGender"
            field.HeaderText = "Gender"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtAge"
            field.HeaderText = "Age"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control92() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtDOB"
            field.HeaderText = "DOB"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control93() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtMobile"
            field.HeaderText = "Mobile No"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtEmail"
            field.HeaderText = "Email"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control95() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNationality"
            field.HeaderText = "Nationality"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control96() As BoundField
            Dim field As New BoundField()
            field.DataField = "PtNationalId"
            field.HeaderText = "National Id"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control97() As BoundField
            Dim field As New BoundField()
            field.DataField = "AdmitDate"
            field.HeaderText = "Admit Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control100() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(7, 6)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                            <input type=""button"" id=""btnIPConsult"" value=""IP Consultation"" class=""NewButton IPConsultBtn""" & vbCrLf & "                                                data-ptno='")
            ctrl.SetStaticString(1, "' data-visitno='")
            ctrl.SetStaticString(2, "' data-docode='")
            ctrl.SetStaticString(3, "'" & vbCrLf & "                                                data-admitdate='")
            ctrl.SetStaticString(4, "' data-cvslno='")
            ctrl.SetStaticString(5, "'" & vbCrLf & "                                                data-trslno='")
            ctrl.SetStaticString(6, "' style=""display: block"" />                                                " & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control100
            Return ctrl
        End Function

        Public Sub __DataBind__control100(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(Me.Eval("PtNo"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Me.Eval("IpNo"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(Me.Eval("Docode"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, Convert.ToString(Me.Eval("AdmitDate").ToString().Split(" "c)(0), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, Convert.ToString(Me.Eval("CV_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(5, Convert.ToString(Me.Eval("TR_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control99(ByVal __ctrl As Control)
            Dim consultLiteral As DataBoundLiteralControl = Me.__BuildControl__control100()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(consultLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control101(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control102(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control98() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control99), Nothing)
            field.ItemStyle.CssClass = "hiding"
            Me.__BuildControl__control101(field.HeaderStyle)
            Me.__BuildControl__control102(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control81(ByVal __ctrl As DataControlFieldCollection)
            Dim patientIdField As BoundField = Me.__BuildControl__control82()
            __ctrl.Add(patientIdField)
            Dim admitDateField As BoundField
            Dim actionField As TemplateField
            Dim patientNameField As TemplateField = Me.__BuildControl__control83()
            __ctrl.Add(patientNameField)
            Dim genderField As BoundField = Me.__BuildControl__control90()
            __ctrl.Add(genderField)
            Dim ageField As BoundField = Me.__BuildControl__control91()
            __ctrl.Add(ageField)
            Dim dobField As BoundField = Me.__BuildControl__control92()
            __ctrl.Add(dobField)
            Dim mobileField As BoundField = Me.__BuildControl__control93()
            __ctrl.Add(mobileField)
            Dim emailField As BoundField = Me.__BuildControl__control94()
            __ctrl.Add(emailField)
            Dim nationalityField As BoundField = Me.__BuildControl__control95()
            __ctrl.Add(nationalityField)
            Dim nationalIdField As BoundField = Me.__BuildControl__control96()
            __ctrl.Add(nationalIdField)
            admitDateField = Me.__BuildControl__control97()
            __ctrl.Add(admitDateField)
            actionField = Me.__BuildControl__control98()
            __ctrl.Add(actionField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlGrdViewIPVisitSearch() As GridView
            Dim grid As New GridView()
            Me.GrdViewIPVisitSearch = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "GrdViewIPVisitSearch"
            grid.CssClass = "CommonTable dataTable"
            grid.AllowSorting = True
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 4
            grid.AllowPaging = True
            grid.PageSize = 10
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            Me.__BuildControl__control77(grid.RowStyle)
            Me.__BuildControl__control78(grid.HeaderStyle)
            Me.__BuildControl__control79(grid.PagerSettings)
            Me.__BuildControl__control80(grid.PagerStyle)
            Me.__BuildControl__control81(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchListByVisitDiv() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Me.SearchListByVisitDiv = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "SearchListByVisitDiv"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;padding-top:22px;width:99%;float:left;")
            Dim opGrid, ipGrid As GridView
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div id=""divPatientOPVisitList"">" & vbCrLf & "                            "))
            opGrid = Me.__BuildControlGrdViewOPVisitSearch()
            parser.AddParsedSubObject(opGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                        <div id=""divPatientIPVisitList"">" & vbCrLf & "                            "))
            ipGrid = Me.__BuildControlGrdViewIPVisitSearch()
            parser.AddParsedSubObject(ipGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As Control)
            Dim searchListDivCtrl, searchListByVisitDivCtrl As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            searchListDivCtrl = Me.__BuildControlSearchListDiv()
            parser.AddParsedSubObject(searchListDivCtrl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15447, 21, True))
            searchListByVisitDivCtrl = Me.__BuildControlSearchListByVisitDiv()
            parser.AddParsedSubObject(searchListByVisitDivCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control104() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnSearch"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control105() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnClear"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control103(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = Me.__BuildControl__control104()
            __ctrl.Add(searchTrigger)
            Dim clearTrigger As AsyncPostBackTrigger = Me.__BuildControl__control105()
            __ctrl.Add(clearTrigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
            ctrl.ID = "UpdatePanel2"
            Me.__BuildControl__control103(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim closeButtonDiv As HtmlGenericControl
            Dim ptCodeField As HiddenField
            Dim pageSizeField As HtmlInputHidden
            Dim appSearchDiv As HtmlGenericControl
            Dim loadMessage As UpdateProgress
            Dim resultsPanel As UpdatePanel
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3166, 127, True))
            closeButtonDiv = Me.__BuildControlDivRightCloseButton()
            parser.AddParsedSubObject(closeButtonDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ptCodeField = Me.__BuildControlhdnPtCode()
            parser.AddParsedSubObject(ptCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            pageSizeField = Me.__BuildControlhdnPageSize()
            parser.AddParsedSubObject(pageSizeField)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3763, 25, True))
            appSearchDiv = Me.__BuildControlAppSearch()
            parser.AddParsedSubObject(appSearchDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            loadMessage = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(loadMessage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divMessage"" class=""divLoadStatus"" style=""display: none"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
            resultsPanel = Me.__BuildControlUpdatePanel2()
            parser.AddParsedSubObject(resultsPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_patientsearch_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/EMR/DoctorHome.master"
            Me.InitializeCulture()
            Me.AddContentTemplate("Masterhead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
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
            Return 835014081
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
