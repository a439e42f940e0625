' Stand-in for the MAPI library behind Outlook's address book, a host program's dialog that is not
' rebuilt here: an InputBox asks for the recipients instead.
Namespace Redemption

    ''' <summary>
    ''' The address-book session that CreateObject("SSOutlook.SSMAPIUtils") makes.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("SSOutlook.SSMAPIUtils")> Public Class MAPIUtils

        ''' <summary>
        ''' Asks for recipients typed as "Display Name &lt;address&gt;" or a bare address, separated
        ''' by ";". Returns Nothing when nothing is typed or the box is cancelled.
        ''' </summary>
        Public Function AddressBook(Optional ByVal theRecipients As Object = Nothing, Optional ByVal theTitle As String = "", Optional ByVal theOneAddress As Boolean = False, Optional ByVal theResolve As Boolean = False, Optional ByVal theLists As Integer = 1, Optional ByVal theToLabel As String = "") As SafeRecipients
            Dim strTyped As String = InputBox(theToLabel, theTitle)
            Dim oRecips As New SafeRecipients
            Dim strEntry As String
            Dim iOpen As Integer

            If Trim(strTyped) = "" Then Return Nothing

            For Each strEntry In strTyped.Split(";"c)
                strEntry = Trim(strEntry)
                iOpen = strEntry.IndexOf("<")
                If iOpen >= 0 And strEntry.EndsWith(">") Then
                    oRecips.m_items.Add(New SafeRecipient With {.Name = Trim(strEntry.Substring(0, iOpen)), .Address = Trim(strEntry.Substring(iOpen + 1, strEntry.Length - iOpen - 2))})
                ElseIf strEntry <> "" Then
                    oRecips.m_items.Add(New SafeRecipient With {.Name = "", .Address = strEntry})
                End If
            Next
            Return oRecips
        End Function

        ''' <summary>
        ''' Ends the session; the stand-in holds nothing to release.
        ''' </summary>
        Public Sub Cleanup()
        End Sub

    End Class

    Public Class SafeRecipients
        Friend m_items As New List(Of SafeRecipient)

        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        ''' <summary>
        ''' The recipient at theIndex, counted from 1.
        ''' </summary>
        Public Function Item(ByVal theIndex As Integer) As SafeRecipient
            Return m_items(theIndex - 1)
        End Function
    End Class

    Public Class SafeRecipient
        Public Property Name As String
        Public Property Address As String
    End Class

End Namespace
