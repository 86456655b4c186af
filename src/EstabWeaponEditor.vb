' Edits one weapon object held in an EstabDocument. PopulateEditor copies the weapon's XML into
' text boxes, combo boxes, an image selector, an armaments list and one performance editor per
' fire type in lbFireType. GetEstabXML builds a new weapon element from those controls, and
' RequestClose passes it to UpdateEstabObject. Events from the document raise KillMe when this
' weapon is deleted or the document closes, and OnDestroyed deregisters the control.
' PopulateEditor must run first, because it sets the document, the object id and the editor array
' that later calls use.
Imports System.Xml

Partial Public Class EstabWeaponEditor
    Inherits System.Windows.Forms.UserControl
    Implements EstabEditor.IEstabObjectEditor

    ''' <summary>
    ''' WithEvents wires the EstabDeleted and DocumentClosing handlers below to whichever document
    ''' is assigned here.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument
    Private m_nObjectID As Integer
    ''' <summary>
    ''' Holds one performance editor per lbFireType item, at the same index as that item.
    ''' </summary>
    Private m_wpePerformanceEditors() As EstabWeaponPerformanceEditor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As System.Xml.XmlElement) Implements IEstabObjectEditor.PopulateEditor
        'Populate the dialog
        m_docEstabDocument = in_docEstabDocument
        ' CInt throws if the id attribute is not numeric, so the editor is never registered for
        ' such XML.
        m_nObjectID = CInt(in_xmlEstabXML.GetAttribute("id"))
        ' Paired with DeregisterObjectWindow in OnDestroyed.
        m_docEstabDocument.RegisterObjectWindow(Me)

        ' SelectSingleNode returns Nothing when the element is absent, so InnerText would throw;
        ' name and description must exist.
        txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText
        txtDescription.Text = in_xmlEstabXML.SelectSingleNode("description").InnerText

        EstabEditorFunctions.SetComboBoxEnum(cbWeaponType, in_xmlEstabXML, "type")
        EstabEditorFunctions.SetComboBoxEnum(cbPrimaryRole, in_xmlEstabXML, "primary-role")
        chkIsSingleShot.Checked = EstabXMLFunctions.GetEstabXMLBoolean(in_xmlEstabXML, "single-shot")
        chkMustDeployToFire.Checked = EstabXMLFunctions.GetEstabXMLBoolean(in_xmlEstabXML, "must-deploy-to-fire")

        imgselPicture.Document = in_docEstabDocument
        imgselPicture.SelectedImageID = EstabXMLFunctions.GetEstabXMLImageID(CType(in_xmlEstabXML.SelectSingleNode("picture"), XmlElement))
        EstabXMLFunctions.SetEstabXMLEquipmentSize(in_xmlEstabXML, txtWidth, txtHeight, txtLength, txtWeight)

        ' Must precede the loop below, which indexes the array this call fills.
        InitialisePerformanceEditors()

        txtCalibre.Text = EstabXMLFunctions.GetXMLString(in_xmlEstabXML, "calibre")
        txtMuzzleVelocity.Text = EstabXMLFunctions.GetXMLString(in_xmlEstabXML, "muzzle-velocity")
        txtCrew.Text = EstabXMLFunctions.GetXMLString(in_xmlEstabXML, "crew")
        txtReliability.Text = EstabXMLFunctions.GetXMLString(in_xmlEstabXML, "reliability")

        Dim nPerformanceIndex As Integer
        Dim strPerformanceType As String
        Dim xmlPerformance As System.Xml.XmlElement

        ' Each fire type is looked up by its list text; an item "X" gives the path
        ' performance-list/performance[@fire-type='X']. A match checks and fills the editor; no
        ' match leaves it unchecked and disabled.
        For nPerformanceIndex = 0 To lbFireType.Items.Count - 1

            m_wpePerformanceEditors(nPerformanceIndex).Document = in_docEstabDocument
            strPerformanceType = "performance-list/performance[@fire-type='" & lbFireType.Items(nPerformanceIndex) & "']"
            xmlPerformance = CType(in_xmlEstabXML.SelectSingleNode(strPerformanceType), System.Xml.XmlElement)
            If Not xmlPerformance Is Nothing Then
                ' SetItemChecked raises ItemCheck, whose handler sets Enabled as well, so the next
                ' line only restates it.
                lbFireType.SetItemChecked(nPerformanceIndex, True)
                m_wpePerformanceEditors(nPerformanceIndex).Enabled = True
                m_wpePerformanceEditors(nPerformanceIndex).Populate(xmlPerformance)
            Else
                lbFireType.SetItemChecked(nPerformanceIndex, False)
                m_wpePerformanceEditors(nPerformanceIndex).Enabled = False
            End If

        Next nPerformanceIndex

        ' Index 2 is the Armaments page in the designer's tab order. Taking it out of the tab
        ' control hides its tab; its list below still carries the armaments into GetEstabXML.
        TabControl1.TabPages.Remove(TabControl1.TabPages.Item(2))

        equipArmaments.Document = in_docEstabDocument
        equipArmaments.AllowWeapons = True
        ' Clear runs before Populate so that calling PopulateEditor again does not add the
        ' armaments twice.
        equipArmaments.Clear()
        equipArmaments.Populate(CType(in_xmlEstabXML.SelectSingleNode("armaments"), XmlElement))
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            Return "Weapon - " & txtName.Text
        End Get
    End Property

    Public Function GetEstabXML() As System.Xml.XmlElement Implements IEstabObjectEditor.GetEstabXML
        Dim xmlDoc As New System.Xml.XmlDocument
        ' Each call builds a fresh XmlDocument. The armaments and performance-list elements are
        ' filled first so they can be passed as finished children below.
        Dim xmlEquipXML As XmlElement = EstabXMLFunctions.CreateXMLElement(xmlDoc, "armaments")
        Dim xmlPerfTop As XmlElement
        ' The string arguments give the names AddEquipmentXML uses for the entries it writes into
        ' xmlEquipXML.
        equipArmaments.AddEquipmentXML(xmlDoc, xmlEquipXML, "weapon", "armament", _
            "equipment-object-id", "equipment-name", "qty")
        xmlPerfTop = EstabXMLFunctions.CreateXMLElement(xmlDoc, "performance-list")
        AddEstabPerformanceXML(xmlDoc, xmlPerfTop)

        ' Children are written in argument order. Type and primary role come from the combo boxes'
        ' Text, and the check boxes pass their Checked values.
        GetEstabXML = EstabXMLFunctions.CreateXMLElement(xmlDoc, "weapon", _
            EstabXMLFunctions.CreateXMLAttribute(xmlDoc, "id", m_nObjectID), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "name", txtName.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "description", txtDescription.Text), _
            EstabXMLFunctions.CreateEstabXMLImage(xmlDoc, "picture", imgselPicture.SelectedImageID), _
            EstabXMLFunctions.CreateEstabXMLEquipmentSize(xmlDoc, txtWidth, txtHeight, txtLength, txtWeight), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "crew", txtCrew.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "reliability", txtReliability.Text), _
            xmlEquipXML, _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "type", cbWeaponType.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "single-shot", chkIsSingleShot.Checked), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "primary-role", cbPrimaryRole.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "calibre", txtCalibre.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "muzzle-velocity", txtMuzzleVelocity.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "must-deploy-to-fire", chkMustDeployToFire.Checked), _
            xmlPerfTop _
            )

    End Function

    ''' <summary>
    ''' Only checked fire types produce a performance element, in list order. With three types and
    ''' items 0 and 2 checked, two elements are appended. An unchecked editor's values are not
    ''' saved, although they remain in the editor.
    ''' </summary>
    Public Sub AddEstabPerformanceXML(ByVal in_xmlDoc As System.Xml.XmlDocument, ByVal in_xmlEstab As System.Xml.XmlElement)

        Dim nEditIdx As Integer
        For nEditIdx = 0 To lbFireType.Items.Count - 1
            If lbFireType.GetItemChecked(nEditIdx) Then
                in_xmlEstab.AppendChild(m_wpePerformanceEditors(nEditIdx).GetXML(in_xmlDoc))
            End If
        Next nEditIdx
    End Sub

    Private Sub InitialisePerformanceEditors()
        ' ReDim to Count gives Count + 1 slots; every loop stops at Count - 1, so the last slot
        ' stays Nothing and is never read.
        ReDim m_wpePerformanceEditors(lbFireType.Items.Count)
        Dim nPerformanceIndex As Integer
        For nPerformanceIndex = 0 To lbFireType.Items.Count - 1

            ' Slot 0 reuses the designer's PerformanceEditor. The others copy its size, location
            ' and anchor and share its parent, so they stack in the same place and start hidden.
            If nPerformanceIndex = 0 Then
                m_wpePerformanceEditors(nPerformanceIndex) = PerformanceEditor
            Else
                m_wpePerformanceEditors(nPerformanceIndex) = New EstabWeaponPerformanceEditor

                m_wpePerformanceEditors(nPerformanceIndex).Size = PerformanceEditor.Size
                m_wpePerformanceEditors(nPerformanceIndex).Location = PerformanceEditor.Location
                m_wpePerformanceEditors(nPerformanceIndex).Anchor = PerformanceEditor.Anchor
                m_wpePerformanceEditors(nPerformanceIndex).Visible = False
                PerformanceEditor.Parent.Controls.Add(m_wpePerformanceEditors(nPerformanceIndex))
            End If

            m_wpePerformanceEditors(nPerformanceIndex).Text = CStr(lbFireType.Items(nPerformanceIndex))
        Next nPerformanceIndex

    End Sub

    Private Sub lbFireType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFireType.SelectedIndexChanged
        Dim nEditIdx As Integer

        For nEditIdx = 0 To lbFireType.Items.Count - 1
            ' Only the editor at the selected index is shown; a SelectedIndex of -1 hides them
            ' all.
            m_wpePerformanceEditors(nEditIdx).Visible = (lbFireType.SelectedIndex = nEditIdx)
        Next nEditIdx

    End Sub

    Private Sub lbFireType_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lbFireType.ItemCheck
        ' ItemCheck fires before the check state changes, so e.NewValue is used rather than
        ' GetItemChecked. Indeterminate counts as enabled.
        m_wpePerformanceEditors(e.Index).Enabled = (e.NewValue <> CheckState.Unchecked)
    End Sub

    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As XmlElement) Handles m_docEstabDocument.EstabDeleted

        Dim nPerfEdit As Integer
        ' Deletion of this weapon closes the editor. Any other deletion is passed to every
        ' performance editor and to the armaments list.
        If in_nEstabID = m_nObjectID Then
            RaiseEvent KillMe()
        Else
            For nPerfEdit = 0 To lbFireType.Items.Count - 1
                m_wpePerformanceEditors(nPerfEdit).OnEstabDestroyed(in_nEstabID, in_xmlEstabXML)
            Next nPerfEdit

            equipArmaments.OnEstabDestroyed(in_nEstabID, in_xmlEstabXML)
        End If
    End Sub

    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        RaiseEvent KillMe()
    End Sub

    Public Sub OnDestroyed() Implements IEstabObjectEditor.OnDestroyed
        m_docEstabDocument.DeregisterObjectWindow(Me)
        ' Clearing the WithEvents field unhooks the document's event handlers. Members that use
        ' m_docEstabDocument, such as RequestClose, would then throw.
        m_docEstabDocument = Nothing
    End Sub

    Public Sub Activate() Implements IEstabObjectEditor.Activate
        RaiseEvent ActivateMe()
    End Sub

    Public Function GetViewedObjectID() As Integer Implements IEstabObjectEditor.GetViewedObjectID
        Return m_nObjectID
    End Function

    Public Function RequestClose() As Boolean Implements IEstabObjectEditor.RequestClose
        Try
            ' If building or storing the XML throws, the exception is shown and False is returned,
            ' so the editor stays open with its edits.
            m_docEstabDocument.UpdateEstabObject(GetEstabXML)
            Return True
        Catch ex As Exception
            EstabStandardDialogs.DisplayException(ex)
            Return False
        End Try
    End Function

End Class
