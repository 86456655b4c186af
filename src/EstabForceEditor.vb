' Edits one force element of an establishment document in a tabbed WinForms control.
' PopulateEditor copies values from the force XML into the controls and registers the editor with
' the document. It also records the force id and the id of its parent service element, and holds
' m_bDisableUpdates so the icon preview is drawn only once, at the end. GetEstabXML works the
' other way: it rebuilds a fresh force element from whatever the controls hold now, including the
' icon, equipment and ammo sub-lists, and RequestClose pushes that element back into the document.
' Document events are filtered against the stored ids, so the editor either updates its rank list
' and service id or raises KillMe to ask its container to remove it.
Imports System.Xml

Public Class EstabForceEditor
    Inherits System.Windows.Forms.UserControl
    Implements IEstabObjectEditor

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive EstabDeleted, DocumentClosing,
    ''' ServiceRanksChanged, ForceRanksChanged and EstabMoved. OnDestroyed sets it to Nothing, which
    ''' also unhooks those handlers.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument

    ''' <summary>
    ''' The force's "id" attribute. It is matched against deletion, force-rank and move events, and
    ''' written back as the id of the element GetEstabXML builds.
    ''' </summary>
    Private m_nObjectID As Integer

    ''' <summary>
    ''' The "id" of the force element's parent, the service. It is compared with ServiceRanksChanged
    ''' and re-read when the force is moved.
    ''' </summary>
    Private m_nServiceID As Integer

    ''' <summary>
    ''' True only while PopulateEditor fills the controls. The icon-related change handlers test it,
    ''' so the preview is not redrawn after every combo box is set.
    ''' </summary>
    Private m_bDisableUpdates As Boolean

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As System.Xml.XmlElement) Implements IEstabObjectEditor.PopulateEditor
        m_docEstabDocument = in_docEstabDocument

        '' Again, this is possible a bit drastic
        '' This control tends to be the only "object editor" in the UI and so
        '' the Force Editor unregisters and re registers every Force Edit!!!
        m_nObjectID = CInt(in_xmlEstabXML.GetAttribute("id"))
        ' Registration runs on every populate, Revert included. CInt throws if the "id" attribute
        ' is not numeric, and that happens before anything is registered.
        m_docEstabDocument.RegisterObjectWindow(Me)

        '' Need the serviceID to be able to handle the ranks collection changing ....
        Dim xmlParent As XmlElement = in_xmlEstabXML.ParentNode
        ' Reaches the parent through an implicit cast of ParentNode to XmlElement, so the force
        ' must sit directly under its service element.
        m_nServiceID = CInt(xmlParent.GetAttribute("id"))

        ' Must be set before the first control is assigned, because each assignment can fire a
        ' change handler.
        m_bDisableUpdates = True

        '' Name
        txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText

        '' Type
        EstabEditorFunctions.SetComboBoxEnum(cbForceType, in_xmlEstabXML, "type")
        ' Has to come after the type combo. Setting cbForceType fires
        ' cbForceType_SelectedIndexChanged, which is not gated and refills the sub-types with the
        ' first entry selected; this call then picks the stored sub-type out of the same list.
        SetSubForceComboBox(cbForceType.SelectedIndex, cbSubForceType, in_xmlEstabXML, "sub-type")
        EstabEditorFunctions.SetComboBoxEnum(cbCombatClass, in_xmlEstabXML, "combat-class")
        EstabEditorFunctions.SetComboBoxEnum(cbTargetClass, in_xmlEstabXML, "target-class")
        EstabEditorFunctions.SetComboBoxEnum(cbMoveClass, in_xmlEstabXML, "move-type")
        EstabEditorFunctions.SetComboBoxEnum(cbForceSize, in_xmlEstabXML, "size")
        ' The ranks are read from the rank-list that sits beside the force under its service.
        ' Their document order defines the indices that commander-rank stores.
        Dim rankList As XmlNodeList = in_xmlEstabXML.SelectNodes("../rank-list/rank")
        Dim rankElement As XmlElement
        cbCommanderRank.Items.Clear()
        For Each rankElement In rankList
            cbCommanderRank.Items.Add(rankElement.GetAttribute("full-name"))
        Next
        ' commander-rank holds an index into that list, not a name. With five ranks, a stored "2"
        ' selects the third one, and a value beyond the list makes the ComboBox throw.
        cbCommanderRank.SelectedIndex = CInt(in_xmlEstabXML.SelectSingleNode("commander-rank").InnerText)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''  All the different TABS ...

        '' First, the simple text fields, purely informational
        txtSpeedNormal.Text = in_xmlEstabXML.SelectSingleNode("speed/normal").InnerText
        txtSpeedMax.Text = in_xmlEstabXML.SelectSingleNode("speed/max").InnerText
        ' Setting this text also fires txtPersonnel_TextChanged, which copies the value into
        ' txtPersonnelClone.
        txtPersonnel.Text = in_xmlEstabXML.SelectSingleNode("pers-qty").InnerText
        txtStaffCapacity.Text = in_xmlEstabXML.SelectSingleNode("staff-capacity").InnerText
        txtInfValue.Text = in_xmlEstabXML.SelectSingleNode("infantry-value").InnerText
        txtReconValue.Text = in_xmlEstabXML.SelectSingleNode("recon-value").InnerText
        txtEngValue.Text = in_xmlEstabXML.SelectSingleNode("engineering-value").InnerText
        ' The CheckedChanged handler is not gated, so this also enables or disables the bombard
        ' ready-duration box to match.
        chkCanBombard.Checked = EstabXMLFunctions.GetEstabXMLBoolean(in_xmlEstabXML, "can-bombard")
        txtReadyDuration_Bombard.Text = in_xmlEstabXML.SelectSingleNode("ready-to-bombard-duration").InnerText
        txtDeploymentDuration_Deployed.Text = in_xmlEstabXML.SelectSingleNode("deployment-duration/deployed").InnerText
        txtDeploymentDuration_DugIn.Text = in_xmlEstabXML.SelectSingleNode("deployment-duration/dug-in").InnerText
        txtDeploymentDuration_Entrenched.Text = in_xmlEstabXML.SelectSingleNode("deployment-duration/entrenched").InnerText
        txtDeploymentDuration_Fortified.Text = in_xmlEstabXML.SelectSingleNode("deployment-duration/fortified").InnerText

        '' Supply crap
        txtBasicsConsumptionRate.Text = in_xmlEstabXML.SelectSingleNode("basics-consumption-rate-modifier").InnerText
        txtFuelLoad.Text = in_xmlEstabXML.SelectSingleNode("fuel-load").InnerText

        '' Deal with Equipment + Ammo
        equipAssignedEquipment.Clear()
        '' hmm, before, the forces's ammo used to look uniform across all Services.
        '' Obviously that won't work now, so allow per-force lists of equipment
        equipAssignedEquipment.AllowWeapons = True
        ' The Allow flags and Document are set before Populate, so the equipment control already
        ' has them while it loads the lists.
        equipAssignedEquipment.AllowVehicles = True
        equipAssignedEquipment.AllowAmmo = False
        equipAssignedEquipment.Document = in_docEstabDocument
        ' The equipment-list and ammo-list are both loaded into the same control. GetEstabXML
        ' later splits them again by kind.
        equipAssignedEquipment.Populate(in_xmlEstabXML.SelectSingleNode("equipment-list"))
        ' The stored ammo is listed too, since GetEstabXML writes the ammo-list from this control.
        equipAssignedEquipment.Populate(in_xmlEstabXML.SelectSingleNode("ammo-list"))

        '' Icon stuff
        Dim xmlIconXML As XmlElement = in_xmlEstabXML.SelectSingleNode("icon")
        ' The colour control may raise IconColorsChanged here; that handler is gated by
        ' m_bDisableUpdates.
        ccForceIconColors.Populate(xmlIconXML)
        EstabEditorFunctions.SetComboBoxEnum(cbIconSymbolColor, xmlIconXML, "symbol-color")
        ' military-symbol is stored as a list index, while picture-symbol and force-size-icon are
        ' stored as enum text. CreateForceIconXML writes each one back the same way.
        cbIconMilitarySymbol.SelectedIndex = CInt(xmlIconXML.SelectSingleNode("military-symbol").InnerText)
        EstabEditorFunctions.SetComboBoxEnum(cbIconPictureSymbol, xmlIconXML, "picture-symbol")
        EstabEditorFunctions.SetComboBoxEnum(cbIconSizeIcon, xmlIconXML, "force-size-icon")

        m_bDisableUpdates = False
        ' The flag is cleared first so the single redraw sees a fully populated form.
        RefreshForceIcon()
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            ' txtName_TextChanged raises UpdateContainerTitlebar, so the container re-reads this
            ' caption as the user types.
            Return "Force - " & txtName.Text
        End Get
    End Property

    ''''''''''''''''''''''''' This is all a bit clumsy and sledgehammer type stuff ....
    Public Function GetEstabXML() As XmlElement Implements IEstabObjectEditor.GetEstabXML
        ' The result belongs to a new standalone XmlDocument, not to the estab document. Each call
        ' produces an independent copy of the editor's state.
        Dim xmlDoc As New XmlDocument
        Dim xmlElement As XmlElement
        ' Enum fields are saved from the combo boxes' display text, and commander-rank from
        ' SelectedIndex, which is -1 when nothing is selected. The order of the arguments fixes
        ' the order of the child elements.
        xmlElement = EstabXMLFunctions.CreateXMLElement( _
            xmlDoc, _
            "force", _
            EstabXMLFunctions.CreateXMLAttribute(xmlDoc, "id", m_nObjectID), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "name", txtName.Text), _
            CreateForceIconXML(xmlDoc), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "type", cbForceType.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "sub-type", cbSubForceType.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "combat-class", cbCombatClass.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "target-class", cbTargetClass.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "move-type", cbMoveClass.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "size", cbForceSize.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "pers-qty", txtPersonnel.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "staff-capacity", txtStaffCapacity.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "infantry-value", txtInfValue.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "recon-value", txtReconValue.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "engineering-value", txtEngValue.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "commander-rank", cbCommanderRank.SelectedIndex), _
            EstabXMLFunctions.CreateXMLElement( _
                xmlDoc, _
                "speed", _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "max", txtSpeedMax.Text), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "normal", txtSpeedNormal.Text) _
            ), _
            EstabXMLFunctions.CreateXMLElement( _
                xmlDoc, _
                "deployment-duration", _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "deployed", txtDeploymentDuration_Deployed.Text), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "dug-in", txtDeploymentDuration_DugIn.Text), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "entrenched", txtDeploymentDuration_Entrenched.Text), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "fortified", txtDeploymentDuration_Fortified.Text) _
            ), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "can-bombard", chkCanBombard.Checked), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "ready-to-bombard-duration", txtReadyDuration_Bombard.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "basics-consumption-rate-modifier", txtBasicsConsumptionRate.Text), _
            EstabXMLFunctions.CreateXMLElement(xmlDoc, "fuel-load", txtFuelLoad.Text), _
            CreateUnitEquipmentXML(xmlDoc), _
            CreateUnitAmmoXML(xmlDoc) _
        )
        Return xmlElement
    End Function

    ''' <summary>
    ''' Used both for saving and for building the throwaway XML that RefreshForceIcon renders. The
    ''' preview therefore always matches what would be saved.
    ''' </summary>
    Public Function CreateForceIconXML(ByVal in_xmlDoc As XmlDocument) As XmlElement
        Dim xmlElement As XmlElement
        xmlElement = EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "icon")
        '' Color stuff
        ccForceIconColors.SaveToXML(in_xmlDoc, xmlElement)
        xmlElement.AppendChild(EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "symbol-color", cbIconSymbolColor.Text))
        ' Written as an index to match how PopulateEditor reads military-symbol back.
        xmlElement.AppendChild(EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "military-symbol", cbIconMilitarySymbol.SelectedIndex))
        xmlElement.AppendChild(EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "picture-symbol", cbIconPictureSymbol.Text))
        xmlElement.AppendChild(EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "force-size-icon", cbIconSizeIcon.Text))
        ' is-hq is not a separate setting; it is derived from the combat class. For example, "hq"
        ' writes True and any other text writes False, which is why cbCombatClass changes redraw
        ' the icon.
        xmlElement.AppendChild(EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "is-hq", (cbCombatClass.Text = "hq")))
        Return xmlElement
    End Function

    ''' <summary>
    ''' Vehicles are appended before weapons. Both kinds share the "equipment" element name and the
    ''' equipment-object-id attribute, so only the kind argument picks which entries go in.
    ''' </summary>
    Public Function CreateUnitEquipmentXML(ByVal in_xmlDoc As XmlDocument) As XmlElement
        Dim xmlElement As XmlElement
        xmlElement = EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "equipment-list")
        equipAssignedEquipment.AddEquipmentXML(in_xmlDoc, xmlElement, "vehicle", "equipment", "equipment-object-id", "name", "qty")
        equipAssignedEquipment.AddEquipmentXML(in_xmlDoc, xmlElement, "weapon", "equipment", "equipment-object-id", "name", "qty")
        Return xmlElement
    End Function

    ''' <summary>
    ''' Ammo entries get their own element name and id attribute, ammo-object-id, in a separate
    ''' ammo-list.
    ''' </summary>
    Public Function CreateUnitAmmoXML(ByVal in_xmlDoc As XmlDocument) As XmlElement
        Dim xmlElement As XmlElement
        xmlElement = EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "ammo-list")
        equipAssignedEquipment.AddEquipmentXML(in_xmlDoc, xmlElement, "ammo", "ammo", "ammo-object-id", "name", "qty")
        Return xmlElement
    End Function

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        RaiseEvent UpdateContainerTitlebar()
    End Sub

    ''' <summary>
    ''' Builds the icon XML from the current controls and renders it three times. The main image
    ''' uses the picture symbol with no text; the two samples show the military symbol and the
    ''' picture symbol, each with sample text.
    ''' </summary>
    Private Sub RefreshForceIcon()
        Dim xmlDoc As New XmlDocument()
        Dim xmlIcon As XmlElement
        xmlIcon = CreateForceIconXML(xmlDoc)
        pbForceIcon.Image = EstabEditorFunctions.CreateEstabForceIconImage(xmlIcon, EstabEditorFunctions.EstabForceIconSymbolOption.UsePictureSymbol, EstabEditorFunctions.EstabForceIconTextOption.ExcludeSampleText)
        pbSampleIconMilitary.Image = EstabEditorFunctions.CreateEstabForceIconImage(xmlIcon, EstabEditorFunctions.EstabForceIconSymbolOption.UseMilitarySymbol, EstabEditorFunctions.EstabForceIconTextOption.IncludeSampleText)
        pbSampleIconPicture.Image = EstabEditorFunctions.CreateEstabForceIconImage(xmlIcon, EstabEditorFunctions.EstabForceIconSymbolOption.UsePictureSymbol, EstabEditorFunctions.EstabForceIconTextOption.IncludeSampleText)
    End Sub

    Private Sub TabPage1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Resize
        ' Splits the tab 55/45 between the two columns. For example, an 800-pixel tab gives widths
        ' of 440 and 360.
        pnlColumn1.Width = CInt(TabPage1.Width * 0.55)
        pnlColumn2.Width = CInt(TabPage1.Width * 0.45)
    End Sub

    Private Sub chkCanBombard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCanBombard.CheckedChanged
        ' Only the box's Enabled state follows the checkbox; GetEstabXML saves the duration text
        ' either way.
        txtReadyDuration_Bombard.Enabled = chkCanBombard.Checked
    End Sub

    Private Sub cbIconSymbolColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIconSymbolColor.SelectedIndexChanged
        ' Like the other icon handlers, this one is skipped during PopulateEditor; the single
        ' RefreshForceIcon at the end covers the load.
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Private Sub cbIconMilitarySymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIconMilitarySymbol.SelectedIndexChanged
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Private Sub cbIconPictureSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIconPictureSymbol.SelectedIndexChanged
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Private Sub cbIconSizeIcon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIconSizeIcon.SelectedIndexChanged
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Private Sub chkIconShowHQFlag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Private Sub cbCombatClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCombatClass.SelectedIndexChanged
        ' The combat class feeds is-hq in the icon XML, so a change here can alter the preview.
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
        ' A deletion of this force closes the editor. Any other deleted id is passed to the
        ' equipment control, which may hold an entry referring to it.
        If (in_nEstabID = m_nObjectID) Then
            RaiseEvent KillMe()
        Else
            '' This is not this Forces's death ... so it could be one of our weapons!
            equipAssignedEquipment.OnEstabDestroyed(in_nEstabID, in_xmlEstabXML)
        End If
    End Sub

    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        ' The editor cannot outlive its document, so it asks the container to remove it.
        RaiseEvent KillMe()
    End Sub

    Public Sub OnDestroyed() Implements IDestroyNotify.OnDestroyed
        ' Undoes the RegisterObjectWindow from PopulateEditor. After this the document reference
        ' is Nothing, so methods that use it must not be called.
        m_docEstabDocument.DeregisterObjectWindow(Me)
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
            ' Saves the current state into the document before closing. If GetEstabXML or the
            ' update throws, the exception is shown and the function value stays False, so the
            ' close is refused.
            m_docEstabDocument.UpdateEstabObject(GetEstabXML())
            RequestClose = True
        Catch objException As Exception
            EstabStandardDialogs.DisplayException(objException)
        End Try
    End Function

    Private Sub cmdRevert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reloads the stored XML for this force id and repopulates every control, discarding
        ' unsaved edits and registering the window again.
        PopulateEditor(m_docEstabDocument, m_docEstabDocument.FindObjectByObjectID(m_nObjectID))
    End Sub

    Private Sub m_docEstabDocument_ServiceRanksChanged(ByVal in_nServiceID As Integer, ByVal in_RankChanges As EstabEditorFunctions.RankUpdate) Handles m_docEstabDocument.ServiceRanksChanged
        ' Only ranks from this force's own service matter. The old selection is mapped to its new
        ' position before Clear, because clearing the items drops the selection.
        If (in_nServiceID = m_nServiceID) Then
            Dim szRank As String
            Dim nOldIndex As Integer = -1
            If (cbCommanderRank.SelectedItem IsNot Nothing) Then
                nOldIndex = in_RankChanges.GetNewRankIndex(cbCommanderRank.SelectedIndex)
            End If

            cbCommanderRank.Items.Clear()
            For Each szRank In in_RankChanges.NewRanks
                cbCommanderRank.Items.Add(szRank)
            Next
            ' nOldIndex stays -1 when nothing was selected, which leaves the combo with no
            ' selection. Otherwise it is whatever index GetNewRankIndex gives for the old
            ' position.
            cbCommanderRank.SelectedIndex = nOldIndex
        End If
    End Sub

    Private Sub m_docEstabDocument_ForceRanksChanged(ByVal in_nForceID As Integer, ByVal in_RankChanges As EstabEditorFunctions.RankUpdate) Handles m_docEstabDocument.ForceRanksChanged
        ' Same remapping as for service ranks, but keyed on this force's own id.
        If (in_nForceID = m_nObjectID) Then
            Dim szRank As String
            Dim nOldIndex As Integer = -1
            If (cbCommanderRank.SelectedItem IsNot Nothing) Then
                nOldIndex = in_RankChanges.GetNewRankIndex(cbCommanderRank.SelectedIndex)
            End If

            cbCommanderRank.Items.Clear()
            For Each szRank In in_RankChanges.NewRanks
                cbCommanderRank.Items.Add(szRank)
            Next
            cbCommanderRank.SelectedIndex = nOldIndex
        End If
    End Sub

    Private Sub m_docEstabDocument_EstabMoved(ByVal in_xmlEstabXML As System.Xml.XmlElement, ByVal in_xmlRelativeEstabXML As System.Xml.XmlElement, ByVal in_Relationship As Relationship) Handles m_docEstabDocument.EstabMoved
        ' A move can place the force under a different service. Re-reading the parent id keeps
        ' later ServiceRanksChanged events matched to the right service.
        If (m_nObjectID = EstabXMLFunctions.GetEstabObjectID(in_xmlEstabXML)) Then
            m_nServiceID = EstabXMLFunctions.GetEstabObjectID(in_xmlEstabXML.ParentNode)
        End If
    End Sub

    Private Sub txtPersonnel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPersonnel.TextChanged
        ' Keeps the read-only copy on another tab in step with the personnel count.
        txtPersonnelClone.Text = txtPersonnel.Text
    End Sub

    Private Sub ccForceIconColors_IconColorsChanged() Handles ccForceIconColors.IconColorsChanged
        ' Gated like the combo handlers, because Populate on the colour control runs while
        ' PopulateEditor is loading.
        If (Not m_bDisableUpdates) Then
            RefreshForceIcon()
        End If
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub cbSubForceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSubForceType.SelectedIndexChanged

    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click

    End Sub

    ''' <summary>
    ''' Fills cbSubForceType from a fixed list chosen by the force-type index, then selects an
    ''' entry. With no parent element or no matching node, the first entry is selected; otherwise
    ''' the stored text is looked up.
    ''' </summary>
    Private Sub SetSubForceComboBox(ByVal forceTypeIndex As Integer, ByVal in_cbSubForceCombo As System.Windows.Forms.ComboBox, ByVal in_xmlParentElement As XmlElement, ByVal in_strEnumNodeName As String)
        '' this feels wrong, but in my haste I've added the lists of codes here
        '' a better answer would be on the broad data types level, rather than at the editor level
        cbSubForceType.Items.Clear()
        ' Indices 0 to 3 each have their own list; for example, index 1 gives the nine armour
        ' entries. Any other index leaves the list empty.
        Select Case forceTypeIndex
            Case 0
                cbSubForceType.Items.Clear()
                cbSubForceType.Items.AddRange(New Object() {"infantry", "leg infantry", "motor infantry", "mech infantry", "para infantry", "glider infantry", "combat engineer", "AT infantry", "SMG infantry", "MG infantry", "heavy weapons infantry", "special forces", "mountain infantry", "bicycle infantry", "cavalry", "leg recon", "mot recon", "Mech Recon", "non armoured HQ"})
            Case 1
                cbSubForceType.Items.Clear()
                cbSubForceType.Items.AddRange(New Object() {"armour", "tank", "assault gun", "inf support AG", "tank destroyer", "armoured car", "armoured recon", "flame thrower AFV", "armoured HQ"})
            Case 2
                cbSubForceType.Items.Clear()
                cbSubForceType.Items.AddRange(New Object() {"artillery", "anti-tank", "SP AT", "mortar", "SP mortar", "howitzer", "SP how", "gun", "SP gun", "inf gun", "SP IG", "rocket launcher", "SP RL", "flak", "SP flak", "Mot Howitzer", "Mot Mortar", "Mot Gun", "Mot Inf Gun", "Mot RL", "Mot Flak", "Mot AT", "Abn Arty", "Para Arty"})
            Case 3
                cbSubForceType.Items.Clear()
                cbSubForceType.Items.AddRange(New Object() {"logistics", "base", "bridge engineer", "construction engineer"})

        End Select
        If (in_xmlParentElement Is Nothing) Then
            in_cbSubForceCombo.SelectedIndex = 0
        Else
            Dim xmlNode As XmlNode = in_xmlParentElement.SelectSingleNode(in_strEnumNodeName)
            If xmlNode Is Nothing Then
                in_cbSubForceCombo.SelectedIndex = 0
            Else
                Dim strValue As String = xmlNode.InnerText
                ' FindStringExact ignores case and returns -1 when nothing matches, which leaves
                ' no sub-type selected.
                in_cbSubForceCombo.SelectedIndex = in_cbSubForceCombo.FindStringExact(strValue)
            End If
        End If
    End Sub

    Private Sub cbForceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbForceType.SelectedIndexChanged
        ' Passing Nothing makes SetSubForceComboBox select the first entry, so a new force type
        ' always starts on its first sub-type.
        SetSubForceComboBox(cbForceType.SelectedIndex, cbSubForceType, Nothing, Nothing)
    End Sub

End Class
