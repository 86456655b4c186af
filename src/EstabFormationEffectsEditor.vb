' Edits a single formation-effects object. PopulateEditor copies values from its XML element into
' text boxes and combo boxes, and GetEstabXML rebuilds a "formation-effects" element from whatever
' the controls hold now. The per-facing controls are kept in three arrays indexed in the same
' order as EstabEditorConstants.kEstabXML_UnitFacings, so reading and writing both walk one loop
' over that constant. On populate the editor registers with the owning EstabDocument. It raises
' KillMe when that document closes or deletes the viewed object, and deregisters in OnDestroyed.
' RequestClose pushes the rebuilt XML back into the document before allowing the close.
Imports System.Xml
Partial Public Class EstabFormationEffectsEditor
    Inherits System.Windows.Forms.UserControl
    Implements IEstabObjectEditor

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on OnEstabDestroyed and OnDocumentClosing follow
    ''' whichever document is assigned; setting it to Nothing in OnDestroyed detaches those
    ''' handlers.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument
    ''' <summary>
    ''' Read from the "id" attribute at populate time; it is compared against deletion notices and
    ''' written back unchanged as the id attribute.
    ''' </summary>
    Private m_nObjectID As Integer
    Private m_txtFiringPercentages As TextBox()
    Private m_txtTargetPercentages As TextBox()
    Private m_cbSecurityRatings As ComboBox()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each array holds four controls in front, left, right, rear order, and the loops index
        ' them by position in kEstabXML_UnitFacings, so that constant must list exactly four
        ' facings in this order or values land in the wrong box or the index overruns.
        Me.m_txtFiringPercentages = New TextBox() {Me.txtFiringPercentFront, Me.txtFiringPercentLeft, Me.txtFiringPercentRight, Me.txtFiringPercentRear}
        Me.m_txtTargetPercentages = New TextBox() {Me.txtTargetPercentFront, Me.txtTargetPercentLeft, Me.txtTargetPercentRight, Me.txtTargetPercentRear}
        Me.m_cbSecurityRatings = New ComboBox() {Me.cbSecurityFront, Me.cbSecurityLeft, Me.cbSecurityRight, Me.cbSecurityRear}

        ' Only the front combo's items are filled in the designer; the other three are cleared and
        ' refilled from it so all four offer the same list, and each item must be a String for the
        ' For Each to succeed.
        Me.cbSecurityLeft.Items.Clear()
        Me.cbSecurityRight.Items.Clear()
        Me.cbSecurityRear.Items.Clear()
        Dim strSecurityRating As String
        For Each strSecurityRating In Me.cbSecurityFront.Items
            Me.cbSecurityLeft.Items.Add(strSecurityRating)
            Me.cbSecurityRight.Items.Add(strSecurityRating)
            Me.cbSecurityRear.Items.Add(strSecurityRating)
        Next

    End Sub

