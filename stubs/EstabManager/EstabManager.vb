' Stand-in for the Estab Manager (EM.exe), the maker's separate program that the editor's
' "Run Estab Manager" and "Compile Estab File" menu items start. It is not the real program: it
' only checks that an estab file holds what a compile needs and reports each fault as
' "ERROR: object <id> (<type>): <message>", the line the editor's output pane opens on a
' double-click. It writes no file.
Module EstabManager

    Private m_nErrors As Integer

    Function Main(ByVal in_astrArgs() As String) As Integer
        If in_astrArgs.Length = 2 AndAlso in_astrArgs(0) = "-compile" Then
            Return Compile(in_astrArgs(1))
        End If

        Console.WriteLine("Estab Manager stand-in: EM.exe -compile <estab file> checks the file's ids, names and references.")
        If in_astrArgs.Length = 0 Then Return 0
        Return 1
    End Function

    Private Sub ReportError(ByVal in_xmlObject As XmlElement, ByVal in_strMessage As String)
        Console.WriteLine("ERROR: object " & in_xmlObject.GetAttribute("id") & " (" & in_xmlObject.Name & "): " & in_strMessage)
        m_nErrors += 1
    End Sub

    ' Reports a reference whose id names no object of one of the allowed types.
    Private Sub CheckReference(ByVal in_xmlObject As XmlElement, ByVal in_colObjects As Hashtable, ByVal in_strID As String, ByVal ParamArray in_astrTypes() As String)
        Dim xmlTarget As XmlElement = CType(in_colObjects(in_strID), XmlElement)
        If xmlTarget Is Nothing OrElse Array.IndexOf(in_astrTypes, xmlTarget.Name) = -1 Then
            ReportError(in_xmlObject, "refers to object " & in_strID & ", which is not a " & String.Join(" or ", in_astrTypes))
        End If
    End Sub

    Private Function Compile(ByVal in_strFilename As String) As Integer
        Dim xmlDoc As New XmlDocument()
        Try
            xmlDoc.Load(in_strFilename)
        Catch ex As Exception
            Console.WriteLine("ERROR: cannot read " & in_strFilename & ": " & ex.Message)
            Return 1
        End Try

        Dim xmlObjects As XmlNodeList = xmlDoc.DocumentElement.SelectNodes( _
            "side|side/nation|side/nation/service|side/nation/service/force|weapon|ammo|vehicle|formation-effects")
        Dim colObjects As New Hashtable()
        Dim nID As Integer

        For Each xmlObject As XmlElement In xmlObjects
            If Not Integer.TryParse(xmlObject.GetAttribute("id"), nID) Then
                ReportError(xmlObject, "the id is not a whole number")
            Else
                colObjects(nID.ToString()) = xmlObject
            End If

            If xmlObject.Name <> "formation-effects" AndAlso xmlObject.SelectSingleNode("name[normalize-space()]") Is Nothing Then
                ReportError(xmlObject, "the name is empty")
            End If
        Next

        For Each xmlObject As XmlElement In xmlObjects
            Select Case xmlObject.Name
                Case "force"
                    For Each xmlRef As XmlElement In xmlObject.SelectNodes("equipment-list/equipment")
                        CheckReference(xmlObject, colObjects, xmlRef.GetAttribute("equipment-object-id"), "weapon", "vehicle")
                    Next
                    For Each xmlRef As XmlElement In xmlObject.SelectNodes("ammo-list/ammo")
                        CheckReference(xmlObject, colObjects, xmlRef.GetAttribute("ammo-object-id"), "ammo")
                    Next
                    Dim nRanks As Integer = xmlObject.SelectNodes("../rank-list/rank").Count
                    Dim xmlRank As XmlNode = xmlObject.SelectSingleNode("commander-rank")
                    Dim nRank As Integer
                    If xmlRank Is Nothing OrElse Not Integer.TryParse(xmlRank.InnerText, nRank) OrElse nRank < 0 OrElse nRank >= nRanks Then
                        ReportError(xmlObject, "the commander rank is not in the service's rank list")
                    End If
                Case "weapon", "vehicle"
                    For Each xmlRef As XmlElement In xmlObject.SelectNodes("armaments/armament")
                        CheckReference(xmlObject, colObjects, xmlRef.GetAttribute("equipment-object-id"), "weapon")
                    Next
                    For Each xmlRef As XmlElement In xmlObject.SelectNodes("performance-list/performance/ammo[@object-id != '-1']")
                        CheckReference(xmlObject, colObjects, xmlRef.GetAttribute("object-id"), "ammo")
                    Next
            End Select
        Next

        Console.WriteLine("Compile finished: " & xmlObjects.Count & " objects, " & m_nErrors & " errors.")
        If m_nErrors > 0 Then Return 1
        Return 0
    End Function

End Module
