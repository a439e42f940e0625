' A settings page, reached through IModulePropAPI, that edits and stores the options for reminder
' emails. The Load handler loads the language strings, labels the controls, builds per-control
' help text and fills the controls from saved settings, while m_initializing keeps those changes
' from counting as edits. Edit handlers call SetDirty, which raises the dirty flag and notifies
' the host given to SetHost. Apply writes every control back with SaveSetting and clears the flag.
' Mouse-move handlers send help text to the host through HandleMouseMove, and all host calls are
' skipped while m_host is Nothing.
Imports ElnetoInterfaceEngine
Imports ElnetoShared

<System.Runtime.InteropServices.ProgId("UC1_NET.UC1")> Public Class UC1
    Implements IModulePropAPI

    '***************************************************************'
    '   Module:  EmailReminders.ctl Property Page       *
    '   Date:    03/31/09               *
    '                *
    '   Purpose: ActiveX Control property page for           *
    '            the EmailReminders Add-in for Outlook       *
    '***************************************************************'

    Const m_section As String = "EmailReminders"
    ''' <summary>
    ''' m_section is the settings section used by every GetSetting and SaveSetting call here;
    ''' m_friendlyName is inserted into the warning that Enabled shows when no address is saved.
    ''' </summary>
    Const m_friendlyName As String = "Email Reminders"

    ''' <summary>
    ''' Late-bound, so OnStatusChange and SetHotHelp are resolved at run time; it stays Nothing
    ''' until SetHost runs.
    ''' </summary>
    Dim m_host As Object
    Dim m_isDirty As Boolean
    ''' <summary>
    ''' True only inside the Load handler, so that control changes made by LoadValues and
    ''' SetControlsWithLocalStrings do not mark the page dirty.
    ''' </summary>
    Dim m_initializing As Boolean
    ''' <summary>
    ''' Name of the control whose help was last sent, so repeated mouse-move events over one control
    ''' send it only once; the ResetHelpText message and an empty control name clear it.
    ''' </summary>
    Dim m_lastHotHelp As String
    ''' <summary>
    ''' RefreshErrorState always resets this to empty, and it is passed to the host alongside every
    ''' help text.
    ''' </summary>
    Dim m_errorState As String
    ''' <summary>
    ''' Keyed by control Name and filled by LoadHelpText.
    ''' </summary>
    Dim m_helpTexts As Dictionary(Of String, String)    'Used for help text
    Dim m_langStrings As Dictionary(Of String, String)  'Used for all other language strings

    ''' <summary>
    ''' During initialization only the help refresh runs. Otherwise the flag is set and the host is
    ''' told, so it can enable its apply action. RefreshErrorState runs in both cases and clears the
    ''' help the host shows.
    ''' </summary>
    Private Sub SetDirty()
        On Error GoTo ERROR_HANDLER

        If Not m_initializing Then
            m_isDirty = True

            If Not m_host Is Nothing Then
                m_host.OnStatusChange()
            End If
        End If

        RefreshErrorState()
        Exit Sub

