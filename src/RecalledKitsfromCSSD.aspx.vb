Imports System.Data
Imports System.Globalization
Imports Cylaza.Sysatro.CAS.Domain

Partial Public Class CSSD_RecalledKitsfromCSSD
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Shared helper that checks the session, parses dates and registers client scripts for this
    ''' page.
    ''' </summary>
    Private _genfun As New GenFunction
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Put user code to initialize the page here
        If Not IsPostBack Then
            _genfun.CheckSession()
            ' With an empty From box, the range defaults to the last month: on 15/03/2024, To
            ' becomes 15/03/2024 and From becomes 15/02/2024.
            If txtFrom.Value = "" Then
                txtTo.Value = Today.Date.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtFrom.Value = Today.Date.AddMonths(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            End If
            loadRecalledKits()
        End If
        ' This sits outside the IsPostBack check, so the date picker script is registered again on
        ' every request, including postbacks.
        _genfun.RunScript(Me, "datePick();", True)
    End Sub


    Public Sub loadRecalledKits()
        Dim dset As New Data.DataTable
        Dim cssdBll As New CssdBLL

        Dim reqFromdate As Date
        Dim reqTodate As Date

        Dim where As String = ""

        Dim rec As String = ""

        ' The reqFrom request value is passed, trimmed, to the query alongside the date fragment.
        rec = Request("reqFrom")


        'from time
        If _genfun.ConvertToDate(txtFrom.Value.Trim, reqFromdate, "dd/MM/yyyy") Then
            ' The date fragment is built only from dates that parsed, re-emitted in the same
            ' dd/MM/yyyy format given to TO_DATE.
            where = " BETWEEN TO_DATE('" & reqFromdate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "','dd/MM/yyyy') "
        End If
        'to time
        If _genfun.ConvertToDate(txtTo.Value.Trim, reqTodate, "dd/MM/yyyy") Then
            where += " AND TO_DATE('" & reqTodate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "','dd/MM/yyyy') "
        End If


        ' A date that fails to parse stays Date.MinValue. A range is rejected if From is later
        ' than To, or if only To parsed. If neither parsed, the search runs with an empty
        ' fragment.
        If reqFromdate > reqTodate OrElse (reqFromdate = Date.MinValue AndAlso reqTodate <> Date.MinValue) Then
            _genfun.RunScript(Me, "ShowError('Error','Please select a valid date range.');", True)
            grdResults.DataSource = Nothing
            grdResults.DataBind()
            _genfun.RunScript(Me, "$('#infodiv').show();$('#divItemSelection').hide();", True)
        Else
            dset = cssdBll.GetRecalledKitsfromCSSD(where, Trim(rec))
            ' Empty results clear the grid and show the info panel instead of the item selection
            ' panel.
            If dset.Rows.Count > 0 Then
                _genfun.RunScript(Me, "$('#divItemSelection').show();", True)
                grdResults.DataSource = dset
                grdResults.DataBind()
            Else

                grdResults.DataSource = Nothing
                grdResults.DataBind()
                _genfun.RunScript(Me, "$('#infodiv').show();$('#divItemSelection').hide();", True)
            End If
        End If

    End Sub

    Protected Sub btnSearch_ServerClick(sender As Object, e As EventArgs) Handles btnSearch.ServerClick
        loadRecalledKits()
    End Sub

    Protected Sub grdResults_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles grdResults.PageIndexChanging
        ' The grid keeps no data between requests, so the new page index must be set before
        ' rebinding.
        grdResults.PageIndex = e.NewPageIndex
        loadRecalledKits()
    End Sub

End Class