#End Region

    Private Sub SetComboBoxEnum(ByVal in_cbEnumCombo As ComboBox, ByVal in_xmlParentElement As XmlElement, ByVal in_strEnumNodeName As String)
        ' FindStringExact returns -1 when the text matches no item, and setting SelectedIndex to
        ' -1 leaves the combo with no selection; a missing node makes SelectSingleNode return
        ' Nothing and this line throw.
        in_cbEnumCombo.SelectedIndex = in_cbEnumCombo.FindStringExact(in_xmlParentElement.SelectSingleNode(in_strEnumNodeName).InnerText)
    End Sub

    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As XmlElement) Implements IEstabObjectEditor.PopulateEditor
        Me.m_docEstabDocument = in_docEstabDocument
        ' A non-numeric id makes CInt throw before the editor registers with the document.
        Me.m_nObjectID = CInt(in_xmlEstabXML.GetAttribute("id"))
        Me.m_docEstabDocument.RegisterObjectWindow(Me)

        Me.txtFormationName.Text = in_xmlEstabXML.SelectSingleNode("@type").InnerText
        Me.txtMovingCohesionLevel.Text = in_xmlEstabXML.SelectSingleNode("moving-cohesion-level").InnerText
        Me.txtFrontagePerMan.Text = in_xmlEstabXML.SelectSingleNode("frontage-per-man").InnerText
        Me.txtDepthPerMan.Text = in_xmlEstabXML.SelectSingleNode("depth-per-man").InnerText

        Dim nFacing As Integer
        ' Every facing child must exist under firing-percentages, target-percentages and security,
        ' since a missing node gives Nothing and its InnerText throws.
        For nFacing = LBound(EstabEditorConstants.kEstabXML_UnitFacings) To UBound(EstabEditorConstants.kEstabXML_UnitFacings)
            Me.m_txtFiringPercentages(nFacing).Text = in_xmlEstabXML.SelectSingleNode("firing-percentages/" + EstabEditorConstants.kEstabXML_UnitFacings(nFacing)).InnerText
            Me.m_txtTargetPercentages(nFacing).Text = in_xmlEstabXML.SelectSingleNode("target-percentages/" + EstabEditorConstants.kEstabXML_UnitFacings(nFacing)).InnerText
            SetComboBoxEnum(Me.m_cbSecurityRatings(nFacing), in_xmlEstabXML, "security/" + EstabEditorConstants.kEstabXML_UnitFacings(nFacing))
        Next
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            ' Reads the name box each time it is asked, so the title tracks edits only when a
            ' container re-reads it.
            Return "Formation Effects - " + Me.txtFormationName.Text
        End Get
    End Property

    Public Function GetEstabXML() As System.Xml.XmlElement Implements IEstabObjectEditor.GetEstabXML
        Dim docEstabXML As New XmlDocument()
        ' The text values are copied as typed with no numeric check, so validation, if any,
        ' happens in UpdateEstabObject.
        Dim xmlElement As XmlElement = EstabXMLFunctions.CreateXMLElement(docEstabXML, "formation-effects", _
                                                                EstabXMLFunctions.CreateXMLAttribute(docEstabXML, "id", Me.m_nObjectID), _
                                                                EstabXMLFunctions.CreateXMLAttribute(docEstabXML, "type", Me.txtFormationName.Text), _
                                          EstabXMLFunctions.CreateXMLElement(docEstabXML, "moving-cohesion-level", Me.txtMovingCohesionLevel.Text), _
                                          EstabXMLFunctions.CreateXMLElement(docEstabXML, "frontage-per-man", Me.txtFrontagePerMan.Text), _
                                          EstabXMLFunctions.CreateXMLElement(docEstabXML, "depth-per-man", Me.txtDepthPerMan.Text))
        Dim xmlFiringPercentages As XmlElement = EstabXMLFunctions.CreateXMLElement(docEstabXML, "firing-percentages")
        Dim xmlTargetPercentages As XmlElement = EstabXMLFunctions.CreateXMLElement(docEstabXML, "target-percentages")
        Dim xmlSecurity As XmlElement = EstabXMLFunctions.CreateXMLElement(docEstabXML, "security")
        Dim nFacing As Integer
        For nFacing = LBound(EstabEditorConstants.kEstabXML_UnitFacings) To UBound(EstabEditorConstants.kEstabXML_UnitFacings)
            xmlFiringPercentages.AppendChild(EstabXMLFunctions.CreateXMLElement(docEstabXML, EstabEditorConstants.kEstabXML_UnitFacings(nFacing), Me.m_txtFiringPercentages(nFacing).Text))
            xmlTargetPercentages.AppendChild(EstabXMLFunctions.CreateXMLElement(docEstabXML, EstabEditorConstants.kEstabXML_UnitFacings(nFacing), Me.m_txtTargetPercentages(nFacing).Text))
            xmlSecurity.AppendChild(EstabXMLFunctions.CreateXMLElement(docEstabXML, EstabEditorConstants.kEstabXML_UnitFacings(nFacing), Me.m_cbSecurityRatings(nFacing).Text))
        Next
        ' The three facing groups are appended after the scalar children, giving the element a
        ' fixed child order.
        xmlElement.AppendChild(xmlFiringPercentages)
        xmlElement.AppendChild(xmlTargetPercentages)
        xmlElement.AppendChild(xmlSecurity)
        Return xmlElement
    End Function

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
        ' Only a deletion of the object this editor shows closes it; deletions of other objects
        ' are ignored.
        If (in_nEstabID = Me.m_nObjectID) Then
            RaiseEvent KillMe()
        End If
    End Sub

    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        RaiseEvent KillMe()
    End Sub

    Public Sub OnDestroyed() Implements IEstabObjectEditor.OnDestroyed
        ' This must run before the field is cleared; afterwards RequestClose would throw on the
        ' null document, which the Catch turns into a displayed error and a False result.
        Me.m_docEstabDocument.DeregisterObjectWindow(Me)
        Me.m_docEstabDocument = Nothing
    End Sub

    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe
    Public Sub Activate() Implements IEstabObjectEditor.Activate
        RaiseEvent ActivateMe()
    End Sub

    Public Function GetViewedObjectID() As Integer Implements IEstabObjectEditor.GetViewedObjectID
        Return Me.m_nObjectID
    End Function

    Public Function RequestClose() As Boolean Implements IEstabObjectEditor.RequestClose
        Try
            ' all details checked, we can go ahead and apply our changes
            Me.m_docEstabDocument.UpdateEstabObject(Me.GetEstabXML())
            Return True
        Catch exException As Exception
            EstabStandardDialogs.DisplayException(exException)
            Return False
        End Try
    End Function

End Class
