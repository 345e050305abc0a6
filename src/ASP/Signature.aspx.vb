' Builds the server control tree for a signature settings page on top of the EMR_Signature base
' class: a head with a title and four stylesheets, then a form with a script manager, a progress
' indicator and two update panels. FrameworkInitialize drives the build: it first points the page
' at a shared string resource, which the literal-writing calls slice by offset and length, then
' calls __BuildControlTree, which descends through one builder method per control. Each builder
' stores its control in an inherited field, so the base class works on the same instances that get
' rendered. The first panel holds the doctor name, signature path, password and image-upload
' controls. The second holds the old, new and confirm password fields and hidden state fields.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class for the EMR/Signature.aspx path; implementing IRequiresSessionState makes ASP.NET
    ''' load session state for the request, which __Render__control2 depends on when it writes
    ''' Session values.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_signature_aspx
        Inherits Global.EMR_Signature
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared across every instance of the page, so only the first construction in the
        ''' application domain reads the string resource and wraps the file dependencies; later
        ''' instances reuse both.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource; every CreateResourceBasedLiteralControl and
        ''' WriteUTF8ResourceString call reads a slice of it, once FrameworkInitialize has installed
        ''' it with SetStringResourcePointer.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup and code-behind paths, registered on each request in
        ''' FrameworkInitialize so that a change to either file invalidates the page.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, before the one-time block, because the base page resolves
            ' relative URLs such as the "../css" links against this path.
            Me.AppRelativeVirtualPath = "~/EMR/Signature.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' A size of 1 gives two elements in Visual Basic, one for each path below.
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/Signature.aspx"
                dependencies(1) = "~/EMR/Signature.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds and applies to the current request, so every
            ' construction raises the limit to 30,000,000 seconds.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False stops the base page from wiring handlers such as Page_Load by name, so
        ''' EMR_Signature must attach its page and control events itself, for example with Handles
        ''' clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            ' The title text becomes a literal child of the HtmlTitle, so it renders between the
            ' title tags rather than through the Text property.
            parser.AddParsedSubObject(New LiteralControl("Signature Settings"))
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            ' HtmlLink has no Rel property, so rel is set through the attribute accessor, which
            ' writes it out as a plain attribute.
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            ' Attribute names and values are copied as given, so this link renders
            ' rel="Stylesheet" with a capital S, unlike the other three.
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "Stylesheet")
            link.Href = "../jqueryui/css/jquery.Jcrop.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim link1, link2, link3, link4 As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            link1 = __BuildControl__control4()
            parser.AddParsedSubObject(link1)
            link2 = __BuildControl__control5()
            parser.AddParsedSubObject(link2)
            link3 = __BuildControl__control6()
            parser.AddParsedSubObject(link3)
            link4 = __BuildControl__control7()
            parser.AddParsedSubObject(link4)
            ' Replaces the head's normal child rendering with __Render__control2, which renders
            ' the five children by position and writes resource text and session values after
            ' them.
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        ''' <summary>
        ''' Renders Controls(0) to Controls(4), the title and the four links in the order
        ''' __BuildControl__control2 added them; adding, removing or reordering a head child means
        ''' changing these indexes too, or a control is skipped or an index fails.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' The three resource slices sit back to back: 0 plus 4744 gives 4744, 4744 plus 4196
            ' gives 8940, and 8940 plus 5433 gives 14373, which is where the form body's first
            ' slice starts.
            Me.WriteUTF8ResourceString(__w, 0, 4744, True)
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 4744, 4196, True)
            __w.Write(Session("UserCode"))
            Me.WriteUTF8ResourceString(__w, 8940, 5433, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ' Stores the manager in the inherited field first, so the base class can reach it;
            ' UpdatePanel and UpdateProgress on this page require exactly one ScriptManager on the
            ' form.
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress1 = progress
            ' The template is wrapped in a CompiledTemplateBuilder, so the literal is built when
            ' the UpdateProgress instantiates its template, not here.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctorName() As HtmlInputText
            Dim input As New HtmlInputText()
            txtDoctorName = input
            ' Setting TemplateControl ties the input to this page, so relative paths and event
            ' binding resolve against it even before it enters the tree.
            input.TemplateControl = Me
            input.ID = "txtDoctorName"
            ' Marks the field with the Mandatory CSS class; autocomplete off on the next lines
            ' stops the browser from offering saved entries.
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 70%")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "1")
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSigpath() As HtmlInputText
            Dim input As New HtmlInputText()
            txtSigpath = input
            input.TemplateControl = Me
            input.ID = "txtSigpath"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 70%")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "2")
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPass() As HtmlInputPassword
            Dim input As New HtmlInputPassword()
            txtPass = input
            input.TemplateControl = Me
            input.ID = "txtPass"
            ' The type is also written as an attribute, which duplicates what HtmlInputPassword
            ' renders anyway.
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "password")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 50%")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "4")
            DirectCast(input, IAttributeAccessor).SetAttribute("onblur", "return checkPassword()")
            ' With the minimum of 8 stated in the label below, the browser accepts passwords of 8
            ' to 15 characters.
            input.MaxLength = 15
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblerrorPassword() As Label
            Dim errorLabel As New Label()
            lblerrorPassword = errorLabel
            errorLabel.TemplateControl = Me
            ' Applies the page theme's skin for Label before ID, Text and ForeColor are set, so
            ' the values set here win over the skin.
            errorLabel.ApplyStyleSheetSkin(Me)
            errorLabel.ID = "lblerrorPassword"
            errorLabel.Text = "Password must contain minimum 8 characters with 1 uppercase alphabet, 1 lowercase alphabet, 1 number and 1 special character "
            errorLabel.ForeColor = System.Drawing.Color.Red
            Return errorLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtConPass() As HtmlInputPassword
            Dim input As New HtmlInputPassword()
            txtConPass = input
            input.TemplateControl = Me
            input.ID = "txtConPass"
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "password")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 50%")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "6")
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            input.MaxLength = 15
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgUpload() As HtmlImage
            Dim image As New HtmlImage()
            imgUpload = image
            image.TemplateControl = Me
            ' An empty Src renders the image with no picture until the base class or client script
            ' fills in a source.
            image.Src = ""
            image.ID = "imgUpload"
            Return image
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblIndication() As HtmlGenericControl
            Dim indication As New HtmlGenericControl("label")
            lblIndication = indication
            indication.TemplateControl = Me
            indication.ID = "lblIndication"
            DirectCast(indication, IAttributeAccessor).SetAttribute("style", "color: rgb(243, 121, 9);margin-left: 10px;")
            Dim parser As IParserAccessor = indication
            ' The hint text is a literal child of the label element, so it renders inside it with
            ' the orange inline style.
            parser.AddParsedSubObject(New LiteralControl("Maximum File Size 280 x 80"))
            Return indication
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim saveButton As New Button()
            btSave = saveButton
            saveButton.TemplateControl = Me
            saveButton.ApplyStyleSheetSkin(Me)
            saveButton.ID = "btSave"
            saveButton.CssClass = "NewButton"
            saveButton.Text = "Save [Alt+S]"
            ' accesskey "s" gives the button's Alt+S shortcut named in its text; btnClose uses "o"
            ' for Alt+O the same way.
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("accesskey", "s")
            Return saveButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClose() As Button
            Dim closeButton As New Button()
            btnClose = closeButton
            closeButton.TemplateControl = Me
            closeButton.ApplyStyleSheetSkin(Me)
            closeButton.ID = "btnClose"
            closeButton.CssClass = "NewButton"
            closeButton.Text = "Close [Alt+O]"
            DirectCast(closeButton, IAttributeAccessor).SetAttribute("accesskey", "o")
            Return closeButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlFileUpload1() As FileUpload
            Dim upload As New FileUpload()
            FileUpload1 = upload
            upload.TemplateControl = Me
            upload.ApplyStyleSheetSkin(Me)
            upload.ID = "FileUpload1"
            DirectCast(upload, IAttributeAccessor).SetAttribute("Style", "display:none")
            Return upload
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnUploadImage() As Button
            Dim uploadButton As New Button()
            btnUploadImage = uploadButton
            uploadButton.TemplateControl = Me
            uploadButton.ApplyStyleSheetSkin(Me)
            uploadButton.ID = "btnUploadImage"
            DirectCast(uploadButton, IAttributeAccessor).SetAttribute("Style", "display:none")
            Return uploadButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDoctorCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidDoctorCode = hidden
            hidden.TemplateControl = Me
            ' The type attribute repeats what HtmlInputHidden renders; the field's value travels
            ' with each postback of the form.
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidDoctorCode"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFilepath() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidFilepath = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFilepath"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdntest() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdntest = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdntest"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim doctorNameInput As HtmlInputText
            Dim uploadControl As FileUpload
            Dim uploadImageButton As Button
            Dim doctorCodeField, filePathField, testField As HtmlInputHidden
            Dim sigPathInput As HtmlInputText
            Dim passwordInput As HtmlInputPassword
            Dim passwordErrorLabel As Label
            Dim confirmPasswordInput As HtmlInputPassword
            Dim uploadImage As HtmlImage
            Dim indicationLabel As HtmlGenericControl
            Dim saveButton, closeButton As Button
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14373, 1185, True))
            doctorNameInput = __BuildControltxtDoctorName()
            ' Each builder has already stored its control in the inherited field, so this call
            ' only places it in the panel's tree.
            parser.AddParsedSubObject(doctorNameInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15558, 402, True))
            sigPathInput = __BuildControltxtSigpath()
            parser.AddParsedSubObject(sigPathInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15960, 726, True))
            passwordInput = __BuildControltxtPass()
            parser.AddParsedSubObject(passwordInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16686, 473, True))
            passwordErrorLabel = __BuildControllblerrorPassword()
            parser.AddParsedSubObject(passwordErrorLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17159, 418, True))
            confirmPasswordInput = __BuildControltxtConPass()
            parser.AddParsedSubObject(confirmPasswordInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17577, 493, True))
            uploadImage = __BuildControlimgUpload()
            parser.AddParsedSubObject(uploadImage)
            ' Inline literals like this one close the image's container and open the floated div
            ' that holds the size hint label.
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                                            </div>" & vbCrLf & "                                            <div style=""float: left;margin-top: 40px;margin-right: 45px;"">" & vbCrLf & "                                                "))
            indicationLabel = __BuildControllblIndication()
            parser.AddParsedSubObject(indicationLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18070, 1023, True))
            saveButton = __BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                  " & vbCrLf & "                     "))
            closeButton = __BuildControlbtnClose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     </td>" & vbCrLf & "                  " & vbCrLf & "                       "))
            uploadControl = __BuildControlFileUpload1()
            parser.AddParsedSubObject(uploadControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       " & vbCrLf & "                    " & vbCrLf & "                                    "))
            uploadImageButton = __BuildControlbtnUploadImage()
            parser.AddParsedSubObject(uploadImageButton)
            ' Closes the table and containing divs before the three hidden fields, so those fields
            ' sit outside the table but still inside the panel.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                   " & vbCrLf & "                      " & vbCrLf & "                                    </tr>" & vbCrLf & "                                    </table> " & vbCrLf & "                </div>" & vbCrLf & "                <div>" & vbCrLf & "                    " & vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                "))
            doctorCodeField = __BuildControlhidDoctorCode()
            parser.AddParsedSubObject(doctorCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            filePathField = __BuildControlhidFilepath()
            parser.AddParsedSubObject(filePathField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            testField = __BuildControlhdntest()
            parser.AddParsedSubObject(testField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btSave"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnClose"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As PostBackTrigger
            Dim trigger As New PostBackTrigger()
            trigger.ControlID = "btnUploadImage"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim saveTrigger As AsyncPostBackTrigger = __BuildControl__control11()
            __ctrl.Add(saveTrigger)
            Dim closeTrigger As AsyncPostBackTrigger = __BuildControl__control12()
            __ctrl.Add(closeTrigger)
            Dim uploadTrigger As PostBackTrigger = __BuildControl__control13()
            __ctrl.Add(uploadTrigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            ' The content template is built when the panel instantiates it, so the fields assigned
            ' inside __BuildControl__control9 are filled only after that happens.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            panel.ID = "UpdatePanel1"
            ' Fills the trigger collection after the ID is set; the trigger ControlIDs btSave,
            ' btnClose and btnUploadImage must stay equal to the button IDs, or the triggers fail
            ' to resolve.
            __BuildControl__control10(panel.Triggers)
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtOldPass() As HtmlInputPassword
            Dim input As New HtmlInputPassword()
            txtOldPass = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "password")
            input.ID = "txtOldPass"
            ' No onblur or autocomplete attribute here, unlike the new and confirm fields; only
            ' the 15-character browser limit applies.
            input.MaxLength = 15
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtNewPass() As HtmlInputPassword
            Dim input As New HtmlInputPassword()
            txtNewPass = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "password")
            input.ID = "txtNewPass"
            ' Passing 'changepass' lets the shared checkPassword script tell this field apart from
            ' txtPass on the signature form.
            DirectCast(input, IAttributeAccessor).SetAttribute("onblur", "return checkPassword('changepass')")
            input.MaxLength = 15
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel1() As Label
            Dim ruleLabel As New Label()
            Label1 = ruleLabel
            ruleLabel.TemplateControl = Me
            ruleLabel.ApplyStyleSheetSkin(Me)
            ruleLabel.ID = "Label1"
            ' Same rule text as lblerrorPassword, repeated for the change-password form.
            ruleLabel.Text = "Password must contain minimum 8 characters with 1 uppercase alphabet, 1 lowercase alphabet, 1 number and 1 special character "
            ruleLabel.ForeColor = System.Drawing.Color.Red
            Return ruleLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtConfirmPass() As HtmlInputPassword
            Dim input As New HtmlInputPassword()
            txtConfirmPass = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "password")
            input.ID = "txtConfirmPass"
            input.MaxLength = 15
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPasswordValid() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPasswordValid = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPasswordValid"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPasswordChangeValid() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPasswordChangeValid = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPasswordChangeValid"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCheckStrongPass() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnCheckStrongPass = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnCheckStrongPass"
            ' Starts explicitly empty; the other hidden fields are left at their default value.
            hidden.Value = ""
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            Dim oldPasswordInput, newPasswordInput As HtmlInputPassword
            Dim ruleLabel As Label
            Dim confirmPasswordInput As HtmlInputPassword
            Dim passwordValidField, passwordChangeValidField, strongPassField As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19093, 1923, True))
            oldPasswordInput = __BuildControltxtOldPass()
            parser.AddParsedSubObject(oldPasswordInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21016, 301, True))
            newPasswordInput = __BuildControltxtNewPass()
            parser.AddParsedSubObject(newPasswordInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21317, 258, True))
            ruleLabel = __BuildControlLabel1()
            parser.AddParsedSubObject(ruleLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21575, 305, True))
            confirmPasswordInput = __BuildControltxtConfirmPass()
            parser.AddParsedSubObject(confirmPasswordInput)
            ' The last long slice precedes the three hidden state fields, which end up after all
            ' the visible password inputs.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21880, 1044, True))
            passwordValidField = __BuildControlhdnPasswordValid()
            parser.AddParsedSubObject(passwordValidField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            passwordChangeValidField = __BuildControlhdnPasswordChangeValid()
            parser.AddParsedSubObject(passwordChangeValidField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            strongPassField = __BuildControlhdnCheckStrongPass()
            parser.AddParsedSubObject(strongPassField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel2 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14))
            panel.ID = "UpdatePanel2"
            ' Conditional mode means this panel is refreshed only by postbacks from inside it, by
            ' its own triggers or by an explicit Update call, not by btSave or btnClose posting
            ' UpdatePanel1.
            panel.UpdateMode = UpdatePanelUpdateMode.Conditional
            ' Unlike UpdatePanel1, no triggers are added, so only controls inside this panel cause
            ' it to refresh.
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSignature() As HtmlForm
            Dim form As New HtmlForm()
            Signature = form
            form.ID = "Signature"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel1, panel2 As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ' The manager is added before both update panels, as they need it in place when they
            ' initialize.
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            progress = __BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            panel1 = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            panel2 = __BuildControlUpdatePanel2()
            parser.AddParsedSubObject(panel2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_signature_aspx)
            ' Sets the request culture before any control is built or any literal is read.
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            ' The doctype and opening html tag are plain literals; the body tag comes from the
            ' resource slice at 22924 added after the head.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22924, 442, True))
            form = __BuildControlSignature()
            parser.AddParsedSubObject(form)
            ' Closes body and html after the form, ending the tree.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base call runs first; then the resource pointer must be set before
            ' __BuildControlTree, because every resource-based literal reads from it and would
            ' fail without it.
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Registers the two file dependencies wrapped in the constructor, after the tree is
            ' built.
            AddWrappedFileDependencies(__fileDependencies)
            ' Switches on ASP.NET request validation, so form, query string and cookie values are
            ' checked for markup the first time the page or base class reads them.
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed value that the base page uses in its type checks, for example on
            ' view state.
            Return -504655402
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
