' Stand-in for the add-in's shared utility library: language strings, help texts, theme, the
' application title and message boxes.
Namespace ElnetoShared

    Public Class CYSUtil

        Const m_appTitle As String = "Reminder Add-in"
        Const m_languageFile As String = "Language.ini"

        ''' <summary>
        ''' Fills a new dictionary from the [theSection] part of the language file beside this library,
        ''' which lies beside the program that runs the page. Each "number=text" line gives one
        ''' string; the text is kept as written.
        ''' </summary>
        Public Shared Sub YSUtil_LoadLanguageStrings(ByRef theStrings As Dictionary(Of String, String), ByVal theSection As String)
            Dim strLine As String
            Dim iEquals As Integer
            Dim isInSection As Boolean = False

            theStrings = New Dictionary(Of String, String)
            For Each strLine In IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CYSUtil).Assembly.Location), m_languageFile))
                If strLine.Trim().StartsWith("[") Then
                    isInSection = (strLine.Trim() = "[" & theSection & "]")
                Else
                    iEquals = strLine.IndexOf("=")
                    If isInSection And iEquals > 0 Then
                        theStrings(strLine.Substring(0, iEquals).Trim()) = strLine.Substring(iEquals + 1)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' The text under a string number or a control name, or "" where there is none.
        ''' </summary>
        Public Shared Function YSUtil_GetHelpForControl(ByVal theTexts As Dictionary(Of String, String), ByVal theKey As String) As String
            Return If(theTexts.ContainsKey(theKey), theTexts(theKey), "")
        End Function

        Public Shared Function YSUtil_GetAppTitle() As String
            Return m_appTitle
        End Function

        Public Shared Sub YSUtil_SetTheme(ByVal theControl As Control)
            theControl.BackColor = System.Drawing.Color.FromArgb(234, 241, 250)
        End Sub

        Public Shared Sub YSUtil_MsgBox(ByVal theText As String, ByVal theStyle As MsgBoxStyle, ByVal theTitle As String)
            MsgBox(theText, theStyle, theTitle)
        End Sub

    End Class

End Namespace
