' Handles the commands raised from the doctor lines of the registration repeater: adding or
' updating a line from the footer inputs, loading a line into the footer for editing, deleting a
' line, and clearing the footer. The lines are not kept in a server-side table between requests.
' Each command rebuilds a local DataTable from the hidden fields inside every repeater item,
' changes it and binds the repeater to it again, so the hidden fields carry the lines from one
' postback to the next. EditRow and AddRow work as a pair. EditRow copies a line into the footer
' and flags it through hidEditd and hidFootItemSlno, and the following AddRow uses those flags to
' update that line instead of appending a new one. A saved line is never dropped by DeleteRow; it
' is kept with Removed set to 1, while an unsaved line is left out of the rebuilt table.
Imports System.Web.Services
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.OleDb
Imports System.Web
Imports System.Reflection
Imports System.IO
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Web.Script.Serialization
Imports System.Globalization.CultureInfo
Imports DemoApp.WebReferenceBilling
Imports WaterMark
Imports Telerik.Web.UI
Imports Telerik.Web
Partial Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page
#Region "RptRegistration_ItemCommand"
    ''' <summary>
    ''' Dispatches on e.CommandName, and e.CommandArgument is compared with each line's ItemSlno for
    ''' EditRow and DeleteRow. A command name other than the four handled here changes nothing in
    ''' the grid. It still falls through to GetAmount and the closing client scripts.
    ''' </summary>
    Protected Sub RptRegistration_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptRegistration.ItemCommand
        Try
            Dim dt As DataTable
            Dim dr As DataRow
            Dim genFun As GenFunction
            dt = New DataTable
            Dim slNo, itemslno As Integer
            slNo = 0
            itemslno = 0
            genFun = New GenFunction
            Dim DoCode As String = ""
            Dim SessCode As String = ""
            ' Every column is added by name only, so every column holds strings. A value such as
            ' Edited = 1 is stored as "1", which matches the "1" that the hidden fields carry.
            dt.Columns.Add("Slno")
            dt.Columns.Add("Doctor")
            dt.Columns.Add("DoCode")
            dt.Columns.Add("Session")
            dt.Columns.Add("SessionCode")
            dt.Columns.Add("ConsultingRoom")
            dt.Columns.Add("ConRoomCode")
            dt.Columns.Add("TimeOrToken")
            dt.Columns.Add("ConsultFee")
            dt.Columns.Add("AdvFee")
            dt.Columns.Add("SpecialFee")
            dt.Columns.Add("Amount")
            dt.Columns.Add("DisPerc")
            dt.Columns.Add("DisAmount")
            dt.Columns.Add("pd_code")
            dt.Columns.Add("Removed")
            dt.Columns.Add("Saved")
            dt.Columns.Add("Edited")
            dt.Columns.Add("ItemSlno")
            dt.Columns.Add("Token")
            Dim strMode As String
            strMode = e.CommandName

            ' The footer inputs are checked in a fixed order, and the method stops at the first
            ' failure with one warning and the focus on the offending input. The grid is not
            ' rebound on any of these exits.
            If strMode = "AddRow" Then

                ' The check uses the page-level hfDoCode value. When GetNonConsultingDays returns
                ' True the add stops before any footer field is read.
                If GetNonConsultingDays(hfDoCode.Value) Then
                    genFun.RunScript(Me, "ShowError('Warning','Non Consulting Days');", True)
                    Exit Sub
                End If


                ' Once a footer template exists, the footer is the last item in the repeater's
                ' Controls collection. Its first child serves as the naming root for every footer
                ' FindControl in this handler.
                Dim rptFooter As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                If CType(rptFooter.FindControl("txtDoctor"), HtmlInputText).Value = "" Then
                    genFun.RunScript(Me, "ShowError('Warning','Select Doctor');", False)
                    CType(rptFooter.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Exit Sub
                End If

                ' Doctor text with no code in hidFootDoCode is rejected, and the text is cleared
                ' so the next attempt starts from an empty doctor box.
                If CType(rptFooter.FindControl("hidFootDoCode"), HtmlInputHidden).Value = "" Then
                    genFun.RunScript(Me, "ShowError('Warning','Select valid Doctor');", False)
                    CType(rptFooter.FindControl("txtDoctor"), HtmlInputText).Value = ""
                    CType(rptFooter.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Exit Sub
                End If

                If CType(rptFooter.FindControl("txtSession"), HtmlInputText).Value = "" Then
                    genFun.RunScript(Me, "ShowError('Warning','Select Session');", False)
                    CType(rptFooter.FindControl("txtSession"), HtmlInputText).Focus()
                    Exit Sub
                End If


                If CType(rptFooter.FindControl("txtConsultFee"), HtmlInputText).Value = "" Then
                    genFun.RunScript(Me, "ShowError('Warning','Enter Consulting Fee');", False)
                    CType(rptFooter.FindControl("txtConsultFee"), HtmlInputText).Focus()
                    Exit Sub
                End If
                If CType(rptFooter.FindControl("txtAmount"), HtmlInputText).Value = "" Then
                    genFun.RunScript(Me, "ShowError('Warning','Amount cannot be blank');", False)
                    CType(rptFooter.FindControl("txtAmount"), HtmlInputText).Focus()
                    Exit Sub
                End If
                ' These codes are read only after the field checks, so the duplicate test below
                ' compares each line against the doctor and session the footer finally holds.
                DoCode = CType(rptFooter.FindControl("hidFootDoCode"), HtmlInputHidden).Value
                SessCode = CType(rptFooter.FindControl("hidFootSession"), HtmlInputHidden).Value
                ' Session text with no session code is handled the same way as the doctor: the
                ' text is cleared and the user must pick the session again.
                If SessCode = "" Then
                    genFun.RunScript(Me, "ShowError('Warning','Select valid session');", False)
                    CType(rptFooter.FindControl("txtSession"), HtmlInputText).Value = ""
                    CType(rptFooter.FindControl("txtSession"), HtmlInputText).Focus()
                    Exit Sub
                End If

                ' A consulting room is optional. Only typed room text that has no room code behind
                ' it is rejected.
                If CType(rptFooter.FindControl("txtConsultingRoom"), HtmlInputText).Value <> "" Then
                    If CType(rptFooter.FindControl("hidFootConRoomCode"), HtmlInputHidden).Value = "" Then
                        CType(rptFooter.FindControl("txtConsultingRoom"), HtmlInputText).Value = ""
                        CType(rptFooter.FindControl("txtConsultingRoom"), HtmlInputText).Focus()
                        genFun.RunScript(Me, "ShowError('Warning','Select valid Consulting Room');", False)
                        Exit Sub
                    End If
                End If

                rptFooter = Nothing

                With RptRegistration
                    dt.Clear()
                    ' Copies every posted line into dt while comparing it with the footer.
                    ' Example: a line with DoCode D1 and SessionCode S1 that is not being edited
                    ' makes a footer of D1/S1 stop here as "Duplicate Doctor". A footer of D1/S2
                    ' passes this loop but is refused further down, because D1 is already in dt.
                    For i As Integer = 0 To RptRegistration.Items.Count - 1
                        Dim hidDoCode, hidSessCode As String
                        hidDoCode = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                        hidSessCode = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                        ' A line flagged in hidEditd passes even when it matches the footer,
                        ' because the footer is then carrying that same line back for updating.
                        If DoCode <> CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value Or SessCode <> CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value Or CType(RptRegistration.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value = "1" Then
                            dr = dt.NewRow()
                            ' Slno is renumbered 1, 2, 3 in grid order on every rebuild. ItemSlno
                            ' is copied over unchanged and is what identifies a line across
                            ' commands.
                            slNo = slNo + 1
                            dr("Slno") = slNo
                            dr("Doctor") = CType(.Items(i).FindControl("hidDoctor"), HtmlInputHidden).Value
                            dr("DoCode") = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            dr("Session") = CType(.Items(i).FindControl("hidSession"), HtmlInputHidden).Value
                            dr("SessionCode") = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            dr("ConsultingRoom") = CType(.Items(i).FindControl("hidConsultingRoom"), HtmlInputHidden).Value
                            dr("ConRoomCode") = CType(.Items(i).FindControl("hidConRoomCode"), HtmlInputHidden).Value
                            dr("TimeOrToken") = CType(.Items(i).FindControl("hidTimeOrToken"), HtmlInputHidden).Value
                            dr("Token") = CType(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                            dr("ConsultFee") = CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value
                            dr("AdvFee") = CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value
                            dr("SpecialFee") = CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value
                            dr("Amount") = CType(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value
                            dr("DisPerc") = CType(.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value
                            dr("DisAmount") = CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value
                            dr("pd_code") = CType(.Items(i).FindControl("hidpd_code"), HtmlInputHidden).Value
                            dr("Saved") = CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value
                            dr("Removed") = CType(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value
                            dr("Edited") = CType(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value
                            dr("ItemSlno") = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                            ' After the loop itemslno holds the ItemSlno of the last line in grid
                            ' order, converted here from the string column to Integer.
                            itemslno = dr("ItemSlno")
                            dt.Rows.Add(dr)
                        Else
                            ' Leaving here skips the rebind, so the grid keeps the lines exactly
                            ' as they were posted.
                            genFun.RunScript(Me, "ShowError('Warning','Duplicate Doctor');", False)
                            Dim rptFooterCtl As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                            CType(rptFooterCtl.FindControl("txtDoctor"), HtmlInputText).Focus()
                            rptFooterCtl = Nothing
                            Exit Sub
                        End If
                    Next

                End With


                Dim rptdtl As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)

                ' In this handler hidFootItemSlno is written only by EditRow. If it names a line
                ' already in dt, that line is updated in place and flagged Edited; otherwise a new
                ' line is considered.
                If dt.Select("ItemSlno='" & CType(rptdtl.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count <> 0 Then
                    Dim Doctor As String = ""
                    dr = dt.Select("ItemSlno='" & CType(rptdtl.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault
                    dr("Edited") = 1
                ElseIf dt.Select("DoCode='" & CType(rptdtl.FindControl("hidFootDoCode"), HtmlInputHidden).Value & "'").Count = 0 Then
                    dr = dt.NewRow()
                    slNo = slNo + 1
                    dr("SlNo") = slNo
                    dr("Saved") = 0
                    dr("Removed") = 0
                    dr("Edited") = 0
                    dr("ItemSlno") = itemslno + 1
                Else
                    genFun.RunScript(Me, "ShowError('Warning','Doctor Already added');", False)
                    CType(rptdtl.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Exit Sub


                End If
                ' The footer values land either on the edited line or on the new one. An edited
                ' line keeps its own Slno, Saved, Removed and ItemSlno, so only its content
                ' changes.
                dr("Doctor") = CType(rptdtl.FindControl("txtDoctor"), HtmlInputText).Value
                dr("DoCode") = CType(rptdtl.FindControl("hidFootDoCode"), HtmlInputHidden).Value
                dr("Session") = CType(rptdtl.FindControl("txtSession"), HtmlInputText).Value
                dr("SessionCode") = CType(rptdtl.FindControl("hidFootSession"), HtmlInputHidden).Value
                dr("ConsultingRoom") = CType(rptdtl.FindControl("txtConsultingRoom"), HtmlInputText).Value
                dr("ConRoomCode") = CType(rptdtl.FindControl("hidFootConRoomCode"), HtmlInputHidden).Value
                dr("TimeOrToken") = CType(rptdtl.FindControl("txtTimeOrToken"), HtmlInputText).Value
                dr("Token") = CType(rptdtl.FindControl("hidFoottoken"), HtmlInputHidden).Value
                dr("ConsultFee") = CType(rptdtl.FindControl("txtConsultFee"), HtmlInputText).Value
                dr("AdvFee") = CType(rptdtl.FindControl("txtAdvFee"), HtmlInputText).Value
                dr("SpecialFee") = CType(rptdtl.FindControl("txtSpecialFee"), HtmlInputText).Value
                dr("Amount") = CType(rptdtl.FindControl("txtAmount"), HtmlInputText).Value
                dr("DisPerc") = CType(rptdtl.FindControl("hidFootDisPerc"), HtmlInputHidden).Value
                dr("DisAmount") = CType(rptdtl.FindControl("hidFootDisAmt"), HtmlInputHidden).Value
                dr("pd_code") = CType(rptdtl.FindControl("hidfootpd_code"), HtmlInputHidden).Value

                ' The row is added only when it is a new one: an edited row is already in dt, even
                ' when the edit picked another doctor, and is not added a second time.
                If dr.RowState = DataRowState.Detached Then
                    dt.Rows.Add(dr)
                End If
                rptdtl = Nothing

                ' Marks every row Unchanged before binding. The row-state test above has to run
                ' first, since a detached row must be added before this point.
                dt.AcceptChanges()

                ' DataBind recreates the items and the footer, so the footer found earlier is no
                ' longer the live one. The footer is looked up again below for focus.
                RptRegistration.DataSource = dt
                RptRegistration.DataBind()

                RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor").Focus()

                ' After a successful add the footer is hidden by client script; the row stays on
                ' the server so that the page can show it again for the next line.
                RunScript("HiderptFooter();", False)
                ViewState("Added") = "Y"

                ' This later Focus call replaces the earlier one on the footer doctor box, so the
                ' focus lands on btnRegistration.
                btnRegistration.Focus()

            ElseIf strMode = "EditRow" Then
                ' Records on the page that an edit is in progress.
                hdEdit.Value = "Y"
                With RptRegistration
                    dt.Clear()
                    For i As Integer = 0 To RptRegistration.Items.Count - 1
                        ' Only the item whose hidItemSlno equals the command argument is loaded.
                        ' dt stays empty in this branch and the repeater is not rebound, so the
                        ' posted items and the footer keep their state.
                        If e.CommandArgument = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                            Dim rptFooter As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)

                            CType(rptFooter.FindControl("txtDoctor"), HtmlInputText).Value = CType(RptRegistration.Items(i).FindControl("hidDoctor"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("hidFootDoCode"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            ' hidFootDoCode holds whichever doctor is picked next, while
                            ' hdfFootDoctor keeps the DoCode the row had when editing began.
                            CType(rptFooter.FindControl("hdfFootDoctor"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("txtSession"), HtmlInputText).Value = CType(RptRegistration.Items(i).FindControl("hidSession"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("hidFootSession"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("hdffootSessionCode"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("txtConsultingRoom"), HtmlInputText).Value = CType(RptRegistration.Items(i).FindControl("hidConsultingRoom"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("hidFoottoken"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("txtTimeOrToken"), HtmlInputText).Value = CType(RptRegistration.Items(i).FindControl("hidTimeOrToken"), HtmlInputHidden).Value
                            ' A blank fee is replaced by zero at decimalCount places, both in the
                            ' item's hidden field and in the footer. An empty string cannot be
                            ' passed to FormatNumber, so without this the formatting below would
                            ' throw.
                            If String.IsNullOrEmpty(CType(RptRegistration.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value) Then
                                CType(RptRegistration.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                            End If

                            CType(rptFooter.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(CType(RptRegistration.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            If String.IsNullOrEmpty(CType(RptRegistration.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value) Then
                                CType(RptRegistration.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                            End If

                            CType(rptFooter.FindControl("txtAdvFee"), HtmlInputText).Value = FormatNumber(CType(RptRegistration.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            If String.IsNullOrEmpty(CType(RptRegistration.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value) Then
                                CType(RptRegistration.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                            End If

                            CType(rptFooter.FindControl("txtSpecialFee"), HtmlInputText).Value = FormatNumber(CType(RptRegistration.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            If String.IsNullOrEmpty(CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value) Then
                                CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                            End If

                            CType(rptFooter.FindControl("txtAmount"), HtmlInputText).Value = FormatNumber(CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            Dim DisPerc As String = CType(RptRegistration.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value
                            If String.IsNullOrEmpty(CType(RptRegistration.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value) Then
                                CType(rptFooter.FindControl("hidFootDisPerc"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                            Else
                                CType(rptFooter.FindControl("hidFootDisPerc"), HtmlInputHidden).Value = FormatNumber(CType(RptRegistration.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            End If
                            If String.IsNullOrEmpty(CType(RptRegistration.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value) Then
                                CType(rptFooter.FindControl("hidFootDisAmt"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                            Else
                                CType(rptFooter.FindControl("hidFootDisAmt"), HtmlInputHidden).Value = FormatNumber(CType(RptRegistration.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            End If

                            CType(rptFooter.FindControl("hidfootpd_code"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidpd_code"), HtmlInputHidden).Value
                            CType(rptFooter.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = CType(RptRegistration.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                            ' Flags the item as edited, so the next AddRow lets it through the
                            ' duplicate test and carries Edited = 1 into the rebuilt row.
                            CType(RptRegistration.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value = "1"
                            Dim seltd As HtmlTableRow
                            ' e.Item is the clicked item, the same one matched by the command
                            ' argument. It is tinted only when it has a doctor code.
                            seltd = e.Item.FindControl("rwSeleceted")
                            If CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value <> "" Then

                                seltd.Style(HtmlTextWriterStyle.BackgroundColor) = "#FFCBA4"
                            End If

                            rptFooter = Nothing


                        End If
                    Next

                End With
                ' The footer row is found by searching the footer item itself, not its first
                ' child, and is shown so the loaded values can be changed.
                CType(RptRegistration.Controls(RptRegistration.Controls.Count - 1).FindControl("trRptFooter"), HtmlTableRow).Visible = True

                RunScript("ShowrptFooter();", False)
            ElseIf strMode = "DeleteRow" Then
                With RptRegistration
                    dt.Clear()
                    Dim savdStatus As String
                    Dim rowSaveStatus As String
                    Dim del_itemslno As String
                    For i As Integer = 0 To RptRegistration.Items.Count - 1

                        del_itemslno = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                        savdStatus = CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value
                        If e.CommandArgument <> CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value = "1" Then
                            dr = dt.NewRow()
                            slNo = slNo + 1
                            dr("Slno") = slNo
                            dr("Doctor") = CType(.Items(i).FindControl("hidDoctor"), HtmlInputHidden).Value
                            dr("DoCode") = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            dr("Session") = CType(.Items(i).FindControl("hidSession"), HtmlInputHidden).Value
                            dr("SessionCode") = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            dr("ConsultingRoom") = CType(.Items(i).FindControl("hidConsultingRoom"), HtmlInputHidden).Value
                            dr("ConRoomCode") = CType(.Items(i).FindControl("hidConRoomCode"), HtmlInputHidden).Value
                            dr("TimeOrToken") = CType(.Items(i).FindControl("hidTimeOrToken"), HtmlInputHidden).Value
                            dr("Token") = CType(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                            ' Fees are reformatted to decimalCount places. AddRow does not require
                            ' the advance and special fees, so an empty one counts as zero; a
                            ' non-numeric fee throws, and because the Catch skips the rebind, the
                            ' grid stays as it was posted.
                            dr("ConsultFee") = FormatNumber(CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            dr("AdvFee") = FormatNumber(IIf(CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value), Convert.ToInt32(decimalCount))
                            dr("SpecialFee") = FormatNumber(IIf(CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value), Convert.ToInt32(decimalCount))
                            dr("Amount") = FormatNumber(CType(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                            dr("DisPerc") = CType(.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value
                            dr("DisAmount") = CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value
                            dr("pd_code") = CType(.Items(i).FindControl("hidpd_code"), HtmlInputHidden).Value
                            dr("Saved") = CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value
                            dr("Edited") = CType(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value
                            del_itemslno = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                            rowSaveStatus = CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value

                            ' Only the targeted saved line gets Removed = 1. Every other kept line
                            ' copies its posted Removed flag, so earlier soft deletions survive
                            ' the rebuild.
                            If e.CommandArgument = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value And CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value = "1" Then
                                dr("Removed") = 1
                            Else

                                dr("Removed") = CType(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value

                            End If
                            dr("ItemSlno") = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                            itemslno = dr("ItemSlno")
                            dt.Rows.Add(dr)
                        End If
                    Next

                    dt.AcceptChanges()

                    RptRegistration.DataSource = dt
                    RptRegistration.DataBind()
                    ' The footer is found again after DataBind, for the same reason as in AddRow.
                    RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor").Focus()
                End With

                RunScript("ShowrptFooter();", False)
            ElseIf strMode = "ClearTxt" Then

                ' Only the footer's visible inputs are reset, with the fees shown as zero at
                ' decimalCount places. The hidden code fields keep their values, but a later
                ' AddRow stops at the empty doctor box first.
                Dim rptFooter As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)

                CType(rptFooter.FindControl("txtDoctor"), HtmlInputText).Value = ""
                CType(rptFooter.FindControl("txtSession"), HtmlInputText).Value = ""
                CType(rptFooter.FindControl("txtConsultingRoom"), HtmlInputText).Value = ""
                CType(rptFooter.FindControl("txtTimeOrToken"), HtmlInputText).Value = ""
                CType(rptFooter.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                CType(rptFooter.FindControl("txtAdvFee"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                CType(rptFooter.FindControl("txtSpecialFee"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                CType(rptFooter.FindControl("txtAmount"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))

                rptFooter = Nothing
                RunScript("ShowrptFooter();", False)

            End If

            ' Runs after every command that reaches this point, including an unrecognised one. An
            ' early Exit Sub on a validation failure skips it.
            GetAmount()

            ' Reapplies the date formatting and the mandatory-field display on the client after
            ' each completed command, passing the hfmenu value read in the browser.
            genFun.RunScript(Me, "SetDateFormat();" & "ShowMandatory($('#hfmenu').val());", False)

        Catch ex As Exception
            ' Exceptions are logged with the method name and request URL and are not rethrown; the
            ' user is shown the error.
            Dim genFun As GenFunction
            genFun = New GenFunction
            ' The message is escaped for a JavaScript string literal, so quotes or line breaks in
            ' it cannot break the ShowError call.
            genFun.RunScript(Me, "ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
            genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub
#End Region
End Class
