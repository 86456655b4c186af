''' <summary>
''' Edits one vehicle record kept as XML in an EstabDocument: PopulateEditor copies the element's
''' child text and attributes into form controls, and GetEstabXML builds a fresh vehicle element
''' back from those controls. Populating also registers the editor with the document, whose
''' EstabDeleted and DocumentClosing events are handled here and turned into KillMe when this object
''' is deleted or the document closes. RequestClose pushes the rebuilt XML to the document through
''' UpdateEstabObject and returns True only when that succeeds without an exception. OnDestroyed
''' deregisters and clears the document reference, so it must be the last call that touches the
''' document.
''' </summary>
Public Class EstabVehicleEditor
    Implements IEstabObjectEditor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Public Variables "

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    ''' <summary>
    ''' KillMe is raised from OnEstabDestroyed when the deleted ID equals m_nObjectID and from
    ''' OnDocumentClosing; ActivateMe is raised only from Activate.
    ''' </summary>
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

#End Region

#Region " Private Variables "

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on OnEstabDestroyed and OnDocumentClosing attach
    ''' to whichever document is assigned in PopulateEditor; setting it to Nothing in OnDestroyed
    ''' detaches them again.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument
    ''' <summary>
    ''' Identifies the edited object in deletion notices, in GetViewedObjectID and in the id
    ''' attribute that GetEstabXML writes back.
    ''' </summary>
    Private m_nObjectID As Integer

#End Region

