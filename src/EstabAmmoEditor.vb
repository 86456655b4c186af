''' <summary>
''' Edits one ammo object of an estab document through four text boxes. PopulateEditor must be
''' called first. It stores the document, takes the object's id from the element's id attribute and
''' registers the editor with the document. It then fills the boxes from the name, description,
''' min-order-weight and min-order-qty children. GetEstabXML builds a new ammo element from the
''' boxes and the stored id, and RequestClose passes that element to the document's
''' UpdateEstabObject. The document's EstabDeleted event for this id, or its DocumentClosing event,
''' makes the editor raise KillMe. OnDestroyed then deregisters the editor and drops the document.
''' </summary>
Public Class EstabAmmoEditor
    Inherits System.Windows.Forms.UserControl
    Implements IEstabObjectEditor

    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever document is assigned here, and
    ''' setting the field to Nothing in OnDestroyed detaches them.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument
    Private m_nObjectID As Integer

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As System.Xml.XmlElement) Implements IEstabObjectEditor.PopulateEditor
        m_docEstabDocument = in_docEstabDocument

        ' The id has no box: it is kept here, written back unchanged by GetEstabXML and compared
        ' with deleted ids in OnEstabDestroyed.
        m_nObjectID = CInt(in_xmlEstabXML.GetAttribute("id"))

        m_docEstabDocument.RegisterObjectWindow(Me)

        ' All four children must be present: SelectSingleNode gives Nothing for a missing one, and
        ' reading InnerText on Nothing throws, after the editor has already been registered.
        txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText
        txtDescription.Text = in_xmlEstabXML.SelectSingleNode("description").InnerText
        txtMinOrderWeight.Text = in_xmlEstabXML.SelectSingleNode("min-order-weight").InnerText
        txtMinOrderQty.Text = in_xmlEstabXML.SelectSingleNode("min-order-qty").InnerText
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            Return "Ammo - " & txtName.Text
        End Get
    End Property

    Public Function GetEstabXML() As System.Xml.XmlElement Implements IEstabObjectEditor.GetEstabXML
        Dim xmlDoc As New System.Xml.XmlDocument

        ' Each call builds on a new XmlDocument, so the returned element is not part of the estab
        ' document's XML. The weight and quantity are written as whatever text the boxes hold.
        GetEstabXML = CreateXMLElement(xmlDoc, "ammo", _
        CreateXMLAttribute(xmlDoc, "id", m_nObjectID), _
        CreateXMLElement(xmlDoc, "name", txtName.Text), _
        CreateXMLElement(xmlDoc, "description", txtDescription.Text), _
        CreateXMLElement(xmlDoc, "min-order-weight", txtMinOrderWeight.Text), _
        CreateXMLElement(xmlDoc, "min-order-qty", txtMinOrderQty.Text))

    End Function

    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
        If in_nEstabID = m_nObjectID Then
            RaiseEvent KillMe()
        End If
    End Sub

    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        RaiseEvent KillMe()
    End Sub

    Public Sub OnDestroyed() Implements IDestroyNotify.OnDestroyed
        m_docEstabDocument.DeregisterObjectWindow(Me)
        m_docEstabDocument = Nothing
    End Sub

    Public Sub Activate() Implements IEstabObjectEditor.Activate
        RaiseEvent ActivateMe()
    End Sub

    Public Function GetViewedObjectID() As Integer Implements IEstabObjectEditor.GetViewedObjectID
        Return Me.m_nObjectID
    End Function

    Public Function RequestClose() As Boolean Implements IEstabObjectEditor.RequestClose
        Try
            ' If building or storing the XML throws, the exception is shown and False is returned
            ' instead of True, with the edits still in the boxes.
            m_docEstabDocument.UpdateEstabObject(GetEstabXML())

            Return True
        Catch ex As Exception
            DisplayException(ex)
            Return False
        End Try
    End Function

End Class