ERROR_HANDLER:
        CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "EmailReminders.SetDirty")
    End Sub

    ''' <summary>
    ''' Only Checked enables the count box here, while LoadValues enables it for any state other
    ''' than Unchecked.
    ''' </summary>
    Private Sub chkLimitWanted_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimitWanted.CheckStateChanged
        If chkLimitWanted.CheckState = CheckState.Checked Then
            txtLimitCount.Enabled = True
        Else
            txtLimitCount.Enabled = False
        End If
        SetDirty()
    End Sub

    Private Sub txtEmailTo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEmailTo.TextChanged
        SetDirty()
    End Sub

    Private Sub chkSendAllReminders_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSendAllReminders.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkHighImportance_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHighImportance.CheckStateChanged
        SetDirty()
    End Sub

    Private Sub chkDeleteAfterSend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeleteAfterSend.CheckedChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' Opens the address book and appends the picked recipients to what is already entered. Text
    ''' holds display names and Tag holds addresses in the same order, both joined with "; ".
    ''' Example: Text "Ann" and Tag "A1", then picking Bob with address B2, gives "Ann; Bob" and
    ''' "A1; B2".
    ''' </summary>
    Private Sub cmdTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTo.Click
        Dim oMapiUtils As Redemption.MAPIUtils = Nothing
        Dim oRecips As Redemption.SafeRecipients = Nothing
        Dim oRecip As Redemption.SafeRecipient = Nothing
        Dim iCount As Integer
        Dim strAddress As String = ""
        Dim strTag As String = ""

        oMapiUtils = CreateObject("SSOutlook.SSMAPIUtils")

        'Get the list of people and groups the user would like to add
        oRecips = oMapiUtils.AddressBook(, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 9), , , 1, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 10))

        'Use it to build a list of names and addresses
        If Not oRecips Is Nothing Then
            ' The existing entries are kept only when at least one recipient was picked; with
            ' none, the loop does not run and both fields stay unchanged.
            If oRecips.Count > 0 Then
                strAddress = txtEmailTo.Text
                strTag = txtEmailTo.Tag
            End If

            For iCount = 1 To oRecips.Count
                oRecip = oRecips.Item(iCount)

                ' The separator goes before every entry once anything is present, including
                ' entries typed earlier, so there is never a leading or trailing "; " in Text.
                If strAddress <> "" Then
                    strAddress = strAddress & "; "
                    strTag = strTag & "; "
                End If

                ' A recipient with no name shows its address in Text as well.
                If oRecip.Name <> "" Then
                    strAddress = strAddress & oRecip.Name
                    strTag = strTag & oRecip.Address
                Else
                    strAddress = strAddress & oRecip.Address
                    strTag = strTag & oRecip.Address
                End If
                oRecip = Nothing
            Next

            If oRecips.Count > 0 Then
                txtEmailTo.Text = strAddress
                txtEmailTo.Tag = strTag
            End If

            oRecips = Nothing

            ' Marks the page dirty whenever the dialog returns a collection, even an empty one.
            SetDirty()
        End If

        oMapiUtils.Cleanup()
        oMapiUtils = Nothing
    End Sub

    Private Sub txtEmailToSubject_TextChanged(sender As Object, e As EventArgs) Handles txtEmailToSubject.TextChanged
        SetDirty()
    End Sub

    Private Sub txtLimitCount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimitCount.TextChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' Order matters: the language strings must be loaded before the labels, the help texts and
    ''' LoadValues (which uses string 36 as the default subject) read them. The dirty flag is reset
    ''' last so a freshly shown page always starts clean.
    ''' </summary>
    Private Sub UserControl_Show() Handles Me.Load
        m_initializing = True
        CYSUtil.YSUtil_SetTheme(Me)
        CYSUtil.YSUtil_LoadLanguageStrings(m_langStrings, m_section)
        SetControlsWithLocalStrings()
        LoadHelpText()
        LoadValues()
        RefreshErrorState()
        m_initializing = False
        m_isDirty = False
    End Sub

    Private Sub UserControl_Terminate() Handles Me.Disposed
        On Error GoTo ERROR_HANDLER

        ' Creates a new utility object only to call Cleanup on it.
        m_helpTexts = Nothing

        Dim oMapiUtils As Redemption.MAPIUtils = CreateObject("SSOutlook.SSMAPIUtils")
        oMapiUtils.Cleanup()
        oMapiUtils = Nothing

        m_host = Nothing
        Exit Sub

ERROR_HANDLER:
        CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "EmailReminders.Terminate")
    End Sub

    Private Sub SetControlsWithLocalStrings()
        frmEmailAddress.Text = CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 1)
        cmdTo.Text = CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 3)
        ' This label text is later replaced by the saved address that LoadValues sets.
        txtEmailTo.Text = CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 4)
        frmOptions.Text = CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 6)
        chkSendAllReminders.Text = CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 8)
        chkHighImportance.Text = CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 40)
    End Sub

    Public Sub SetHost(ByRef theHost As Object) Implements ElnetoInterfaceEngine.IModulePropAPI.SetHost
        m_host = theHost
    End Sub

    ''' <summary>
    ''' True after any edit made outside initialization, until Apply runs.
    ''' </summary>
    Public ReadOnly Property Dirty() As Boolean Implements ElnetoInterfaceEngine.IModulePropAPI.Dirty
        Get
            Return m_isDirty
        End Get
    End Property

    ''' <summary>
    ''' Sets Enabled on every direct child control. When enabling, it checks the saved EmailTo
    ''' setting, not the text box, so an address typed but not applied still brings up the warning
    ''' built from strings 11 to 14.
    ''' </summary>
    Public WriteOnly Property Enabled() As Boolean Implements ElnetoInterfaceEngine.IModulePropAPI.Enabled
        Set(ByVal Value As Boolean)
            Dim mycontrol

            For Each mycontrol In Me.Controls
                mycontrol.Enabled = Value
            Next

            ' The And here does not short-circuit, so SendPropMessage is called even when Value is
            ' False.
            If Value And SendPropMessage("ModuleConfiguredCorrectly", "") = "no" Then
                MsgBox(CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 11) & m_friendlyName & CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 12) & vbCrLf & CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 13), , CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 14))
            End If
        End Set
    End Property

    ''' <summary>
    ''' The address fields are trimmed, while the subject and the limit count are stored as typed.
    ''' Each CheckState is stored as its number, so Checked becomes "1".
    ''' </summary>
    Public Sub Apply() Implements ElnetoInterfaceEngine.IModulePropAPI.Apply
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailTo", Trim(txtEmailTo.Text))
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailToRecips", Trim(txtEmailTo.Tag))
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailToSubject", txtEmailToSubject.Text)
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "SendAllReminders", CStr(chkSendAllReminders.CheckState))
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "HighImportance", CStr(chkHighImportance.CheckState))
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "LimitWanted", CStr(chkLimitWanted.CheckState))
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "LimitCount", txtLimitCount.Text)
        SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "DeleteAfterSend", CStr(chkDeleteAfterSend.CheckState))
        m_isDirty = False
    End Sub

    ''' <summary>
    ''' A missing EmailTo key marks a first run, and defaults are then written for four keys. Keys
    ''' not written keep their GetSetting defaults below, such as "99999" for LimitCount.
    ''' </summary>
    Public Sub LoadValues() Implements ElnetoInterfaceEngine.IModulePropAPI.LoadValues
        On Error GoTo ERROR_HANDLER

        Dim iCheckState As Integer
        Dim s As String

        s = GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailTo", "Not Found")
        If s = "Not Found" Then
            SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailTo", "")
            SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailToRecips", "")
            SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "SendAllReminders", "1")
            SaveSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "HighImportance", "0")
        End If

        txtEmailTo.Text = GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailTo", "")
        txtEmailTo.Tag = GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailToRecips", "")

        txtEmailToSubject.Text = GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailToSubject", CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 36))

        ' Val turns "1" into 1, which is Checked; text that is not numeric gives 0, which is
        ' Unchecked.
        iCheckState = Val(GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "SendAllReminders", "1"))
        chkSendAllReminders.CheckState = iCheckState

        iCheckState = Val(GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "HighImportance", "0"))
        chkHighImportance.CheckState = iCheckState

        iCheckState = Val(GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "LimitWanted", "0"))
        chkLimitWanted.CheckState = iCheckState

        If chkLimitWanted.CheckState = CheckState.Unchecked Then
            txtLimitCount.Enabled = False
        Else
            txtLimitCount.Enabled = True
        End If

        ' A non-numeric LimitCount is shown as it was saved: CInt would raise an error and skip
        ' loading DeleteAfterSend.
        s = GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "LimitCount", "99999")
        ' For example "12.6" becomes 13 and is shown as "13". A number too large for Integer
        ' raises an error, jumps to the handler and leaves DeleteAfterSend unloaded.
        If IsNumeric(s) Then s = CInt(s)
        txtLimitCount.Text = s

        iCheckState = Val(GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "DeleteAfterSend", "0"))
        chkDeleteAfterSend.CheckState = iCheckState
        Exit Sub

' Controls not reached before the failure keep the values they already had.
ERROR_HANDLER:
        CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "EmailReminders.LoadValues")
    End Sub

    ''' <summary>
    ''' Returns "ok" for any message, known or not, except ModuleConfiguredCorrectly when the saved
    ''' EmailTo is blank or all spaces, which returns "no".
    ''' </summary>
    Public Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String Implements ElnetoInterfaceEngine.IModulePropAPI.SendPropMessage
        Dim retVal As String

        retVal = "ok"

        If theMessage = "ResetHelpText" Then
            m_lastHotHelp = ""
        ElseIf theMessage = "ModuleConfiguredCorrectly" Then
            Dim s As String

            s = GetSetting(CYSUtil.YSUtil_GetAppTitle(), m_section, "EmailTo", "")
            If Trim(s) = "" Then
                retVal = "no"
            End If
        End If

        SendPropMessage = retVal
    End Function

    ''' <summary>
    ''' Passing an empty name makes HandleMouseMove clear m_lastHotHelp and send empty help, so the
    ''' next hover always sends its text again.
    ''' </summary>
    Private Sub RefreshErrorState()
        m_errorState = ""
        HandleMouseMove("")
    End Sub

    Private Sub HandleMouseMove(ByRef theControlName As String)
        Dim sHelp As String = ""

        If Not m_host Is Nothing Then
            If theControlName = "" Then
                m_lastHotHelp = ""
                m_host.SetHotHelp(sHelp, m_errorState)
            Else
                ' The same control sends nothing again until a different control, or an empty
                ' name, is passed.
                If m_lastHotHelp <> theControlName Then
                    m_lastHotHelp = theControlName
                    sHelp = CYSUtil.YSUtil_GetHelpForControl(m_helpTexts, theControlName)
                    m_host.SetHotHelp(sHelp, m_errorState)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dictionary.Add throws on a duplicate key, so every control Name here must be distinct. A
    ''' fresh dictionary is built on each call, so calling it again does not hit existing keys.
    ''' chkDeleteAfterSend has no entry.
    ''' </summary>
    Private Sub LoadHelpText()
        m_helpTexts = New Dictionary(Of String, String)

        m_helpTexts.Add(frmEmailAddress.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 0))
        m_helpTexts.Add(cmdTo.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 2))
        m_helpTexts.Add(txtEmailTo.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 4))

        m_helpTexts.Add(frmOptions.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 5))
        m_helpTexts.Add(chkSendAllReminders.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 7))
        m_helpTexts.Add(chkHighImportance.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 41))
        m_helpTexts.Add(chkLimitWanted.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 43))
        m_helpTexts.Add(txtLimitCount.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 45))
        m_helpTexts.Add(txtEmailToSubject.Name, CYSUtil.YSUtil_GetHelpForControl(m_langStrings, 47))
    End Sub

    ''' <summary>
    ''' Each handler passes its own control's Name as the help key. chkDeleteAfterSend has no
    ''' handler, so hovering it leaves the previous help showing.
    ''' </summary>
    Private Sub cmdTo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdTo.MouseMove
        HandleMouseMove(cmdTo.Name)
    End Sub

    Private Sub txtEmailTo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtEmailTo.MouseMove
        HandleMouseMove(txtEmailTo.Name)
    End Sub

    Private Sub txtEmailToSubject_MouseMove(eventSender As Object, eventArgs As MouseEventArgs) Handles txtEmailToSubject.MouseMove
        HandleMouseMove(txtEmailToSubject.Name)
    End Sub

    Private Sub chkSendAllReminders_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSendAllReminders.MouseMove
        HandleMouseMove(chkSendAllReminders.Name)
    End Sub

    Private Sub frmEmailAddress_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmEmailAddress.MouseMove
        HandleMouseMove(frmEmailAddress.Name)
    End Sub

    Private Sub frmOptions_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frmOptions.MouseMove
        HandleMouseMove(frmOptions.Name)
    End Sub

    Private Sub chkHighImportance_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkHighImportance.MouseMove
        HandleMouseMove(chkHighImportance.Name)
    End Sub

    Private Sub chkLimitWanted_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkLimitWanted.MouseMove
        HandleMouseMove(chkLimitWanted.Name)
    End Sub

    Private Sub txtLimitCount_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtLimitCount.MouseMove
        HandleMouseMove(txtLimitCount.Name)
    End Sub

End Class