#Region " Procedures "

    ''' <summary>
    ''' Every path read below must exist in the element: SelectSingleNode returns Nothing for a
    ''' missing path, so reading InnerText throws a NullReferenceException and leaves the form only
    ''' partly filled.
    ''' </summary>
    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As System.Xml.XmlElement) Implements EstabEditor.IEstabObjectEditor.PopulateEditor

        'Set up the document reference
        m_docEstabDocument = in_docEstabDocument
        ' GetAttribute returns a string that is converted implicitly to Integer here; a
        ' non-numeric id makes this conversion throw before anything else is set.
        m_nObjectID = in_xmlEstabXML.GetAttribute("id")

        'Incase this wasn't set before (if we are creating)
        m_docEstabDocument.RegisterObjectWindow(Me)

        ' Set the name and descriptive properties
        txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText
        txtDescription.Text = in_xmlEstabXML.SelectSingleNode("description").InnerText
        ' The selector gets the document before SelectedImageID is assigned, so the document is
        ' already in place when the ID arrives.
        imgselPicture.Document = in_docEstabDocument
        imgselPicture.SelectedImageID = EstabXMLFunctions.GetEstabXMLImageID(in_xmlEstabXML.SelectSingleNode("picture"))

        'Set the other base properties
        txtWidth.Text = in_xmlEstabXML.SelectSingleNode("size/@width").InnerText
        txtHeight.Text = in_xmlEstabXML.SelectSingleNode("size/@height").InnerText
        txtLength.Text = in_xmlEstabXML.SelectSingleNode("size/@length").InnerText
        ' Width, height, length and weight are attributes of a single size element; GetEstabXML
        ' writes them back by handing these same text boxes to CreateEstabXMLEquipmentSize.
        txtWeight.Text = in_xmlEstabXML.SelectSingleNode("size/@weight").InnerText
        ' Battle weight is its own element and is kept separate from the size weight attribute.
        txtBattleWeight.Text = in_xmlEstabXML.SelectSingleNode("battle-weight").InnerText

        'Set the components
        EstabEditorFunctions.SetComboBoxEnum(cbVehicleType, in_xmlEstabXML, "type")
        ' Booleans are read through a helper here, while GetEstabXML writes the Checked values
        ' straight into has-turret and has-open-top.
        chkHasTurret.Checked = EstabXMLFunctions.GetEstabXMLBoolean(in_xmlEstabXML, "has-turret")
        chkHasOpenTop.Checked = EstabXMLFunctions.GetEstabXMLBoolean(in_xmlEstabXML, "has-open-top")

        'Speed
        txtRoad_NormalSpeed.Text = in_xmlEstabXML.SelectSingleNode("speed/road/@normal").InnerText
        ' For speed/road with normal 40 and max 60, the road normal box gets 40 and the road max
        ' box gets 60; GetEstabXML rebuilds the same speed, road and cross-country nesting.
        txtRoad_MaxSpeed.Text = in_xmlEstabXML.SelectSingleNode("speed/road/@max").InnerText
        txtCrossCountry_NormalSpeed.Text = in_xmlEstabXML.SelectSingleNode("speed/cross-country/@normal").InnerText
        txtCrossCountry_MaxSpeed.Text = in_xmlEstabXML.SelectSingleNode("speed/cross-country/@max").InnerText
        ' Fuel consumption keeps normal and max as attributes of one element, in the same way as
        ' each speed mode.
        txtFuelConsumption_NormalSpeed.Text = in_xmlEstabXML.SelectSingleNode("fuel-consumption/@normal").InnerText
        txtFuelConsumption_MaxSpeed.Text = in_xmlEstabXML.SelectSingleNode("fuel-consumption/@max").InnerText

        'General Sizes
        txtCrew.Text = in_xmlEstabXML.SelectSingleNode("crew").InnerText
        ' These values are copied as raw text, and GetEstabXML writes the same text back without
        ' any parsing or range check.
        txtReliability.Text = in_xmlEstabXML.SelectSingleNode("reliability").InnerText
        txtFuelCapacity.Text = in_xmlEstabXML.SelectSingleNode("fuel-capacity").InnerText
        txtRonsonability.Text = in_xmlEstabXML.SelectSingleNode("ronsonability").InnerText
        txtMaxGradient.Text = in_xmlEstabXML.SelectSingleNode("max-gradient").InnerText
        txtMaxFordingDepth.Text = in_xmlEstabXML.SelectSingleNode("max-fording-depth").InnerText
        txtMaxTrenchWidth.Text = in_xmlEstabXML.SelectSingleNode("max-trench-width").InnerText

        'Capacities
        txtTowingCapacity.Text = in_xmlEstabXML.SelectSingleNode("towing-capacity").InnerText
        txtPersonnelCapacity.Text = in_xmlEstabXML.SelectSingleNode("personnel-capacity").InnerText
        txtBulkFuelCapacity.Text = in_xmlEstabXML.SelectSingleNode("bulk-fuel-capacity").InnerText
        txtPayloadCapacity.Text = in_xmlEstabXML.SelectSingleNode("payload-capacity").InnerText

        'Take-cover
        txtTakeCoverMod.Text = in_xmlEstabXML.SelectSingleNode("take-cover-mod").InnerText

        'Armour
        txtArmour_Front.Text = in_xmlEstabXML.SelectSingleNode("armour/@front").InnerText
        ' Armour is one element with four attributes: front, side, rear and top.
        txtArmour_Side.Text = in_xmlEstabXML.SelectSingleNode("armour/@side").InnerText
        txtArmour_Rear.Text = in_xmlEstabXML.SelectSingleNode("armour/@rear").InnerText
        txtArmour_Top.Text = in_xmlEstabXML.SelectSingleNode("armour/@top").InnerText

        'Armaments
        equipArmaments.Document = in_docEstabDocument
        ' Weapons are allowed in this list, and Clear runs before Populate so the list is reset
        ' before this element's armaments are loaded.
        equipArmaments.AllowWeapons = True
        equipArmaments.Clear()
        equipArmaments.Populate(in_xmlEstabXML.SelectSingleNode("armaments"))

    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements EstabEditor.IEstabObjectEditor.ContainerTitlebar
        Get
            ' The title follows the current name text; a name of Jeep gives "Vehicle - Jeep".
            Return "Vehicle - " & txtName.Text
        End Get
    End Property

    ''' <summary>
    ''' Builds a new vehicle element each call from the current control values instead of changing
    ''' the element given to PopulateEditor, so the result belongs to a separate XmlDocument.
    ''' </summary>
    Public Function GetEstabXML() As System.Xml.XmlElement Implements EstabEditor.IEstabObjectEditor.GetEstabXML
        Dim xmlNewEstabXML As System.Xml.XmlDocument
        Dim xmlEstabXML As System.Xml.XmlElement
        Dim xmlArmaments As System.Xml.XmlElement

        ' This document creates every node below; XmlDocument requires nodes to be created by the
        ' document that owns the tree they join.
        xmlNewEstabXML = New System.Xml.XmlDocument

        'Construct the armaments
        xmlArmaments = EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "armaments")
        ' Armaments are built before the vehicle element so the finished list can be passed as one
        ' child; the tag and field names given here set how each armament entry is written.
        equipArmaments.AddEquipmentXML(xmlNewEstabXML, xmlArmaments, "weapon", "armament", "equipment-object-id", "equipment-name", "qty")

        ' The argument order sets the child order in the output, which differs from the read order
        ' in PopulateEditor; that does not matter there, because each value is found by path and
        ' not by position.
        xmlEstabXML = EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "vehicle", _
                                                                    EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "id", m_nObjectID), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "name", txtName.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "description", txtDescription.Text), _
                                                                    EstabXMLFunctions.CreateEstabXMLImage(xmlNewEstabXML, "picture", imgselPicture.SelectedImageID), _
                                                                    EstabXMLFunctions.CreateEstabXMLEquipmentSize(xmlNewEstabXML, txtWidth, txtHeight, txtLength, txtWeight), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "crew", txtCrew.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "reliability", txtReliability.Text), _
                                                                    xmlArmaments, _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "type", cbVehicleType.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "fuel-capacity", txtFuelCapacity.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "speed", _
                                                                        EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "road", _
                                                                                                           EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "normal", txtRoad_NormalSpeed.Text), _
                                                                                                           EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "max", txtRoad_MaxSpeed.Text)), _
                                                                        EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "cross-country", _
                                                                                                           EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "normal", txtCrossCountry_NormalSpeed.Text), _
                                                                                                           EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "max", txtCrossCountry_MaxSpeed.Text))), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "fuel-consumption", _
                                                                                                       EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "normal", txtFuelConsumption_NormalSpeed.Text), _
                                                                                                       EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "max", txtFuelConsumption_MaxSpeed.Text)), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "ronsonability", txtRonsonability.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "max-gradient", txtMaxGradient.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "max-fording-depth", txtMaxFordingDepth.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "max-trench-width", txtMaxTrenchWidth.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "towing-capacity", txtTowingCapacity.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "personnel-capacity", txtPersonnelCapacity.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "bulk-fuel-capacity", txtBulkFuelCapacity.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "payload-capacity", txtPayloadCapacity.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "take-cover-mod", txtTakeCoverMod.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "has-turret", chkHasTurret.Checked), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "has-open-top", chkHasOpenTop.Checked), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "battle-weight", txtBattleWeight.Text), _
                                                                    EstabXMLFunctions.CreateXMLElement(xmlNewEstabXML, "armour", _
                                                                                                       EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "front", txtArmour_Front.Text), _
                                                                                                       EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "side", txtArmour_Side.Text), _
                                                                                                       EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "rear", txtArmour_Rear.Text), _
                                                                                                       EstabXMLFunctions.CreateXMLAttribute(xmlNewEstabXML, "top", txtArmour_Top.Text)))

        ' The caller receives an element whose OwnerDocument is the local document created above.
        Return xmlEstabXML
    End Function

    ''' <summary>
    ''' Deletion of this editor's own object closes the window; any other deletion goes to the
    ''' armaments list so it can react to the removed object.
    ''' </summary>
    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
        If in_nEstabID = m_nObjectID Then
            RaiseEvent KillMe()
        Else
            equipArmaments.OnEstabDestroyed(in_nEstabID, in_xmlEstabXML)
        End If
    End Sub

    ''' <summary>
    ''' Closing the document always asks for this editor to be removed, whatever object it shows.
    ''' </summary>
    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        RaiseEvent KillMe()
    End Sub

    ''' <summary>
    ''' Once the reference is Nothing, a later RequestClose fails inside its Try and returns False,
    ''' and document events are no longer handled.
    ''' </summary>
    Public Sub OnDestroyed() Implements EstabEditor.IEstabObjectEditor.OnDestroyed
        m_docEstabDocument.DeregisterObjectWindow(Me)
        m_docEstabDocument = Nothing
    End Sub

    ''' <summary>
    ''' Only raises ActivateMe; the host that handles the event decides how the window is shown.
    ''' </summary>
    Public Sub Activate() Implements EstabEditor.IEstabObjectEditor.Activate
        'Raise an event to activate us
        RaiseEvent ActivateMe()
    End Sub

    ''' <summary>
    ''' Returns the ID captured in PopulateEditor, which is zero until PopulateEditor has run.
    ''' </summary>
    Public Function GetViewedObjectID() As Integer Implements EstabEditor.IEstabObjectEditor.GetViewedObjectID
        Return m_nObjectID
    End Function

    ''' <summary>
    ''' Saves before closing: GetEstabXML and UpdateEstabObject both run inside the Try, so an
    ''' exception from either shows a dialog and returns False instead of reporting a completed
    ''' save.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements EstabEditor.IEstabObjectEditor.RequestClose
        Try
            m_docEstabDocument.UpdateEstabObject(GetEstabXML())
            Return True
        Catch err As Exception
            ' The exception is shown and not rethrown, so the caller sees only the False result.
            EstabStandardDialogs.DisplayException(err)
            Return False
        End Try
    End Function

#End Region

End Class
