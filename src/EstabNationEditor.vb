' Edits a single nation object. PopulateEditor binds the editor to its owning EstabDocument,
' stores the object ID and fills the controls from a nation XML element. GetEstabXML rebuilds such
' an element from the controls, and RequestClose writes it back to the document. Every later call
' relies on the document reference and ID that PopulateEditor sets, so PopulateEditor must run
' first. Deleting this object or closing the document raises KillMe, and OnDestroyed undoes the
' registration.
Imports System.Xml

Public Class EstabNationEditor
    Inherits System.Windows.Forms.UserControl
    Implements IEstabObjectEditor

    ''' <summary>
    ''' Declared WithEvents so that the EstabDeleted and DocumentClosing events of the bound
    ''' document reach the handlers below.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument
    Private m_nObjectID As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

    Public Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlEstabXML As XmlElement) Implements IEstabObjectEditor.PopulateEditor
        m_docEstabDocument = in_docEstabDocument
        ' The id attribute text is converted implicitly to Integer. It later matches deletions and
        ' is written back by GetEstabXML.
        m_nObjectID = in_xmlEstabXML.GetAttribute("id")
        m_docEstabDocument.RegisterObjectWindow(Me)

        ' SelectSingleNode returns Nothing when a child is absent, so the name, description and
        ' nationality children must exist.
        txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText
        txtDescription.Text = in_xmlEstabXML.SelectSingleNode("description").InnerText
        txtNationality.Text = in_xmlEstabXML.SelectSingleNode("nationality").InnerText

        imgselSmallInsignia.Document = in_docEstabDocument
        imgselSmallInsignia.SelectedImageID = EstabXMLFunctions.GetEstabXMLImageID(in_xmlEstabXML.SelectSingleNode("small-insignia"))
        imgselLargeInsignia.Document = in_docEstabDocument
        imgselLargeInsignia.SelectedImageID = EstabXMLFunctions.GetEstabXMLImageID(in_xmlEstabXML.SelectSingleNode("large-insignia"))
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            Return "Nation - " & txtName.Text
        End Get
    End Property

    Public Function GetEstabXML() As XmlElement Implements IEstabObjectEditor.GetEstabXML
        Dim xmlDoc As New XmlDocument

        ' The element belongs to a new, separate XmlDocument and is built only from the current
        ' control values, not from the element that was loaded.
        Return EstabXMLFunctions.CreateXMLElement( _
                xmlDoc, "nation", _
                EstabXMLFunctions.CreateXMLAttribute(xmlDoc, "id", m_nObjectID), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "name", txtName.Text), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "description", txtDescription.Text), _
                EstabXMLFunctions.CreateXMLElement(xmlDoc, "nationality", txtNationality.Text), _
                EstabXMLFunctions.CreateEstabXMLImage(xmlDoc, "large-insignia", imgselLargeInsignia.SelectedImageID), _
                EstabXMLFunctions.CreateEstabXMLImage(xmlDoc, "small-insignia", imgselSmallInsignia.SelectedImageID))
    End Function

    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As XmlElement) Handles m_docEstabDocument.EstabDeleted
        ' Only the deletion of this editor's own object closes it; deletions with other IDs are
        ' ignored.
        If (in_nEstabID = m_nObjectID) Then
            RaiseEvent KillMe()
        End If
    End Sub

    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        RaiseEvent KillMe()
    End Sub

    Public Sub OnDestroyed() Implements IDestroyNotify.OnDestroyed
        m_docEstabDocument.DeregisterObjectWindow(Me)
        ' Clearing a WithEvents field also detaches its event handlers, so this editor stops
        ' receiving document events.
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
            m_docEstabDocument.UpdateEstabObject(GetEstabXML())
            ' If the update throws, the exception is shown and the function returns its default of
            ' False, which refuses the close.
            RequestClose = True
        Catch ex As Exception
            EstabStandardDialogs.DisplayException(ex)
        End Try
    End Function
End Class
