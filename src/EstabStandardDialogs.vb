' Builds and shows the editor's standard message boxes: an error report for an exception, a delete
' confirmation whose wording depends on the estab's element name, and an exit confirmation. Both
' confirmations return True only when the user picks Yes.
Imports System.Xml

Module EstabStandardDialogs

    Public Sub DisplayException(ByVal in_excException As Exception)
        ' Delegates with a default preamble, so both overloads produce the same layout.
        DisplayException(in_excException, "An error has occurred")
    End Sub

    Public Sub DisplayException(ByVal in_excException As Exception, _
                                ByVal in_strPreamble As String)

        ' Exception.ToString() is shown rather than Message, so the user sees the type, stack
        ' trace and any inner exceptions below the preamble.
        MsgBox(in_strPreamble + ":" + vbCrLf + vbCrLf + in_excException.ToString(), _
               MsgBoxStyle.OKOnly + MsgBoxStyle.Critical)

    End Sub

    Public Function ConfirmEstabDeletion(ByVal in_xmlEstab As XmlElement) As Boolean
        Dim l_strMessage As String

        ' The element name itself is the noun, e.g. a <nation> whose name child is "Blue" gives
        ' "delete the nation 'Blue'?"; the element must have a name child.
        l_strMessage = "Are you sure you want to delete the " + _
                       in_xmlEstab.Name + " '" + in_xmlEstab.SelectSingleNode("name").InnerText + _
                       "'?"

        ' Only these three names get a cascade warning; any other element gets the bare question.
        Select Case in_xmlEstab.Name
            Case "service"
                l_strMessage += vbCrLf + "All force estabs of this service will also be deleted."
            Case "nation"
                l_strMessage += vbCrLf + "All services and force estabs of this nation will also be deleted."
            Case "side"
                l_strMessage += vbCrLf + "All nations, services and force estabs of this side will also be deleted."
        End Select

        If MessageBox.Show(l_strMessage, "Estab Editor", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function ConfirmProgramExit() As Boolean
        Dim l_strMessage As String

        l_strMessage = "Are you sure you want to exit?"

        If MessageBox.Show(l_strMessage, "Exit", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
           DialogResult.Yes Then

            Return True
        Else
            Return False
        End If

    End Function

End Module
