' A settings form that edits two groups of EDI values: the user's own address, qualifier and file
' extension, kept in My.Settings, and per-partner interchange parameters, read and written through
' CPartner. msPartner is shared state: it names the partner whose values fill the boxes, and
' saving writes under that name. Load fills the partner list and reads the first partner, and
' changing the selection reads another. Save acts on the selected tab only. C2String and String2C
' turn separator characters into editable text and back.
Imports EdiEditor.CUtil
Imports Calvirix.Util.LicFile
Imports Calvirix.Edi.BinFile
Public Class FEdiSettings
    ''' <summary>
    ''' Stays empty until a partner is named; WritePartnerSettings saves the partner boxes under
    ''' this name.
    ''' </summary>
    Dim msPartner As String = ""
    Private Sub FEdiSettings_Load(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

        Dim alPartners As ArrayList = CPartner.GetAll()
        Dim sPartner As String
        For Each sPartner In alPartners
            Me.cboPartners.Items.Add(sPartner)
        Next
        ' msPartner is set before SelectedIndex so that the change handler it fires finds the same
        ' name and returns, leaving the read to the call below, as long as the item has no
        ' surrounding spaces.
        If (msPartner.Length = 0) AndAlso Me.cboPartners.Items.Count > 0 Then
            msPartner = Me.cboPartners.Items(0).ToString().Trim()

            Me.cboPartners.SelectedIndex = 0
            Call ReadPartnerSettings(msPartner)
        End If

        ' The own-settings boxes are filled even when there are no partners, and that tab is shown
        ' first.
        txtMyAddress.Text = My.Settings.EdiMyAddr
        txtMyAddrQualifier.Text = My.Settings.EdiMyAddrQualifier
        txtEdiFileExtension.Text = My.Settings.EdiFileExt
        Me.tc.SelectedTab = Me.tcpMySetting
    End Sub

    Private Sub cboPartners_SelectedIndexChanged(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) _
                    Handles cboPartners.SelectedIndexChanged
        'read the selected partner settings
        Dim sNewPartner As String

        ' With nothing selected, the boxes and msPartner stay as they are.
        If (Me.cboPartners.SelectedItem Is Nothing) Then
        Else
            sNewPartner = Me.cboPartners.SelectedItem

            ' Reselecting the partner already shown does not reload it, so unsaved edits in the
            ' boxes are kept.
            If (sNewPartner = msPartner) Then
                Exit Sub
            End If

            ' ReadPartnerSettings names the new partner only when it loads, so a failed load does not
            ' save the boxes' values under its name.
            Call ReadPartnerSettings(sNewPartner)
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
                Handles cmdSave.Click
        ' Index 0 saves own settings and index 1 saves the partner. Any other tab index saves
        ' nothing.
        Dim iTab As Int32 = Me.tc.SelectedIndex

        Select Case iTab
            Case 0 'my settings
                ' The values are only assigned to My.Settings here.
                My.Settings.EdiMyAddr = Me.txtMyAddress.Text
                My.Settings.EdiMyAddrQualifier = Me.txtMyAddrQualifier.Text
                My.Settings.EdiFileExt = Me.txtEdiFileExtension.Text
                CUtil.gfInfo("My settings are saved.")

            Case 1 'partner settings 
                Call WritePartnerSettings()
        End Select
    End Sub

    Private Sub ReadPartnerSettings(ByVal sPartner As String)
        Dim oEdiParam As New Calvirix.Edi.BinFile.CEdiParam
        Dim sError As String = ""

        ' A nonempty sError marks failure; the boxes and msPartner then keep the previous
        ' partner's values.
        Call CPartner.Read(oEdiParam, sPartner, sError)
        If (sError.Length > 0) Then
            Call gfError("Could not load partner setting: " + sPartner)
        Else
            msPartner = sPartner
            With oEdiParam
                ' Separators go through C2String, so a carriage return shows as "CR".
                Me.txtDeSeparator.Text = C2String(.cDe)
                Me.txtSegmentSeparator.Text = C2String(.cSe)
                Me.txtSubElementSeparator.Text = C2String(.cCe)
                Me.txtHerAddrQualifier.Text = .sIsaHerAddrQualifier
                Me.txtHerAddr.Text = .sIsaHerAddr
                Me.txtAuthoQualifier.Text = .sIsaAuthoQualifier
                Me.txtAuthoInfo.Text = .sIsaAuthoInfo
                Me.txtSecurityQualifier.Text = .sIsaSecurityQualifier
                Me.txtSecurityInfo.Text = .sIsaSecurityInfo
                Me.txtStd.Text = .sIsaInterchangeStandard
                Me.txtStdVersion.Text = .sIsaInterchangeVersion
                Me.txtAckRequested.Text = .sIsaAckRequested
                Me.txtTestProduction.Text = .sIsaTestProduction
                Me.txtGsFunctionalID.Text = .sGsFunctionalGroupID
                Me.txtGsAgencyCode.Text = .sGsAgencyCode
                Me.txtGsIndustryVersionID.Text = .sGsIndustryVersionID
                Me.txtGsMyAppID.Text = .sGsMyAppID
                Me.txtGsHerAppID.Text = .sGsHerAppID

                Me.txtStTransactionID.Text = .sStTransactionId
            End With 'oEdiParam
        End If
    End Sub
    Private Sub WritePartnerSettings()
        Dim oEdiParam As New Calvirix.Edi.BinFile.CEdiParam
        Dim sError As String = ""

        With oEdiParam
            ' An unparsable separator shows an error but is still saved as CR.
            .cDe = String2C(Me.txtDeSeparator.Text)
            .cSe = String2C(Me.txtSegmentSeparator.Text)
            .cCe = String2C(Me.txtSubElementSeparator.Text)
            .sIsaHerAddrQualifier = Me.txtHerAddrQualifier.Text
            .sIsaHerAddr = Me.txtHerAddr.Text
            .sIsaAuthoQualifier = Me.txtAuthoQualifier.Text
            .sIsaAuthoInfo = Me.txtAuthoInfo.Text
            .sIsaSecurityQualifier = Me.txtSecurityQualifier.Text
            .sIsaSecurityInfo = Me.txtSecurityInfo.Text
            .sIsaInterchangeStandard = Me.txtStd.Text
            .sIsaInterchangeVersion = Me.txtStdVersion.Text
            .sIsaAckRequested = Me.txtAckRequested.Text
            .sIsaTestProduction = Me.txtTestProduction.Text
            .sGsFunctionalGroupID = Me.txtGsFunctionalID.Text
            .sGsAgencyCode = Me.txtGsAgencyCode.Text
            .sGsIndustryVersionID = Me.txtGsIndustryVersionID.Text
            .sGsMyAppID = Me.txtGsMyAppID.Text
            .sGsHerAppID = Me.txtGsHerAppID.Text

            .sStTransactionId = Me.txtStTransactionID.Text
        End With 'oEdiParam
        ' The name used is the last partner loaded, which may differ from the combo's text after a
        ' failed load.
        Call CPartner.Write(oEdiParam, msPartner, sError)
        If (sError.Length > 0) Then
            Call CUtil.gfError("Failed to save trading partner settings:" + _
                    sError)
        Else
            Call CUtil.gfInfo("Trading partner profile " + msPartner + _
                        " settings are saved.")
        End If
    End Sub
    ''' <summary>
    ''' A control character other than CR or LF becomes "0" plus its decimal code, e.g. tab (9)
    ''' becomes "09". The leading zero makes the text two characters long, so String2C reads it as a
    ''' code and not as the digit nine.
    ''' </summary>
    Private Function C2String(ByVal c As Char) As String
        Dim sRet As String
        Select Case c
            Case ControlChars.Cr
                sRet = "CR"
            Case ControlChars.Lf
                sRet = "LF"
            Case Else
                If (Char.IsControl(c)) Then
                    sRet = "0" + Asc(c).ToString()
                Else
                    sRet = c.ToString()
                End If
        End Select
        C2String = sRet
    End Function

    ''' <summary>
    ''' Parses a separator typed into a text box. Text of two or more characters, or none, is read as
    ''' "CR", "LF" (in any case) or a decimal character code below 128. Any other such text shows an
    ''' error and falls back to CR. A single character is taken as it is, so "9" means the digit
    ''' nine, not code 9.
    ''' </summary>
    Private Function String2C(ByVal sValue As String) As Char
        ' Every branch below overwrites this default.
        Dim cRet As Char = "?"c
        ' Empty text also comes this way; it fails the parse, so it shows an error and gives CR.
        If (Len(sValue) <> 1) Then
            sValue = sValue.ToUpper()
            Select Case sValue
                Case "CR"
                    cRet = ControlChars.Cr
                Case "LF"
                    cRet = ControlChars.Lf
                Case Else
                    Dim iValue As Int32
                    ' "29" gives code 29. "200" fails the bound and gives CR with an error.
                    If (Int32.TryParse(sValue, iValue) AndAlso (iValue < &H80)) Then
                        cRet = Chr(iValue)
                    Else
                        Call CUtil.gfError("Invalid delimiter setting:" + sValue)
                        cRet = ControlChars.Cr
                    End If
            End Select
        Else
            ' Any single character, digits included, is used as it is.
            cRet = sValue.ToCharArray()(0)
        End If
        String2C = cRet
    End Function


End Class
