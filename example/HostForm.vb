''' <summary>
''' Example host: does the part of the add-in's options dialog for the Email Reminders page, so that
''' every job of the page can be started by hand.
''' </summary>
Public Class HostForm
    Inherits Form

    Dim m_page As IModulePropAPI
    Dim WithEvents m_pageControl As UserControl
    Dim WithEvents cmdApply As New Button With {.Text = "Apply", .Enabled = False}
    Dim WithEvents cmdCancel As New Button With {.Text = "Cancel"}
    Dim WithEvents chkEnabled As New CheckBox With {.Text = "Enabled", .Checked = True}
    Dim lblStatus As New Label With {.Dock = DockStyle.Bottom, .Height = 40}

    Shared Sub Main()
        Application.Run(New HostForm)
    End Sub

    Public Sub New()
        Dim oButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}

        m_page = CreateObject("UC1_NET.UC1")
        m_page.SetHost(Me)
        m_pageControl = m_page
        m_pageControl.Dock = DockStyle.Fill
        oButtons.Controls.AddRange({cmdApply, cmdCancel, chkEnabled})
        Controls.AddRange({m_pageControl, oButtons, lblStatus})
        Text = "Email Reminders"
        ClientSize = New System.Drawing.Size(490, 360)
    End Sub

    ''' <summary>
    ''' Called by the page after each edit: Apply is offered while the page holds unsaved changes.
    ''' </summary>
    Public Sub OnStatusChange()
        cmdApply.Enabled = m_page.Dirty
    End Sub

    Public Sub SetHotHelp(ByVal theHelpText As String, ByVal theErrorText As String)
        lblStatus.Text = theHelpText
    End Sub

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        m_page.Apply()
        OnStatusChange()
        lblStatus.Text = "ModuleConfiguredCorrectly: " & m_page.SendPropMessage("ModuleConfiguredCorrectly", "")
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        m_page.LoadValues()
    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        m_page.Enabled = chkEnabled.Checked
    End Sub

    Private Sub m_pageControl_MouseLeave(sender As Object, e As EventArgs) Handles m_pageControl.MouseLeave
        lblStatus.Text = ""
        m_page.SendPropMessage("ResetHelpText", "")
    End Sub

    Private Sub HostForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        m_pageControl.Dispose()
    End Sub

End Class
