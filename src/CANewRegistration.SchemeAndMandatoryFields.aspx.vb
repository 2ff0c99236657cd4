' Handles two pieces of the casualty new-registration page. A server click fetches the
' registration or renewal charge and queues the client `calculate()` script. A second routine
' reads the CA module's mandatory-field settings and marks the matching registration inputs. That
' routine keeps the fetched table in ViewState under "Mandatory", where it survives postbacks. It
' applies each rule twice, through a queued jQuery call and through the server-side class
' attribute, so the rendered markup and the client state match. Errors in both methods are logged
' through GenFunction and not rethrown.
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.CentralConfiguration
Imports System.Web.Script.Serialization
Imports System.Web.Services
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.IP.WebService.Service

Partial Class Casualty_CANewRegistration
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' The charge is fetched before `calculate()` is registered, so the script, which runs after
    ''' the page loads in the browser, sees the values this postback produced.
    ''' </summary>
    Protected Sub btnschemecunslt_ServerClick(sender As Object, e As EventArgs) Handles btnschemecunslt.ServerClick
        Try
            GetRegistrationorRenewalchrg()
            _genfun.RunScript(Me, "calculate();", False)
            txtschemval.Focus()
            lblcreditlimit.Visible = False
        Catch ex As Exception
            ' The exception is swallowed after logging the method name, message and raw URL, so
            ' the user gets no error message from this handler.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Private Sub LoadMandatoryFields()
        ' This local GenFunction hides the page's `_genfun` field for the rest of the method, so
        ' every RunScript and log call below goes through this instance.
        Dim _genfun As New GenFunction
        Try
            Dim settingsBll As New Cylaza.Mediware.CAS.Domain.SettingsBLL
            Dim mdtMandatoryTable As DataTable
            ' The rows are later filtered by MDC_SCREEN and MDC_FIELD, so only rows whose screen
            ' is REGISTRATION affect this page. If this call returns Nothing, reading Rows throws
            ' and the catch shows the error message.
            mdtMandatoryTable = settingsBll.GetMandatoryFieldsForModule("CA")
            ' With zero rows, nothing is stored in ViewState and no class is changed, so every
            ' input renders exactly as its markup declares.
            If mdtMandatoryTable.Rows.Count > 0 Then
                ViewState("Mandatory") = mdtMandatoryTable

                ' Each field is marked twice: by a registered jQuery script and by the server-side
                ' class attribute. Attributes.Add("class", ...) replaces the whole class value, so a
                ' field that is not mandatory is given its markup's classes back.
                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_NATIONALITY'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtNationality').addClass('Mandatory');", True)
                    Me.txtNationality.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtNationality').removeClass('Mandatory');", True)
                    Me.txtNationality.Attributes.Add("class", "clsDictList NewText")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='LASTNAME'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtSurname').addClass('Mandatory');", True)
                    ' Surname keeps its NewText and AlphabetsOnly classes next to Mandatory, while
                    ' most other mandatory fields here are left with the Mandatory class alone.
                    Me.txtSurname.Attributes.Add("class", "NewText AlphabetsOnly Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtSurname').removeClass('Mandatory');", True)
                    Me.txtSurname.Attributes.Add("class", "NewText")
                End If

                ' The city box is driven by the PTC_WORKDTCODE setting, not by a field named after
                ' the city.
                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_WORKDTCODE'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtCity').addClass('Mandatory');", True)
                    Me.txtCity.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtCity').removeClass('Mandatory');", True)
                    Me.txtCity.Attributes.Add("class", "clsDictList NewText")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='SA_CODE'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#cmbtitle').addClass('Mandatory');", True)
                    Me.cmbtitle.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#cmbtitle').removeClass('Mandatory');", True)
                    ' The title combo has its class attribute removed entirely instead of being
                    ' set to a default value.
                    Me.cmbtitle.Attributes.Remove("class")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD1'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtAdd1').addClass('Mandatory');", True)
                    Me.txtAdd1.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtAdd1').removeClass('Mandatory');", True)
                    Me.txtAdd1.Attributes.Add("class", "NewText")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD3'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtAdd3').addClass('Mandatory');", True)
                    Me.txtAdd3.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtAdd3').removeClass('Mandatory');", True)
                    Me.txtAdd3.Attributes.Add("class", "NewText")
                End If

                ' txtAdd4 and txtDistEmirates further down both test the same PTC_LOADD2 row, so
                ' they always become mandatory or optional together.
                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD2'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtAdd4').addClass('Mandatory');", True)
                    Me.txtAdd4.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtAdd4').removeClass('Mandatory');", True)
                    Me.txtAdd4.Attributes.Add("class", "NewText")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_MOBILE'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtMobile').addClass('Mandatory');", True)
                    Me.txtMobile.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtMobile').removeClass('Mandatory');", True)
                    Me.txtMobile.Attributes.Add("class", "NewText")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOADD2'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtDistEmirates').addClass('Mandatory');", True)
                    Me.txtDistEmirates.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtDistEmirates').removeClass('Mandatory');", True)
                    Me.txtDistEmirates.Attributes.Add("class", "clsDictList NewText")
                End If
                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_LOPIN'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtPin').addClass('Mandatory');", True)
                    Me.txtPin.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtPin').removeClass('Mandatory');", True)
                    Me.txtPin.Attributes.Add("class", "NewText")
                End If

                If mdtMandatoryTable.Select("[MDC_SCREEN]='REGISTRATION' AND [MDC_FIELD]='PTC_IDENTIFICATIONMARK'").Count > 0 Then
                    _genfun.RunScript(Me, "$('#txtIfMark').addClass('Mandatory');", True)
                    Me.txtIfMark.Attributes.Add("class", "Mandatory")
                Else
                    _genfun.RunScript(Me, "$('#txtIfMark').removeClass('Mandatory');", True)
                    Me.txtIfMark.Attributes.Add("class", "NewText")
                End If
            End If
        Catch ex As Exception
            ' The user sees a generic failure message. The log call passes Nothing as the
            ' exception object and records `ex.Source` in place of the request URL.
            _genfun.RunScript(Me, "ShowError('Error','Failed to load mandatory fields !')", True)
            _genfun.AddToLogFile("Method Name : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & ", Exception Name: " & ex.Message & " Exception Source : " & ex.Source, Nothing, "", "")
        End Try
    End Sub

End Class
