' Builds and renders a master page shell: a head content slot, then one server form holding a
' header with a re-login strip, a dashboard update panel, a menu area, a main content slot, a
' footer and a hospital dropdown. FrameworkInitialize points the control at a shared string
' resource and then calls __BuildControlTree, which calls one builder per control. Each builder
' creates its control, stores it in the matching field and returns it, so the parent can add it in
' markup order. Static markup comes either from LiteralControl strings or from offset and length
' slices of that resource. Parts that contain server expressions use render delegates instead,
' which write text, session and application values, and children by index, so the order in which
' builders add children must match the indices that the render methods use.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class fa_fahome_master
    Inherits Global.FA_FAHome

    ''' <summary>
    ''' Template for the "Masterhead" slot; set through the property, or replaced from
    ''' ContentTemplates when the head placeholder is built.
    ''' </summary>
    Private __Template_Masterhead As ITemplate
    ''' <summary>
    ''' Template for the "DoctorContentPlaceHolder" slot, resolved the same way as the head template
    ''' when that placeholder is built.
    ''' </summary>
    Private __Template_DoctorContentPlaceHolder As ITemplate
    ''' <summary>
    ''' Shared by every instance in the application domain, so only the first constructed instance
    ''' calls ReadStringResource and all later instances reuse its result.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Resource read once and passed to SetStringResourcePointer in FrameworkInitialize; every
    ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString call in this class reads
    ''' slices of it.
    ''' </summary>
    Private Shared __stringResource As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' Gives the master its app-relative location, which the framework uses as the base when it
        ' resolves "~" and relative paths for server controls on this master.
        Me.AppRelativeVirtualPath = "~/FA/FAHome.master"
        ' The flag is set only after the read succeeds, so if ReadStringResource throws, the next
        ' instance tries the read again.
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            __initialized = True
        End If
        ' Registers the slot names so content pages' Content controls can be matched to them; the
        ' builders later look up ContentTemplates by the mixed-case IDs.
        ContentPlaceHolders.Add("masterhead")
        ContentPlaceHolders.Add("doctorcontentplaceholder")
    End Sub

    ''' <summary>
    ''' Single instance means the template's controls are created once per request, so the content
    ''' page can reference them directly as fields.
    ''' </summary>
    <TemplateContainer(GetType(MasterPage))>
    <TemplateInstance(System.Web.UI.TemplateInstance.Single)>
    Public Overridable Property Template_Masterhead As ITemplate
        Get
            Return __Template_Masterhead
        End Get
        Set(value As ITemplate)
            __Template_Masterhead = value
        End Set
    End Property

    ''' <summary>
    ''' Same metadata as the head template: the controls are created once per request, with
    ''' MasterPage as the naming container type.
    ''' </summary>
    <TemplateInstance(System.Web.UI.TemplateInstance.Single)>
    <TemplateContainer(GetType(MasterPage))>
    Public Overridable Property Template_DoctorContentPlaceHolder As ITemplate
        Get
            Return __Template_DoctorContentPlaceHolder
        End Get
        Set(value As ITemplate)
            __Template_DoctorContentPlaceHolder = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the head slot, stores it in Masterhead and fills it with the content page's template
    ''' or, if there is none, a whitespace literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMasterhead() As ContentPlaceHolder
        Dim placeHolder As New ContentPlaceHolder()
        Masterhead = placeHolder
        placeHolder.ID = "Masterhead"
        ' Cases: with no ContentTemplates, a template assigned through the property is kept; with
        ' ContentTemplates but no "Masterhead" key, the cast yields Nothing, which overwrites the
        ' field and falls through to the default content.
        If ContentTemplates IsNot Nothing Then
            __Template_Masterhead = CType(ContentTemplates("Masterhead"), ITemplate)
        End If
        If __Template_Masterhead IsNot Nothing Then
            InstantiateInContentPlaceHolder(placeHolder, __Template_Masterhead)
        Else
            Dim parser As IParserAccessor = placeHolder
            ' Default content when no page supplies this slot: only a line break and indentation,
            ' so the head placeholder renders as plain whitespace.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        End If
        Return placeHolder
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager_Master1() As ScriptManager
        ' The UpdatePanel inside DivDashBoardInfo needs a ScriptManager on the page; form1 adds
        ' this one as its first child, before that panel.
        Dim manager As New ScriptManager()
        ScriptManager_Master1 = manager
        manager.ID = "ScriptManager_Master1"
        Return manager
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblUserName() As Label
        Dim userLabel As New Label()
        lblUserName = userLabel
        ' The theme skin is applied first, so any property set on the label afterwards overrides
        ' the skinned value.
        userLabel.ApplyStyleSheetSkin(Me.Page)
        userLabel.ID = "lblUserName"
        Return userLabel
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPassword() As HtmlInputPassword
        Dim passwordInput As New HtmlInputPassword()
        txtPassword = passwordInput
        ' Forces the rendered type attribute explicitly; the ID is assigned after the attribute.
        CType(passwordInput, IAttributeAccessor).SetAttribute("type", "password")
        passwordInput.ID = "txtPassword"
        Return passwordInput
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnContinue() As HtmlButton
        Dim button As New HtmlButton()
        btnContinue = button
        button.ID = "btnContinue"
        Dim parser As IParserAccessor = button
        ' The button's only content is this text literal, rendered between its opening and closing
        ' tags.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Continue"))
        Return button
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnIdleTime() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnIdleTime = hidden
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnIdleTime"
        ' An explicit empty value, as also given to hidHideHome and hdnMISPage; hdnPageAutoRefresh
        ' and hdnCentralHosp get no value here.
        hidden.Value = ""
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidHideHome() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidHideHome = hidden
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidHideHome"
        hidden.Value = ""
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPageAutoRefresh() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnPageAutoRefresh = hidden
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPageAutoRefresh"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCentralHosp() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnCentralHosp = hidden
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnCentralHosp"
        Return hidden
    End Function

    ''' <summary>
    ''' Builds the hospital-name h1; its styling comes from inline attributes and its text from a
    ''' literal child.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblHospital() As HtmlGenericControl
        Dim heading As New HtmlGenericControl("h1")
        lblHospital = heading
        CType(heading, IAttributeAccessor).SetAttribute("class", "HospName")
        heading.ID = "lblHospital"
        CType(heading, IAttributeAccessor).SetAttribute("style", "margin-left: 10px;")
        Dim parser As IParserAccessor = heading
        ' Default text of the heading. It shows unless other code replaces the heading's children
        ' or its inner text.
        parser.AddParsedSubObject(New LiteralControl("Hospital Name"))
        Return heading
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblHospitalAddress() As HtmlGenericControl
        Dim heading As New HtmlGenericControl("h2")
        lblHospitalAddress = heading
        CType(heading, IAttributeAccessor).SetAttribute("class", "HospAddress")
        heading.ID = "lblHospitalAddress"
        ' Visible is set to True explicitly; it is also the default, so the heading renders unless
        ' code elsewhere turns it off.
        heading.Visible = True
        CType(heading, IAttributeAccessor).SetAttribute("style", "margin-left: 10px; margin-top: -13px;")
        Dim parser As IParserAccessor = heading
        parser.AddParsedSubObject(New LiteralControl("Address, City, State. 55501234"))
        Return heading
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblModuleTitle() As HtmlGenericControl
        Dim heading As New HtmlGenericControl("h1")
        lblModuleTitle = heading
        heading.ID = "lblModuleTitle"
        CType(heading, IAttributeAccessor).SetAttribute("class", "ModuleName")
        ' Inline style overrides the ModuleName class for these properties; text-transform makes
        ' the literal below display in upper case.
        CType(heading, IAttributeAccessor).SetAttribute("style", "margin-left: 9px; font-size: 28px; margin-top: -14px; text-transform: uppercase; color: rgb(5, 148, 204); text-shadow: 2px 3px 4px rgb(255, 255, 255);")
        Dim parser As IParserAccessor = heading
        parser.AddParsedSubObject(New LiteralControl("Finance Interface"))
        Return heading
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlliOpList() As HtmlGenericControl
        Dim listItem As New HtmlGenericControl("li")
        liOpList = listItem
        listItem.ID = "liOpList"
        ' Visible False on a server control suppresses its output entirely, so this li and its
        ' anchor are absent from the HTML unless code sets Visible to True.
        listItem.Visible = False
        Dim parser As IParserAccessor = listItem
        ' The anchor is raw HTML inside a literal, so its id is sent unchanged and is not a server
        ' control.
        parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuOutPatient"">Top Menu</a>"))
        Return listItem
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivTopHeader() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        DivTopHeader = div
        div.ID = "DivTopHeader"
        CType(div, IAttributeAccessor).SetAttribute("class", "TopHeader")
        Dim parser As IParserAccessor = div
        ' Resource slices are contiguous: this one covers 0 to 392, the next starts at 392 and
        ' ends at 392+264=656, then 656+450=1106. Changing one length means shifting every later
        ' offset.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 392, True))
        ' Children are appended in document order, so the label sits between the first and second
        ' resource slices.
        Dim userLabel As Label = __BuildControllblUserName()
        parser.AddParsedSubObject(userLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(392, 264, True))
        Dim passwordInput As HtmlInputPassword = __BuildControltxtPassword()
        parser.AddParsedSubObject(passwordInput)
        ' The markup between these controls is split across literals and resource slices: this
        ' literal closes a cell and row that a resource slice opened, and the next ones continue
        ' that table.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td colspan=""2"">" & vbCrLf & "                            "))
        Dim continueButton As HtmlButton = __BuildControlbtnContinue()
        parser.AddParsedSubObject(continueButton)
        ' Slice 656 to 1106 sits between the Continue button and the first hidden field of the
        ' header.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(656, 450, True))
        Dim idleTime As HtmlInputHidden = __BuildControlhdnIdleTime()
        parser.AddParsedSubObject(idleTime)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim hideHome As HtmlInputHidden = __BuildControlhidHideHome()
        parser.AddParsedSubObject(hideHome)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim pageAutoRefresh As HtmlInputHidden = __BuildControlhdnPageAutoRefresh()
        parser.AddParsedSubObject(pageAutoRefresh)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim centralHosp As HtmlInputHidden = __BuildControlhdnCentralHosp()
        parser.AddParsedSubObject(centralHosp)
        ' Slice 1106 to 1382 precedes the hospital headings; 1382+398=1780 is where the
        ' update-panel render method picks the resource up again.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1106, 276, True))
        Dim hospital As HtmlGenericControl = __BuildControllblHospital()
        parser.AddParsedSubObject(hospital)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hospitalAddress As HtmlGenericControl = __BuildControllblHospitalAddress()
        parser.AddParsedSubObject(hospitalAddress)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim moduleTitle As HtmlGenericControl = __BuildControllblModuleTitle()
        parser.AddParsedSubObject(moduleTitle)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1382, 398, True))
        Dim opList As HtmlGenericControl = __BuildControlliOpList()
        parser.AddParsedSubObject(opList)
        ' Closes the ul and the inner div that earlier resource slices opened, ending the header's
        ' HTML.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        " & vbCrLf & "                </ul>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        Return div
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnEnableStopconsult() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnEnableStopconsult = hidden
        ' Ties the control to this master as its template control, because it is built inside the
        ' update panel's template container rather than directly under the master.
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnEnableStopconsult"
        ' Starts with the value "C" on every fresh render; a posted-back value can replace it
        ' during postback processing.
        hidden.Value = "C"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivHomeMenu() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divHomeMenu = div
        div.TemplateControl = Me
        div.ID = "divHomeMenu"
        Dim parser As IParserAccessor = div
        ' The image path is raw HTML, so the browser resolves "../img/" against the requesting
        ' page's URL and not against this master's folder.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <img src=""../img/CommonMenuSeletorWhite.png"" style=""vertical-align: middle; height: 20px; padding-right: 5px;"">Menu" & vbCrLf & "                    "))
        Return div
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnRefStatus() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnRefStatus = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnRefStatus"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocCode() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnDocCode = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnDocCode"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocCodeTemp() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnDocCodeTemp = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnDocCodeTemp"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnNSCode() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnNSCode = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnNSCode"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnOPIP() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnOPIP = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnOPIP"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocName() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnDocName = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnDocName"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnMISPage() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnMISPage = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnMISPage"
        hidden.Value = ""
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnAutoRefresh() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnAutoRefresh = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnAutoRefresh"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivReportMenuSelector() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divReportMenuSelector = div
        div.TemplateControl = Me
        div.ID = "divReportMenuSelector"
        ' Rendered with several classes: CommonMenuSelector, LGBorder, LGShadow and ac-container.
        CType(div, IAttributeAccessor).SetAttribute("class", "CommonMenuSelector LGBorder LGShadow ac-container")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Menu area" & vbCrLf & "                    "))
        Return div
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlUpdatepanelContent(__ctrl As Control)
        ' The order of the additions fixes the child indices that __RenderUpdatepanelContent uses:
        ' 0 hdnEnableStopconsult, 1 divHomeMenu, 2 to 9 the hidden fields in this order, 10
        ' divReportMenuSelector. No literals are added, so the indices stay contiguous.
        Dim enableStopconsult As HtmlInputHidden = __BuildControlhdnEnableStopconsult()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(enableStopconsult)
        Dim homeMenu As HtmlGenericControl = __BuildControldivHomeMenu()
        parser.AddParsedSubObject(homeMenu)
        Dim refStatus As HtmlInputHidden = __BuildControlhdnRefStatus()
        parser.AddParsedSubObject(refStatus)
        Dim docCode As HtmlInputHidden = __BuildControlhdnDocCode()
        parser.AddParsedSubObject(docCode)
        Dim docCodeTemp As HtmlInputHidden = __BuildControlhdnDocCodeTemp()
        parser.AddParsedSubObject(docCodeTemp)
        Dim nsCode As HtmlInputHidden = __BuildControlhdnNSCode()
        parser.AddParsedSubObject(nsCode)
        Dim opIp As HtmlInputHidden = __BuildControlhdnOPIP()
        parser.AddParsedSubObject(opIp)
        Dim docName As HtmlInputHidden = __BuildControlhdnDocName()
        parser.AddParsedSubObject(docName)
        Dim misPage As HtmlInputHidden = __BuildControlhdnMISPage()
        parser.AddParsedSubObject(misPage)
        Dim autoRefresh As HtmlInputHidden = __BuildControlhdnAutoRefresh()
        parser.AddParsedSubObject(autoRefresh)
        Dim reportMenuSelector As HtmlGenericControl = __BuildControldivReportMenuSelector()
        parser.AddParsedSubObject(reportMenuSelector)
        ' With the delegate set, the container's default child rendering is replaced by
        ' __RenderUpdatepanelContent, which writes the text between the children itself.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderUpdatepanelContent))
    End Sub

    ''' <summary>
    ''' Writes the update panel's content. It interleaves resource slices, literal text and session
    ''' values with the eleven children, which it reaches by fixed index; any child added or removed
    ''' in the builder shifts these indices.
    ''' </summary>
    Private Sub __RenderUpdatepanelContent(__w As HtmlTextWriter, parameterContainer As Control)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(1).RenderControl(__w)
        ' Resource slices continue from the header's chain: 1780 to 2145, then 2145+675=2820,
        ' 2820+394=3214, 3214+1008=4222.
        Me.WriteUTF8ResourceString(__w, 1780, 365, True)
        parameterContainer.Controls(2).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 2145, 675, True)
        ' Shows UserRealName when its trimmed text is non-empty, otherwise UserName. IIf evaluates
        ' both arms before it chooses. The result is title-cased and then HTML-encoded.
        __w.Write(HttpUtility.HtmlEncode(StrConv(CStr(IIf(Session("UserRealName").ToString().Trim().Length > 0, Session("UserRealName"), Session("UserName"))), VbStrConv.ProperCase)))
        __w.Write("</span><br />" & vbCrLf & "                                <span class=""TextNormal"">" & vbCrLf & "                                    ")
        ' The designation is title-cased and then HTML-encoded; for example "ward NURSE" becomes
        ' "Ward Nurse".
        __w.Write(HttpUtility.HtmlEncode(StrConv(CStr(Session("Designation")), VbStrConv.ProperCase)))
        Me.WriteUTF8ResourceString(__w, 2820, 394, True)
        ' Same display-name choice as above, written a second time inside the user-menu markup.
        __w.Write(HttpUtility.HtmlEncode(StrConv(CStr(IIf(Session("UserRealName").ToString().Trim().Length > 0, Session("UserRealName"), Session("UserName"))), VbStrConv.ProperCase)))
        __w.Write(vbCrLf & "                            <img src=""../Img/down.png"" id=""SignOutArrow"" title=""User Menu"" style=""/*margin: -3px; margin-left: -24px; */padding: 2px;"" />" & vbCrLf & "                        </span>" & vbCrLf & "                        ")
        ' Indices 3 to 9 are the seven hidden fields, from hdnDocCode through hdnAutoRefresh, each
        ' separated by indentation.
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""DivServerTime"">" & vbCrLf & "                        <span id=""spnServerDate"" class=""ServerDate"">" & vbCrLf & "                            ")
        ' Day number, full weekday name, abbreviated month and four-digit year; the invariant
        ' culture keeps the names in English whatever the thread culture is.
        __w.Write(DateTime.Today.ToString("dd dddd, MMM yyyy", System.Globalization.CultureInfo.InvariantCulture))
        __w.Write("</span>" & vbCrLf & "                        <span id=""spnServerTime"" class=""ServerTime"">" & vbCrLf & "                            ")
        ' Server clock at render time in 12-hour form with AM/PM; it is written again each time
        ' this panel renders.
        __w.Write(DateTime.Now.ToString("hh:mm tt", System.Globalization.CultureInfo.InvariantCulture))
        Me.WriteUTF8ResourceString(__w, 3214, 1008, True)
        ' Index 10 is divReportMenuSelector, the last child the builder added.
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatepanel_Master1() As UpdatePanel
        Dim panel As New UpdatePanel()
        Updatepanel_Master1 = panel
        ' CompiledTemplateBuilder wraps __BuildControlUpdatepanelContent; the panel calls it with
        ' its content container when it instantiates the template, and that is when the children
        ' and the render delegate are attached.
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlUpdatepanelContent))
        panel.ID = "Updatepanel_Master1"
        Return panel
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivDashBoardInfo() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        DivDashBoardInfo = div
        div.ID = "DivDashBoardInfo"
        CType(div, IAttributeAccessor).SetAttribute("class", "LGShadow")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim panel As UpdatePanel = __BuildControlUpdatepanel_Master1()
        parser.AddParsedSubObject(panel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            " & vbCrLf & "        "))
        Return div
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivRights() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        DivRights = div
        div.ID = "DivRights"
        ' Hidden with display none but still rendered, so client script can reveal the message
        ' without a postback.
        CType(div, IAttributeAccessor).SetAttribute("style", "display: none; position: absolute; left: 20%; top: 20%; padding: 5px 5px; border: 1px solid rgb(173, 155, 155); background-color: rgb(225, 240, 253); color: red; font-weight: bold; font-size: 14px;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            There is no menu available for you. You have no rights !" & vbCrLf & "        "))
        Return div
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnCommonProc() As HtmlButton
        Dim button As New HtmlButton()
        btnCommonProc = button
        button.ID = "btnCommonProc"
        ' Rendered but hidden, and it sits inside the CallingPage div, which is also hidden.
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return button
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlmenuContainer() As HtmlGenericControl
        Dim section As New HtmlGenericControl("section")
        menuContainer = section
        CType(section, IAttributeAccessor).SetAttribute("class", "ac-container")
        section.ID = "menuContainer"
        CType(section, IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
        Dim parser As IParserAccessor = section
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return section
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLeftMenu() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLeftMenu = div
        div.ID = "divLeftMenu"
        ' Written as a plain data attribute on the rendered div; no server code here reads it.
        CType(div, IAttributeAccessor).SetAttribute("data-out", "0")
        CType(div, IAttributeAccessor).SetAttribute("style", "width: 20%; float: left")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim container As HtmlGenericControl = __BuildControlmenuContainer()
        parser.AddParsedSubObject(container)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Return div
    End Function

    ''' <summary>
    ''' Creates the main content slot, resolving its template with the same rules as the head slot:
    ''' ContentTemplates wins when present, even if it lacks the key.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDoctorContentPlaceHolder() As ContentPlaceHolder
        Dim placeHolder As New ContentPlaceHolder()
        DoctorContentPlaceHolder = placeHolder
        placeHolder.ID = "DoctorContentPlaceHolder"
        If ContentTemplates IsNot Nothing Then
            ' When ContentTemplates exists but has no "DoctorContentPlaceHolder" entry, this sets
            ' the field to Nothing and the default whitespace is used.
            __Template_DoctorContentPlaceHolder = CType(ContentTemplates("DoctorContentPlaceHolder"), ITemplate)
        End If
        If __Template_DoctorContentPlaceHolder IsNot Nothing Then
            InstantiateInContentPlaceHolder(placeHolder, __Template_DoctorContentPlaceHolder)
        Else
            Dim parser As IParserAccessor = placeHolder
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End If
        Return placeHolder
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnDynamicPageMaster() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnDynamicPageMaster = button
        ' Sets the type attribute explicitly before the ID and the inline style that hides it.
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnDynamicPageMaster"
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none")
        Return button
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlFooterDiv() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        FooterDiv = div
        div.ID = "FooterDiv"
        ' FooterDiv gets no child controls; its whole inner content comes from __RenderFooterDiv.
        div.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderFooterDiv))
        Return div
    End Function

    Private Sub __RenderFooterDiv(__w As HtmlTextWriter, parameterContainer As Control)
        __w.Write(vbCrLf & "            <p>" & vbCrLf & "                Sysatro EMR, Version" & vbCrLf & "            ")
        ' Inserts whatever string Global.AssemblyInfo.GetVersionNumber returns after the "Version"
        ' label.
        __w.Write(Global.AssemblyInfo.GetVersionNumber())
        __w.Write(vbCrLf & "            | Copyright © Cylaza InfoSolutions Pvt. Ltd. India 2016 &nbsp;&nbsp;<span>Session" & vbCrLf & "                Counter :" & vbCrLf & "                ")
        ' The application value is written in its string form; a missing entry writes nothing.
        __w.Write(Application("UserCount"))
        __w.Write("</span> &nbsp;&nbsp;" & vbCrLf & "            </p>" & vbCrLf & "        ")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSelectItem() As ListItem
        Dim item As New ListItem()
        ' Only Text is set, so ListItem.Value falls back to the text and this option posts
        ' "--Select--".
        item.Text = "--Select--"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlDdlHospitalItems(__ctrl As ListItemCollection)
        Dim item As ListItem = __BuildControlSelectItem()
        __ctrl.Add(item)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDdlHospital() As DropDownList
        Dim dropDown As New DropDownList()
        DdlHospital = dropDown
        dropDown.ApplyStyleSheetSkin(Me.Page)
        dropDown.ID = "DdlHospital"
        CType(dropDown, IAttributeAccessor).SetAttribute("class", "chooseCombo")
        ' The default item is added after the skin and attributes, so the list starts with exactly
        ' one option.
        __BuildControlDdlHospitalItems(dropDown.Items)
        Return dropDown
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        ' Builds the single server form. Children are added in markup order: script manager,
        ' header, dashboard, rights notice, dialog host, menu, content slot, dynamic-page button,
        ' footer and hospital list.
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim manager As ScriptManager = __BuildControlScriptManager_Master1()
        parser.AddParsedSubObject(manager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim topHeader As HtmlGenericControl = __BuildControlDivTopHeader()
        parser.AddParsedSubObject(topHeader)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim dashBoardInfo As HtmlGenericControl = __BuildControlDivDashBoardInfo()
        parser.AddParsedSubObject(dashBoardInfo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim rights As HtmlGenericControl = __BuildControlDivRights()
        parser.AddParsedSubObject(rights)
        ' This literal opens the CallingPage div; the literal after btnCommonProc closes it, so
        ' the button ends up inside the hidden dialog host.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <!--For Calling Other Pages in Dialog Box-->" & vbCrLf & "        <div id=""CallingPage"" style=""display: none"">" & vbCrLf & "            <iframe id=""CallingPageDiv"" style=""width: 700px; height: 600px; border: 0px; display: none""></iframe>" & vbCrLf & "            "))
        Dim commonProc As HtmlButton = __BuildControlbtnCommonProc()
        parser.AddParsedSubObject(commonProc)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <iframe id=""ReportViewIF"" style=""width: 700px; height: 600px; border: 0px; display: none""></iframe>" & vbCrLf & "        <input id=""hidoutCode"" type=""hidden"" />" & vbCrLf & "        "))
        Dim leftMenu As HtmlGenericControl = __BuildControldivLeftMenu()
        parser.AddParsedSubObject(leftMenu)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim doctorContent As ContentPlaceHolder = __BuildControlDoctorContentPlaceHolder()
        parser.AddParsedSubObject(doctorContent)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <iframe id=""iframeForDynamicPage"" style=""display: none; width: 100%; height: 600px;""></iframe>" & vbCrLf & "        "))
        Dim dynamicPage As HtmlInputButton = __BuildControlbtnDynamicPageMaster()
        parser.AddParsedSubObject(dynamicPage)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim footer As HtmlGenericControl = __BuildControlFooterDiv()
        parser.AddParsedSubObject(footer)
        ' Slice 4222 to 4554 (3214+1008=4222) wraps the hospital dropdown together with the
        ' literal that follows it.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4222, 332, True))
        Dim hospitalList As DropDownList = __BuildControlDdlHospital()
        parser.AddParsedSubObject(hospitalList)
        ' Closes the cell, row and table that the preceding resource slice opened around
        ' DdlHospital, then adds the hidden message div.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "            <div id=""divMsg"" class=""Error"" style=""display: none; color: rgb(255, 255, 255); padding: 3px;"">" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    "))
        Return form
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(__ctrl As fa_fahome_master)
        Dim head As ContentPlaceHolder = __BuildControlMasterhead()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(head)
        Dim form As HtmlForm = __BuildControlform1()
        parser.AddParsedSubObject(form)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderPage))
    End Sub

    ''' <summary>
    ''' Writes the whole document around the two children. Resource slices chain from 4554
    ''' (4554+844=5398, 5398+14577=19975, and so on up to 24228+8293=32521), with session values
    ''' spliced between them.
    ''' </summary>
    Private Sub __RenderPage(__w As HtmlTextWriter, parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 4554, 844, True)
        ' Session HoCode is written between two resource slices, with the same value written again
        ' after the next slice.
        __w.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 5398, 14577, True)
        __w.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 19975, 3043, True)
        __w.Write(Session("UserCode"))
        Me.WriteUTF8ResourceString(__w, 23018, 420, True)
        ' JavaScriptStringEncode escapes quotes and backslashes so the value stays inside the
        ' single-quoted script literal being built; for example, a'b becomes a\'b.
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("UserCode"))))
        ' The leading quote closes the literal opened in the preceding slice; the text then joins
        ' client variables into a query string and reopens a quote for the user name.
        __w.Write("' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("UserName"))))
        Me.WriteUTF8ResourceString(__w, 23438, 452, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("UserCode"))))
        __w.Write("' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("UserName"))))
        ' Only this variant of the query string adds an MHCode parameter, taken from the encoded
        ' session HoCode.
        __w.Write("' + '&MHCode=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("HoCode"))))
        Me.WriteUTF8ResourceString(__w, 23890, 338, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("UserCode"))))
        __w.Write("' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(CStr(Session("UserName"))))
        Me.WriteUTF8ResourceString(__w, 24228, 8293, True)
        ' The head slot is rendered after the final script slice and just before the head element
        ' is closed.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</head>" & vbCrLf & "<body id='FullPage'>" & vbCrLf & "    ")
        ' The form, index 1, holds everything visible in the body.
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "    " & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
    End Sub

End Class
End Namespace
