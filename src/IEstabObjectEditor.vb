Imports System.Xml
Imports System

' This interface is implemented by forms that view and edit data.
Public Interface IEstabObjectEditor

    Inherits IDestroyNotify

    ReadOnly Property ContainerTitlebar() As String

    ''' <summary>
    ''' These are raised for the hosting container: to re-read ContainerTitlebar, to close this
    ''' editor, or to bring it forward.
    ''' </summary>
    Event UpdateContainerTitlebar()
    Event KillMe()
    Event ActivateMe()

    Sub Activate()
    ''' <summary>
    ''' Fills the editor from one object's XML within the given document.
    ''' </summary>
    Sub PopulateEditor(ByVal in_docEstabDocument As EstabDocument, _
                       ByVal in_xmlEstabXML As XmlElement)

    Function GetViewedObjectID() As Integer
    Function GetEstabXML() As XmlElement

    ' This function must ask the user whether to save or discard any changes
    ' made. If the return value is true, then the calling object is free to
    ' continue closing down. If the return value is false, then the object must
    ' not be closed.
    Function RequestClose() As Boolean

End Interface
