Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_deathdetails_aspx
        Inherits Global.EMR_DeathDetails
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared initialized As Boolean
        Private Shared stringResource As Object
        Private Shared fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/EMR/DeathDetails.aspx"
            If Not initialized Then
                stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/DeathDetails.aspx"
                dependencies(1) = "~/EMR/DeathDetails.aspx.vb"
                fileDependencies = GetWrappedFileDependencies(dependencies)
                initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function BuildPatientRecordStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildNSStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildEMRStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildJQueryUIStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildDateTimePickerStyleLink() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery.datetimepicker.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTitle() As HtmlTitle
            Return New HtmlTitle()
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHead() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(BuildPatientRecordStyleLink())
            parser.AddParsedSubObject(BuildNSStyleLink())
            parser.AddParsedSubObject(BuildEMRStyleLink())
            parser.AddParsedSubObject(BuildJQueryUIStyleLink())
            parser.AddParsedSubObject(BuildDateTimePickerStyleLink())
            parser.AddParsedSubObject(BuildTitle())
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderHead))
            Return head
        End Function

        Private Sub RenderHead(writer As HtmlTextWriter, parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(writer)
            parameterContainer.Controls(1).RenderControl(writer)
            parameterContainer.Controls(2).RenderControl(writer)
            parameterContainer.Controls(3).RenderControl(writer)
            Me.WriteUTF8ResourceString(writer, 0, 457, True)
            parameterContainer.Controls(4).RenderControl(writer)
            parameterContainer.Controls(5).RenderControl(writer)
            Me.WriteUTF8ResourceString(writer, 457, 3292, True)
            writer.Write(btSave.ClientID)
            Me.WriteUTF8ResourceString(writer, 3749, 6140, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildEntryDate() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            EntryDate = span
            span.ID = "EntryDate"
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildScriptManager2() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager2 = manager
            manager.ID = "ScriptManager2"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildProgressTemplate(ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                Working...Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildUpdateProgress1() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress1 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildProgressTemplate))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtDate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtDate = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtDate"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 149px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtDeclaredby() As HtmlInputText
            Dim input As New HtmlInputText()
            txtDeclaredby = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtDeclaredby"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "Mandatory")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 150px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtImmdCause() As HtmlTextArea
            Dim textArea As New HtmlTextArea()
            txtImmdCause = textArea
            textArea.TemplateControl = Me
            textArea.Name = "txtImmdCause"
            textArea.Rows = 3
            DirectCast(textArea, IAttributeAccessor).SetAttribute("maxlength", "2000")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("class", "Mandatory")
            textArea.ID = "txtImmdCause"
            DirectCast(textArea, IAttributeAccessor).SetAttribute("style", "width: 39.8%; height: 50px; font-size: 100%; resize: none")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return textArea
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtAntecedentCause() As HtmlTextArea
            Dim textArea As New HtmlTextArea()
            txtAntecedentCause = textArea
            textArea.TemplateControl = Me
            textArea.Name = "txtAntecedentCause"
            textArea.Rows = 3
            DirectCast(textArea, IAttributeAccessor).SetAttribute("maxlength", "2000")
            textArea.ID = "txtAntecedentCause"
            DirectCast(textArea, IAttributeAccessor).SetAttribute("style", "width: 40%; height: 50px; font-size: 100%; resize: none")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return textArea
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtUnderlyingCause() As HtmlTextArea
            Dim textArea As New HtmlTextArea()
            txtUnderlyingCause = textArea
            textArea.TemplateControl = Me
            textArea.Name = "txtUnderlyingCause"
            textArea.Rows = 3
            DirectCast(textArea, IAttributeAccessor).SetAttribute("maxlength", "2000")
            textArea.ID = "txtUnderlyingCause"
            DirectCast(textArea, IAttributeAccessor).SetAttribute("style", "width: 40%; height: 50px; font-size: 100%; resize: none")
            DirectCast(textArea, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return textArea
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidDocCode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidDocCode = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidDocCode"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = ""
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidPageMode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidPageMode = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidPageMode"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = "N"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidDRSLNO() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidDRSLNO = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidDRSLNO"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = ""
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidAdmitDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            HidAdmitDate = hidden
            hidden.TemplateControl = Me
            hidden.ID = "HidAdmitDate"
            hidden.Name = "HidAdmitDate"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidAdmitTime() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            HidAdmitTime = hidden
            hidden.TemplateControl = Me
            hidden.ID = "HidAdmitTime"
            hidden.Name = "HidAdmitTime"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidDataFrom() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidDataFrom = hidden
            hidden.TemplateControl = Me
            hidden.ID = "hidDataFrom"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.Value = ""
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildDetailsTemplate(ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9889, 500, True))
            parser.AddParsedSubObject(BuildTxtDate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10389, 310, True))
            parser.AddParsedSubObject(BuildTxtDeclaredby())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10699, 314, True))
            parser.AddParsedSubObject(BuildTxtImmdCause())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11013, 315, True))
            parser.AddParsedSubObject(BuildTxtAntecedentCause())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11328, 315, True))
            parser.AddParsedSubObject(BuildTxtUnderlyingCause())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(BuildHidDocCode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(BuildHidPageMode())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(BuildHidDRSLNO())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(BuildHidAdmitDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(BuildHidAdmitTime())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(BuildHidDataFrom())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildUpdatepanel2() As UpdatePanel
            Dim contentPanel As New UpdatePanel()
            updatepanel2 = contentPanel
            contentPanel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildDetailsTemplate))
            contentPanel.ID = "updatepanel2"
            Return contentPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtSave() As Button
            Dim saveButton As New Button()
            btSave = saveButton
            saveButton.TemplateControl = Me
            saveButton.ApplyStyleSheetSkin(Me)
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            saveButton.Text = "Save [Alt+S]"
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("value", "Save & Continue [Alt+S]")
            DirectCast(saveButton, IAttributeAccessor).SetAttribute("Style", "height:30px;")
            saveButton.ID = "btSave"
            Return saveButton
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtnCancel() As Button
            Dim cancelButton As New Button()
            btnCancel = cancelButton
            cancelButton.TemplateControl = Me
            cancelButton.ApplyStyleSheetSkin(Me)
            DirectCast(cancelButton, IAttributeAccessor).SetAttribute("class", "NewButton")
            cancelButton.Text = "Delete [Alt+L]"
            DirectCast(cancelButton, IAttributeAccessor).SetAttribute("Style", "margin-right: 25px;" & vbCrLf & "                        margin-left: 3px;height:30px;")
            cancelButton.ID = "btnCancel"
            cancelButton.AccessKey = "l"
            Return cancelButton
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildButtonsTemplate(ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(BuildBtSave())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(BuildBtnCancel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildUpdatepanel1() As UpdatePanel
            Dim contentPanel As New UpdatePanel()
            updatepanel1 = contentPanel
            contentPanel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf BuildButtonsTemplate))
            contentPanel.ID = "updatepanel1"
            Return contentPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtnDSUser() As HtmlInputButton
            Dim userButton As New HtmlInputButton()
            btnDSUser = userButton
            DirectCast(userButton, IAttributeAccessor).SetAttribute("type", "button")
            userButton.ID = "btnDSUser"
            DirectCast(userButton, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return userButton
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildDeathDetailsForm() As HtmlForm
            Dim form As New HtmlForm()
            deathdetails = form
            form.ID = "deathdetails"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(BuildScriptManager2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(BuildUpdateProgress1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divDeathdet"">" & vbCrLf & "        <div id=""SummaryDiv"" style=""width: 100%; height: 100%; padding: 2px !important; box-sizing: border-box;" & vbCrLf & "            margin-top: 36px"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(BuildUpdatepanel2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div id=""divButtons"" class=""LGBorder LGShadow"" style=""position: fixed; bottom: -4px;" & vbCrLf & "            left: 0px; background-color: #f1f1f1; width: 100%; padding: 10px; text-align: right;"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(BuildUpdatepanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildBtnDSUser())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divSaveMessage"" style="""">" & vbCrLf & "        Data saved successfully" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""divErrorMessage"" style="""">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildControlTree(ctrl As emr_deathdetails_aspx)
            InitializeCulture()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            parser.AddParsedSubObject(BuildHead())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    <div class=""TitleDisplay"">" & vbCrLf & "        Death Details "))
            parser.AddParsedSubObject(BuildEntryDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            parser.AddParsedSubObject(BuildDeathDetailsForm())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(stringResource, 0)
            BuildControlTree(Me)
            AddWrappedFileDependencies(fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1927535408
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
