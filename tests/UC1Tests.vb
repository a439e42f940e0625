''' <summary>
''' The host's part in the tests: records what the page sends it.
''' </summary>
Public Class TestHost
    ''' <summary>
    ''' Counts calls to OnStatusChange; the edit test expects it to rise by exactly one per edit, so
    ''' it equals the number of edits made so far.
    ''' </summary>
    Public StatusChanges As Integer
    ''' <summary>
    ''' Keeps every help text in the order it arrived, so a repeated send or an empty send shows up
    ''' as its own entry.
    ''' </summary>
    Public HotHelp As New List(Of String)

    Public Sub OnStatusChange()
        StatusChanges += 1
    End Sub

    ''' <summary>
    ''' Only the help text is recorded; the error text is dropped.
    ''' </summary>
    Public Sub SetHotHelp(ByVal theHelpText As String, ByVal theErrorText As String)
        HotHelp.Add(theHelpText)
    End Sub
End Class

''' <summary>
''' One test a job of the page, then the rules the jobs rest on. Each starts from no saved settings;
''' a timer answers every dialog the page opens, typing m_answer into an input box.
''' </summary>
Public Class UC1Tests
    Implements IDisposable

    ''' <summary>
    ''' The tests read and write the settings under this title and section, so they see what the
    ''' page saved and can seed values before it opens.
    ''' </summary>
    ReadOnly m_app As String = ElnetoShared.CYSUtil.YSUtil_GetAppTitle()
    Const m_section As String = "EmailReminders"
    ''' <summary>
    ''' All four check boxes; two tests flip each one once, in this order.
    ''' </summary>
    ReadOnly m_checkBoxes As String() = {"chkSendAllReminders", "chkHighImportance", "chkLimitWanted", "chkDeleteAfterSend"}

    Dim m_form As New Form
    Dim m_host As New TestHost
    Dim m_page As IModulePropAPI
    ''' <summary>
    ''' Text the timer types into any input box. Left at "", the address book returns Nothing,
    ''' because it treats blank input as no choice.
    ''' </summary>
    Dim m_answer As String = ""
    ''' <summary>
    ''' Title of each dialog the timer handled, in the order it met them.
    ''' </summary>
    Dim m_dialogs As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it also ticks inside the message loop of a
    ''' modal dialog. That lets it answer a dialog while the test is blocked in the call that opened
    ''' it.
    ''' </summary>
    Dim WithEvents m_timer As New Timer With {.Interval = 50, .Enabled = True}

    ''' <summary>
    ''' DeleteSetting raises an error when the section is absent, so it runs only when
    ''' GetAllSettings finds something.
    ''' </summary>
    Public Sub New()
        If GetAllSettings(m_app, m_section) IsNot Nothing Then DeleteSetting(m_app, m_section)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first, so no tick can walk the open forms while the form is being
        ' disposed.
        m_timer.Dispose()
        m_form.Dispose()
    End Sub

    Private Sub OpenPage()
        m_page = CreateObject("UC1_NET.UC1")
        ' The host is set before the page joins the form and is shown, so calls the page makes
        ' from then on reach m_host.
        m_page.SetHost(m_host)
        m_form.Controls.Add(m_page)
        m_form.Show()
    End Sub

    Private Function Find(ByVal theName As String) As Control
        ' Searches nested controls too; an unknown name throws on index 0 and so fails the test.
        Return m_form.Controls.Find(theName, True)(0)
    End Function

    Private Sub Toggle(ByVal theName As String)
        With CType(Find(theName), CheckBox)
            ' Setting CheckState flips the box and raises its change events, as a click would.
            .CheckState = If(.Checked, CheckState.Unchecked, CheckState.Checked)
        End With
    End Sub

    Private Sub MoveOnto(ByVal theControl As Control)
        ' OnMouseMove is protected, so it is called by reflection to raise MouseMove at (1,1)
        ' without a real cursor.
        GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(theControl, {New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0)})
    End Sub

    Private Sub m_timer_Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
        ' ToList takes a snapshot because closing a form changes OpenForms during the loop. Every
        ' form other than the test form counts as a dialog.
        For Each oDialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot m_form).ToList()
            m_dialogs.Add(oDialog.Text)
            Dim oBoxes = oDialog.Controls.OfType(Of TextBox)()
            If oBoxes.Any() Then
                oBoxes.First().Text = m_answer
                ' An input box gets the answer and is accepted; a form with no text box is simply
                ' closed.
                oDialog.AcceptButton.PerformClick()
            Else
                oDialog.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' With no saved section, opening writes defaults (EmailTo "", SendAllReminders "1") but leaves
    ''' the page clean and tells the host nothing.
    ''' </summary>
    <Fact> Public Sub OpenShowsCaptionsAndWritesDefaults()
        OpenPage()
        Assert.Equal("To...", Find("cmdTo").Text)
        Assert.Equal("General Options", Find("frmOptions").Text)
        Assert.Equal("Reminder:", Find("txtEmailToSubject").Text)
        Assert.Equal("", GetSetting(m_app, m_section, "EmailTo", "Not Found"))
        Assert.Equal("1", GetSetting(m_app, m_section, "SendAllReminders"))
        Assert.True(CType(Find("chkSendAllReminders"), CheckBox).Checked)
        Assert.False(m_page.Dirty)
        Assert.Equal(0, m_host.StatusChanges)
    End Sub

    ''' <summary>
    ''' With EmailTo already saved, no default is written for SendAllReminders, so it still reads
    ''' "none".
    ''' </summary>
    <Fact> Public Sub OpenKeepsSavedValues()
        SaveSetting(m_app, m_section, "EmailTo", "a@x")
        OpenPage()
        Assert.Equal("a@x", Find("txtEmailTo").Text)
        Assert.Equal("none", GetSetting(m_app, m_section, "SendAllReminders", "none"))
    End Sub

    ''' <summary>
    ''' Seven edits in all, three texts then four boxes; after the n-th edit the host has been told
    ''' n times.
    ''' </summary>
    <Fact> Public Sub EachEditMarksDirtyAndTellsHost()
        OpenPage()
        Dim iCount As Integer = 0
        For Each strName In {"txtEmailTo", "txtEmailToSubject", "txtLimitCount"}
            Find(strName).Text = "7"
            iCount += 1
            Assert.Equal(iCount, m_host.StatusChanges)
        Next
        For Each strName In m_checkBoxes
            Toggle(strName)
            iCount += 1
            Assert.Equal(iCount, m_host.StatusChanges)
        Next
        Assert.True(m_page.Dirty)
    End Sub

    ''' <summary>
    ''' txtLimitCount starts disabled and follows chkLimitWanted each way.
    ''' </summary>
    <Fact> Public Sub LimitToggleEnablesCount()
        OpenPage()
        Assert.False(Find("txtLimitCount").Enabled)
        Toggle("chkLimitWanted")
        Assert.True(Find("txtLimitCount").Enabled)
        Toggle("chkLimitWanted")
        Assert.False(Find("txtLimitCount").Enabled)
    End Sub

    ''' <summary>
    ''' Worked case: "B &lt;b@y&gt;; c@z" parses to (B, b@y) and ("", c@z). The names are appended
    ''' to "A" with "c@z" standing in for the blank name, and the addresses are appended to the
    ''' Tag's "a@x".
    ''' </summary>
    <Fact> Public Sub ChosenRecipientsAreAppended()
        SaveSetting(m_app, m_section, "EmailTo", "A")
        SaveSetting(m_app, m_section, "EmailToRecips", "a@x")
        OpenPage()
        m_answer = "B <b@y>; c@z"
        CType(Find("cmdTo"), Button).PerformClick()
        Assert.Equal({"Select Recipients"}, m_dialogs)
        Assert.Equal("A; B; c@z", Find("txtEmailTo").Text)
        Assert.Equal("a@x; b@y; c@z", Find("txtEmailTo").Tag)
        Assert.True(m_page.Dirty)
    End Sub

    ''' <summary>
    ''' m_answer is "", so the chooser returns Nothing and the box and Dirty stay as they were.
    ''' </summary>
    <Fact> Public Sub ChoosingNothingLeavesTheBox()
        SaveSetting(m_app, m_section, "EmailTo", "A")
        OpenPage()
        CType(Find("cmdTo"), Button).PerformClick()
        Assert.Equal("A", Find("txtEmailTo").Text)
        Assert.False(m_page.Dirty)
    End Sub

    ''' <summary>
    ''' " a@x " is saved trimmed. Each toggle flips its default, so SendAllReminders goes from 1 to
    ''' 0 and the others go to 1. EmailToRecips is saved as "".
    ''' </summary>
    <Fact> Public Sub ApplySavesEverySetting()
        OpenPage()
        Find("txtEmailTo").Text = " a@x "
        Find("txtEmailToSubject").Text = "S"
        Find("txtLimitCount").Text = "12"
        For Each strName In m_checkBoxes
            Toggle(strName)
        Next
        m_page.Apply()
        Assert.False(m_page.Dirty)
        Assert.Equal({"a@x", "", "S", "0", "1", "1", "12", "1"}, {"EmailTo", "EmailToRecips", "EmailToSubject", "SendAllReminders", "HighImportance", "LimitWanted", "LimitCount", "DeleteAfterSend"}.Select(Function(k) GetSetting(m_app, m_section, k, "missing")))
    End Sub

    ''' <summary>
    ''' LoadValues drops unsaved edits. Because LimitWanted is saved as 1, the restored count box is
    ''' also enabled again.
    ''' </summary>
    <Fact> Public Sub LoadValuesBringsBackSavedValues()
        SaveSetting(m_app, m_section, "EmailTo", "a@x")
        SaveSetting(m_app, m_section, "LimitWanted", "1")
        SaveSetting(m_app, m_section, "LimitCount", "40")
        SaveSetting(m_app, m_section, "DeleteAfterSend", "1")
        OpenPage()
        Find("txtEmailTo").Text = "b@y"
        Find("txtLimitCount").Text = "3"
        Toggle("chkDeleteAfterSend")
        m_page.LoadValues()
        Assert.Equal("a@x", Find("txtEmailTo").Text)
        Assert.Equal("40", Find("txtLimitCount").Text)
        Assert.True(Find("txtLimitCount").Enabled)
        Assert.True(CType(Find("chkDeleteAfterSend"), CheckBox).Checked)
    End Sub

    ''' <summary>
    ''' A non-numeric count is shown as written with no dialog, and later settings such as
    ''' DeleteAfterSend still load.
    ''' </summary>
    <Fact> Public Sub NonNumericLimitIsShownAndTheLoadGoesOn()
        SaveSetting(m_app, m_section, "LimitCount", "abc")
        SaveSetting(m_app, m_section, "DeleteAfterSend", "1")
        OpenPage()
        Assert.Empty(m_dialogs)
        Assert.Equal("abc", Find("txtLimitCount").Text)
        Assert.True(CType(Find("chkDeleteAfterSend"), CheckBox).Checked)
    End Sub

    ''' <summary>
    ''' Disabling never warns. Enabling warns once through a dialog titled Email Reminders while
    ''' EmailTo is unsaved, and not after it is saved.
    ''' </summary>
    <Fact> Public Sub EnabledSetsControlsAndWarnsWhenNotConfigured()
        OpenPage()
        m_page.Enabled = False
        Assert.False(Find("frmEmailAddress").Enabled)
        Assert.False(Find("frmOptions").Enabled)
        Assert.Empty(m_dialogs)
        m_page.Enabled = True
        Assert.True(Find("frmOptions").Enabled)
        Assert.Equal({"Email Reminders"}, m_dialogs)
        SaveSetting(m_app, m_section, "EmailTo", "a@x")
        m_page.Enabled = True
        Assert.Single(m_dialogs)
    End Sub

    ''' <summary>
    ''' Only the saved address counts, not the box text. Any other message also answers "ok".
    ''' </summary>
    <Fact> Public Sub ModuleConfiguredCountsSavedAddressOnly()
        OpenPage()
        Find("txtEmailTo").Text = "a@x"
        Assert.Equal("no", m_page.SendPropMessage("ModuleConfiguredCorrectly", ""))
        m_page.Apply()
        Assert.Equal("ok", m_page.SendPropMessage("ModuleConfiguredCorrectly", ""))
        Assert.Equal("ok", m_page.SendPropMessage("Other", ""))
    End Sub

    ''' <summary>
    ''' Two moves onto the same control send its help once, for each of the nine controls.
    ''' </summary>
    <Fact> Public Sub HoverSendsEachControlsHelpOnce()
        OpenPage()
        Dim oHelp As New Dictionary(Of String, String) From {{"frmEmailAddress", "Where the email reminders are sent, and the subject they carry."}, {"cmdTo", "Choose the recipients from the address book."}, {"txtEmailTo", "Type the email addresses where reminders are to be sent, or choose them with To..."}, {"frmOptions", "Which reminders are sent, and how."}, {"chkSendAllReminders", "Send an email for every flagged item whose reminder pops up."}, {"chkHighImportance", "Mark every email reminder as high importance."}, {"chkLimitWanted", "Cut the text of each email reminder to the number of characters given."}, {"txtLimitCount", "The most characters an email reminder may hold."}, {"txtEmailToSubject", "Text put before the original subject of each email reminder."}}
        For Each oPair In oHelp
            m_host.HotHelp.Clear()
            MoveOnto(Find(oPair.Key))
            MoveOnto(Find(oPair.Key))
            Assert.Equal({oPair.Value}, m_host.HotHelp)
        Next
    End Sub

    ''' <summary>
    ''' The expected tail is help, help, "", help. A reset lets the same help be sent again, and an
    ''' edit sends "" and then lets the next hover resend.
    ''' </summary>
    <Fact> Public Sub HelpIsSentAgainAfterResetOrEdit()
        OpenPage()
        MoveOnto(Find("cmdTo"))
        m_page.SendPropMessage("ResetHelpText", "")
        MoveOnto(Find("cmdTo"))
        Find("txtEmailTo").Text = "a@x"
        MoveOnto(Find("cmdTo"))
        Assert.Equal({"Choose the recipients from the address book.", "Choose the recipients from the address book.", "", "Choose the recipients from the address book."}, m_host.HotHelp.Skip(m_host.HotHelp.Count - 4))
    End Sub

    ''' <summary>
    ''' After the page is disposed, hovering a control it held sends no help and opens no dialog.
    ''' </summary>
    <Fact> Public Sub DisposeLetsTheHostGo()
        OpenPage()
        Dim oButton = Find("cmdTo")
        m_host.HotHelp.Clear()
        CType(m_page, Control).Dispose()
        MoveOnto(oButton)
        Assert.Empty(m_host.HotHelp)
        Assert.Empty(m_dialogs)
    End Sub

End Class
