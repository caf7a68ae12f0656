' Handles the room-load button: it checks whether any room-rent row's day count was edited,
' reloads the room rent details only when nothing changed or the edit-room flag is set, and then
' queues client scripts. These scripts open the room rent panel, block clicks on the summary and
' set up paging. Depending on the mode, they also switch the insurance, scheme and payment
' sections and lock the panel for view-only users.
#Region "Namespace Added"
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.IO
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web
#End Region
Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    Protected Sub ButRoomLoad_ServerClick(sender As Object, e As EventArgs) Handles ButRoomLoad.ServerClick
        Try

            ' Stays "0" unless some row's day count differs from its stored value.
            Dim StrCheck As String = "0"
            If rptPtRoomSearch.Items.Count > 0 Then
                For i As Integer = 0 To rptPtRoomSearch.Items.Count - 1
                    ' Val reads non-numeric text as 0. For example, a stored 3 against a typed 5
                    ' marks the row as edited.
                    If Val(CType(rptPtRoomSearch.Items(i).FindControl("hfEditDay"), HtmlInputHidden).Value) <> Val(CType(rptPtRoomSearch.Items(i).FindControl("lblDays"), TextBox).Text) Then
                        StrCheck = 1
                    End If
                Next
            End If

            ' Edited days block the reload, which would overwrite them, unless hfEditRoomFlag is
            ' "1". Edit mode "E" reloads through the edit path, and any other mode reloads by the
            ' IP number.
            If StrCheck = "0" Or hfEditRoomFlag.Value = "1" Then

                If hidmode.Value = "E" Then
                    GetRoomRentDetailsOnEdit()
                Else
                    GetRoomRentDetails(hidipno.Value)
                End If
            End If
            _genFun.RunScript(Me, "$('#divPatientRoomRent').removeClass('RoomRentHide');", True)
            _genFun.RunScript(Me, "$('#divPatientRoomRent').addClass('RoomRentShow');", True)
            _genFun.RunScript(Me, "$('#SummaryDiv').css('pointer-events', 'none');", True)

            _genFun.RunScript(Me, "setPageNationRent();", True)
            ' All three conditions must hold to show insurance instead of the scheme.
            If hidInsSlno.Value <> "" And hidmode.Value = "" And hidChangeIns.Value = "Y" Then
                _genFun.RunScript(Me, "$('#divscheme').css('display','none');", False)
                _genFun.RunScript(Me, "$('#divinsurance').css('display','block');", False)
            ElseIf hidmode.Value = "E" Then
                _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
                _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
                _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
                _genFun.RunScript(Me, "$('#divPayment').css('display','block');", False)
            End If

            lblbtsts.Text = "RE"
            If hidViewOnly.Value = "Y" Then
                ' Disables every control in the panel, then re-enables the close button so the
                ' panel can still be dismissed.
                _genFun.RunScript(Me, "$('#divPatientRoomRent').find('input, textarea, button, select').attr('disabled', 'disabled');$('#btRoomrentClose').removeAttr('disabled');", False)
            End If

        Catch ex As Exception
            ' Failures are logged with the method name and the request URL, and are not rethrown.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
