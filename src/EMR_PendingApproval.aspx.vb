' Shows a doctor's pending-approval entries in a repeater, lets rows be removed on postback, and
' disables the page's inputs when the visit cannot be edited. On first load the session is checked
' and the repeater is bound from ReferenceBLL using the DOCODE request value; later postbacks rely
' on the repeater's view state. DisableControls runs on every request, so the disabling script is
' registered again after each postback. The approve button calls SaveFullApproval, which loads
' prescription data for the key held in the hidden field.
Imports System
Imports System.web
Imports System.web.ui
Imports System.web.ui.webcontrols
Imports System.Web.UI.HtmlControls
Imports System.Reflection

Imports System.Data.SqlClient
Imports Cylaza

Imports Cylaza.Mediware.Framework.Core.BusinessLogic
Imports Cylaza.Framework.Core.Data
Imports Cylaza.Framework.Core.Configuration
Imports Cylaza.Framework.Core.Exceptions
Imports System.Web.SessionState

Imports Cylaza.Mediware.Framework.Core.Entities
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class EMR_PendingApproval
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Private sClinicalUser As String = ""
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager

    Protected WithEvents rptRequestDoctor As System.Web.UI.WebControls.Repeater
    Protected WithEvents updPanel1 As System.Web.UI.UpdatePanel
    Protected WithEvents hdnSelectedOpnKey As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btApprove As System.Web.UI.WebControls.Button
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return DirectCast(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Session checking and data binding happen only on the first request, while the editability
    ''' check runs on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim objUser As New GenFunction
            objUser.CheckSession()
            LoadData()
        End If
        DisableControls()
    End Sub
   
    Private Function LoadData() As Boolean
        Dim dt As DataTable
        Dim MyBLL As New Cylaza.Mediware.CAS.Domain.ReferenceBLL
        ' Request.Item searches the query string, form, cookies and server variables in turn for
        ' the DOCODE key.
        dt = MyBLL.GetPendingApproval(Request.Item("DOCODE"))
        rptRequestDoctor.DataSource = dt
        rptRequestDoctor.DataBind()
        Return True
    End Function
    Private Sub DisableControls()
        Try
            Dim MyBLL As New OpConsultBLL
            ' Visit number, patient number and doctor code come from the request; when IsEditable
            ' returns False, a jQuery ready handler disables every input, select and textarea on
            ' the client. Any exception is logged with the method name and raw URL, and the page
            ' stays enabled.
            If MyBLL.IsEditable(Request("VisitNo"), Request("pt_no"), Request("DoCode")) = False Then

                RunScript("$(document).ready(function() {    $('input, select,  textarea').attr('disabled','disabled'); });")
            End If
        Catch ex As Exception
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & (MethodBase.GetCurrentMethod().Name) & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    Private Sub RunScript(ByVal Script As String)
        ' The key joins a timestamp with a Rnd value, so two registrations within the same second
        ' still get different keys and neither is dropped as a duplicate.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
  
    Private Function SaveFullApproval() As Boolean
        Dim MyBLL As New PrescriptionBLL
        Dim dtPresData As DataTable
        Try
            ' Val returns 0 for an empty or non-numeric value, so no load is attempted then; any
            ' exception from the load makes the function return False.
            If Val(hdnSelectedOpnKey.Value) > 0 Then
                dtPresData = MyBLL.LoadPrescription(CLng(hdnSelectedOpnKey.Value), "N", "", "", "")
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Protected Sub rptRequestDoctor_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptRequestDoctor.ItemCommand
        ' The table is rebuilt from the controls currently in the repeater, skipping every item
        ' whose hidden doctor code equals the command argument, so duplicate codes are all
        ' removed. Remarks are trimmed and the checkbox becomes Y or N.
        If e.CommandName = "DeleteRow" Then
            Dim dt As New DataTable
            dt.Columns.Add("DOC_NAME")
            dt.Columns.Add("VISITREMARKS")
            dt.Columns.Add("DO_CODE")
            dt.Columns.Add("SLNO")
            dt.Columns.Add("VAPPROVALREQ")
            Dim lbl As Label
            Dim lblDocCode As HtmlInputHidden
            Dim txt As HtmlInputText
            Dim chkAppro As HtmlControls.HtmlInputCheckBox
            Dim i As Integer
            For i = 0 To rptRequestDoctor.Items.Count - 1
                lbl = CType(Me.rptRequestDoctor.Items(i).FindControl("lblDOCNAME"), Label)
                txt = CType(Me.rptRequestDoctor.Items(i).FindControl("txtRemark"), HtmlInputText)
                lblDocCode = CType(Me.rptRequestDoctor.Items(i).FindControl("rptDoctorCode"), HtmlInputHidden)
                chkAppro = CType(Me.rptRequestDoctor.Items(i).FindControl("chkApprov"), HtmlControls.HtmlInputCheckBox)
                If lblDocCode.Value <> e.CommandArgument.ToString Then


                    ' SLNO keeps the item's original position: deleting the second of three items
                    ' leaves SLNO values 1 and 3.
                    dt.Rows.Add(lbl.Text, txt.Value.Trim, lblDocCode.Value, i + 1, IIf(chkAppro.Checked, "Y", "N"))
                End If
            Next
            If dt.Rows.Count > 0 Then
                rptRequestDoctor.DataSource = dt
                rptRequestDoctor.DataBind()
            Else
                ' When no rows remain, binding Nothing clears the repeater.
                rptRequestDoctor.DataSource = Nothing
                rptRequestDoctor.DataBind()
            End If

        End If

    End Sub

    Protected Sub btApprove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btApprove.Click
        SaveFullApproval()
    End Sub
End Class
