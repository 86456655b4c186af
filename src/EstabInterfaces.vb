Imports System.Xml

' This interface is used to notify a class that the EstabDocument has changed,
' and that the class too should update itself in some fashion. Used e.g. by the
' ViewTree to notify when new Estabs have been added and such.
Public Interface IEstabDocumentListener
    Sub NotifyEstabAdded(ByVal in_xmlEstabXML As XmlElement)
    ''' <summary>
    ''' Only the deletion notification carries a separate ID. Here the ID can be read from the
    ''' element itself.
    ''' </summary>
    Sub NotifyEstabUpdated(ByVal in_xmlEstabXML As XmlElement)
    ' This function is passed both the ID and the old XML data because the
    ' data will already be deleted by the time the listener hears about it,
    ' and listeners like the ViewTree need to know about that data.
    Sub NotifyEstabDeleted(ByVal in_nEstabID As Integer, _
                           ByVal in_xmlEstabXML As XmlElement)
End Interface

''' <summary>
''' Before and After are sibling positions, and Child is a nested one.
''' </summary>
Public Enum Relationship
    Before
    After
    Child
End Enum
