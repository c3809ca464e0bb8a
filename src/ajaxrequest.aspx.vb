Imports System.Web.Script.Serialization
Imports Cylaza.Sysatro.CAS.Core

' Answers the page script's dictionary look-ups (../AjaxRequest.aspx?ReqType=EMR-GetMedicine&Mode=...) with
' a JSON list of the matching entries: generics, brands (or external medicines), UOMs, frequencies, routes, remarks.
Public Class AjaxRequest
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objDrugBLL As New DrugBLL
        ' Builds a LIKE pattern: Filter "para" becomes "para%", or "%para%" with AnyWhere=Y. A
        ' missing Filter leaves just "%", which matches every name.
        Dim filter As String = IIf(Request.QueryString("AnyWhere") = "Y", "%", "") & Request.QueryString("Filter") & "%"
        ' Favourite=true is what sets ShowAll for the generic and medicine look-ups.
        Dim showAll As Boolean = Request.QueryString("Favourite") = "true"
        Dim dtblList As DataTable
        Select Case Request.QueryString("Mode")
            Case "GENERIC"
                dtblList = objDrugBLL.GetGenericList(filter, Request.QueryString("DoCode"), showAll)
            Case "MEDICINE"
                dtblList = objDrugBLL.GetMedicineList(filter, Request.QueryString("Generic"), Request.QueryString("DoCode"), showAll, Request.QueryString("External") = "true")
            Case Else
                ' Unknown modes get an empty table from GetDictionaryList, so the reply is an
                ' empty JSON array.
                dtblList = objDrugBLL.GetDictionaryList(Request.QueryString("Mode"), filter)
        End Select

        ' Each row becomes a dictionary keyed by column alias, so every JSON object carries fields
        ' such as Code and Name, plus Days for frequencies.
        Dim datalist As New List(Of Dictionary(Of String, Object))
        For Each row As DataRow In dtblList.Rows
            Dim dataitem As New Dictionary(Of String, Object)
            For Each column As DataColumn In dtblList.Columns
                dataitem.Add(column.ColumnName, row(column))
            Next
            datalist.Add(dataitem)
        Next
        ' The JavaScriptSerializer's default maximum JSON length applies. Generic and medicine
        ' lists stay within 50 rows.
        Dim serializer As New JavaScriptSerializer()
        Response.ContentType = "application/json"
        Response.Write(serializer.Serialize(datalist))
    End Sub
End Class
