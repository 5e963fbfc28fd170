Option Explicit On


Namespace ASP
Public Class emr_pendingapproval_aspx
    Inherits Global.EMR_PendingApproval

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/EMR/PendingApproval.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/EMR/PendingApproval.aspx"
            dependencies(1) = "~/EMR/PendingApproval.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As System.Web.UI.ScriptManager
        Dim manager As New System.Web.UI.ScriptManager()
        ScriptManager1 = manager
        manager.ID = "ScriptManager1"
        Return manager
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal __ctrl As System.Web.UI.Control)
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 995, True))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As System.Web.UI.DataBoundLiteralControl
        Dim literal As New System.Web.UI.DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            ")
        literal.SetStaticString(1, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                        ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control5
        Return literal
    End Function

    Public Sub __DataBind__control5(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(literal.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        literal.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblRequest"
        AddHandler label.DataBinding, AddressOf __DataBinding__control6
        Return label
    End Function

    Public Sub __DataBinding__control6(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Text = System.Convert.ToString(item.DataItem("VREQTODATE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblDoctor"
        AddHandler label.DataBinding, AddressOf __DataBinding__control7
        Return label
    End Function

    Public Sub __DataBinding__control7(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Text = System.Convert.ToString(item.DataItem("DOCTORTONAME"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidden.TemplateControl = Me
        hidden.ID = "hidDoctorCode"
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control8
        Return hidden
    End Function

    Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(item.DataItem("VREQTODOCODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidden.TemplateControl = Me
        hidden.ID = "hidVisit"
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control9
        Return hidden
    End Function

    Public Sub __DataBinding__control9(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(item.DataItem("VISITSLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidden.TemplateControl = Me
        hidden.ID = "hidopnkey"
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control10
        Return hidden
    End Function

    Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(item.DataItem("opnkey"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidden.TemplateControl = Me
        hidden.ID = "hidVisitDate"
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control11
        Return hidden
    End Function

    Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(item.DataItem("VREQTODATE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblPatientNo"
        AddHandler label.DataBinding, AddressOf __DataBinding__control12
        Return label
    End Function

    Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Text = System.Convert.ToString(item.DataItem("PTNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblPatient"
        AddHandler label.DataBinding, AddressOf __DataBinding__control13
        Return label
    End Function

    Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Text = System.Convert.ToString(item.DataItem("PATIENTNAME"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblSex"
        AddHandler label.DataBinding, AddressOf __DataBinding__control14
        Return label
    End Function

    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Text = System.Convert.ToString(item.DataItem("Sex"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        label.TemplateControl = Me
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblAge"
        AddHandler label.DataBinding, AddressOf __DataBinding__control15
        Return label
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Text = System.Convert.ToString(item.DataItem("AGE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control4(ByVal __ctrl As System.Web.UI.Control)
        Dim rowLiteral As System.Web.UI.DataBoundLiteralControl = __BuildControl__control5()
        Dim sexLabel, ageLabel, requestLabel, doctorLabel As System.Web.UI.WebControls.Label
        Dim doctorCodeHidden, visitHidden, opnKeyHidden, visitDateHidden As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim patientNoLabel, patientLabel As System.Web.UI.WebControls.Label
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(rowLiteral)
        requestLabel = __BuildControl__control6()
        parser.AddParsedSubObject(requestLabel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            "))
        doctorLabel = __BuildControl__control7()
        parser.AddParsedSubObject(doctorLabel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        doctorCodeHidden = __BuildControl__control8()
        parser.AddParsedSubObject(doctorCodeHidden)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                                 "))
        visitHidden = __BuildControl__control9()
        parser.AddParsedSubObject(visitHidden)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                                 "))
        opnKeyHidden = __BuildControl__control10()
        parser.AddParsedSubObject(opnKeyHidden)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                                 "))
        visitDateHidden = __BuildControl__control11()
        parser.AddParsedSubObject(visitDateHidden)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                                " & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                        "))
        patientNoLabel = __BuildControl__control12()
        parser.AddParsedSubObject(patientNoLabel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            " & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                        "))
        patientLabel = __BuildControl__control13()
        parser.AddParsedSubObject(patientLabel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            " & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                        "))
        sexLabel = __BuildControl__control14()
        parser.AddParsedSubObject(sexLabel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            " & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                        "))
        ageLabel = __BuildControl__control15()
        parser.AddParsedSubObject(ageLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(995, 291, True))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As System.Web.UI.Control)
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </table>"))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptRequestDoctor() As System.Web.UI.WebControls.Repeater
        Dim repeater As New System.Web.UI.WebControls.Repeater()
        rptRequestDoctor = repeater
        repeater.TemplateControl = Me
        repeater.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control3))
        repeater.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control4))
        repeater.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control16))
        repeater.ID = "rptRequestDoctor"
        Return repeater
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As System.Web.UI.Control)
        Dim repeater As System.Web.UI.WebControls.Repeater
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1286, 568, True))
        repeater = __BuildControlrptRequestDoctor()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        " & vbCrLf & "                    "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlupdPanel1() As System.Web.UI.UpdatePanel
        Dim panel As New System.Web.UI.UpdatePanel()
        updPanel1 = panel
        panel.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control2))
        panel.ID = "updPanel1"
        panel.UpdateMode = System.Web.UI.UpdatePanelUpdateMode.Conditional
        Return panel
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSelectedOpnKey() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As New System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnSelectedOpnKey = hidden
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnSelectedOpnKey"
        Return hidden
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtApprove() As System.Web.UI.WebControls.Button
        Dim button As New System.Web.UI.WebControls.Button()
        btApprove = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "btApprove"
        button.CssClass = "NewButton"
        CType(button, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display:none")
        button.Text = "Approve Prescription"
        Return button
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
        Dim form As New System.Web.UI.HtmlControls.HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim manager As System.Web.UI.ScriptManager
        Dim panel As System.Web.UI.UpdatePanel
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim button As System.Web.UI.WebControls.Button
        Dim parser As System.Web.UI.IParserAccessor = form
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
        manager = __BuildControlScriptManager1()
        parser.AddParsedSubObject(manager)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1854, 349, True))
        panel = __BuildControlupdPanel1()
        parser.AddParsedSubObject(panel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2203, 380, True))
        hidden = __BuildControlhdnSelectedOpnKey()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        button = __BuildControlbtApprove()
        parser.AddParsedSubObject(button)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("   " & vbCrLf & "    <Button ID=""btnEdit"" class=""NewButton"" style=""font-weight:normal"" >Edit & Approve Prescription</Button>" & vbCrLf & "    <Button ID=""btnAprClose"" class=""NewButton""  style=""font-weight:normal; margin-right:40px"">Close</Button> " & vbCrLf & "</div>" & vbCrLf))
        Return form
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As emr_pendingapproval_aspx)
        InitializeCulture()
        Dim form As System.Web.UI.HtmlControls.HtmlForm = __BuildControlform1()
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(form)
        __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        Me.WriteUTF8ResourceString(__w, 2583, 1671, True)
        __w.Write(System.DateTime.Today.ToString("dd/MM/yyyy"))
        __w.Write("');" & vbCrLf & "        $('#txtRequestDate').val('")
        __w.Write(System.DateTime.Today.ToString("dd/MM/yyyy"))
        Me.WriteUTF8ResourceString(__w, 4254, 4755, True)
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("CreditCheck")))
        __w.Write("' + ""&ApprDocode="" + '")
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DOCODE")))
        Me.WriteUTF8ResourceString(__w, 9009, 1959, True)
        __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 10968, 3358, True)
        parameterContainer.Controls(0).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 14326, 458, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -979212790
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

Namespace __ASP
Friend Class FastObjectFactory_app_web_pendingapproval_aspx_24f97c27

    Private Sub New()
    End Sub

    Public Shared Function Create_ASP_emr_pendingapproval_aspx() As Object
        Return New ASP.emr_pendingapproval_aspx()
    End Function
End Class
End Namespace
