' Edits one side object of an EstabDocument by loading its XML into text boxes and two image
' selectors, and rebuilding the same element from them on request. PopulateEditor must run first,
' because it stores the document and object id and registers the editor with the document.
' OnDestroyed undoes that registration. When the document deletes this side or closes, the editor
' raises KillMe, and RequestClose writes the edited XML back to the document before allowing the
' close.
Option Strict On
Imports System.Xml

Public Class EstabSideEditor
    Inherits System.Windows.Forms.UserControl
    Implements IEstabObjectEditor

    ''' <summary>
    ''' WithEvents routes the document's events to the handlers below; clearing it in OnDestroyed
    ''' also stops that routing.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument
    Private m_nObjectID As Integer

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' NOTE: Add any initialization after the InitializeComponent() call

    End Sub

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As System.Xml.XmlElement) Implements IEstabObjectEditor.PopulateEditor
        m_docEstabDocument = in_docEstabDocument

        ' CInt throws on a missing or non-numeric id, before the editor is registered.
        m_nObjectID = CInt(in_xmlEstabXML.GetAttribute("id"))

        m_docEstabDocument.RegisterObjectWindow(Me)

        ' SelectSingleNode returns Nothing for an absent child, so each of these child elements
        ' must exist or InnerText throws.
        txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText
        txtDescription.Text = in_xmlEstabXML.SelectSingleNode("description").InnerText

        imgselSmallInsignia.Document = in_docEstabDocument
        imgselSmallInsignia.SelectedImageID = GetEstabXMLImageID(CType(in_xmlEstabXML.SelectSingleNode("small-insignia"), XmlElement))
        imgselLargeInsignia.Document = in_docEstabDocument
        imgselLargeInsignia.SelectedImageID = GetEstabXMLImageID(CType(in_xmlEstabXML.SelectSingleNode("large-insignia"), XmlElement))

        txtBasicsConsumptionRate.Text = in_xmlEstabXML.SelectSingleNode("basics-consumption-rate").InnerText
        txtDefaultEnemyAPerFP.Text = in_xmlEstabXML.SelectSingleNode("default-enemy-aper-fp").InnerText
        txtDefaultEnemyAArmFP.Text = in_xmlEstabXML.SelectSingleNode("default-enemy-aarm-fp").InnerText
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            Return "Side - " & txtName.Text
        End Get
    End Property

    Public Function GetEstabXML() As System.Xml.XmlElement Implements IEstabObjectEditor.GetEstabXML
        Dim xmlDoc As New XmlDocument

        ' The result belongs to a new XmlDocument, not to the EstabDocument's own XML.
        GetEstabXML = CreateXMLElement(xmlDoc, "side", _
        CreateXMLAttribute(xmlDoc, "id", m_nObjectID), _
        CreateXMLElement(xmlDoc, "name", txtName.Text), _
        CreateXMLElement(xmlDoc, "description", txtDescription.Text), _
        CreateEstabXMLImage(xmlDoc, "large-insignia", imgselLargeInsignia.SelectedImageID), _
        CreateEstabXMLImage(xmlDoc, "small-insignia", imgselSmallInsignia.SelectedImageID), _
        CreateXMLElement(xmlDoc, "basics-consumption-rate", txtBasicsConsumptionRate.Text), _
        CreateXMLElement(xmlDoc, "default-enemy-aper-fp", txtDefaultEnemyAPerFP.Text), _
        CreateXMLElement(xmlDoc, "default-enemy-aarm-fp", txtDefaultEnemyAArmFP.Text))

    End Function

    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
        ' Other sides being deleted are ignored; only this object's id closes the editor.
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

    ''' <summary>
    ''' Shows any exception from saving and returns False so the editor stays open; True lets the
    ''' container close it.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements IEstabObjectEditor.RequestClose
        Try

            m_docEstabDocument.UpdateEstabObject(GetEstabXML())

            Return True
        Catch ex As Exception
            DisplayException(ex)
            Return False
        End Try
    End Function


End Class
