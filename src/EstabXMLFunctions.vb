' Converts between estab XML and .NET values and WinForms text boxes: readers pull colors, yes/no
' booleans, image IDs, strings and object IDs out of elements, and writers build elements and
' attributes in a given XmlDocument. The writers funnel through CreateXMLElement and
' CreateXMLAttribute, which encode Booleans as "yes"/"no", the spelling GetEstabXMLBoolean
' accepts. CreateXMLColorElement and CreateEstabXMLImage write the shapes that GetEstabXMLColor
' and GetEstabXMLImageID read back. Bad boolean text and unsupported element arguments surface as
' EstabXMLError, and UpdateXMLElement merges one element's children into another by child name.
Imports System
Imports System.Xml
Imports System.Drawing

Public Module EstabXMLFunctions

    ''' <summary>
    ''' The base constructor is not given the text, so Message is overridden to return the stored
    ''' description instead.
    ''' </summary>
    Public Class EstabXMLError

        Inherits Exception

        Public Sub New(ByVal in_strDescription As String)
            m_strDescription = in_strDescription
        End Sub

        Public Overrides ReadOnly Property Message() As String
            Get
                Return m_strDescription
            End Get
        End Property

        Private m_strDescription As String

    End Class

    ''' <summary>
    ''' Reads the red, green and blue attributes written by CreateXMLColorElement, e.g. red="255"
    ''' green="128" blue="0" gives an opaque orange; a missing attribute fails on InnerText, and
    ''' Color.FromArgb rejects values outside 0 to 255.
    ''' </summary>
    Function GetEstabXMLColor(ByVal in_xmlParentElement As XmlElement) As Color
        Dim l_nRed, l_nGreen, l_nBlue As Integer

        l_nRed = CInt(in_xmlParentElement.SelectSingleNode("@red").InnerText)
        l_nGreen = CInt(in_xmlParentElement.SelectSingleNode("@green").InnerText)
        l_nBlue = CInt(in_xmlParentElement.SelectSingleNode("@blue").InnerText)

        Return Color.FromArgb(l_nRed, l_nGreen, l_nBlue)
    End Function

    Function GetEstabXMLBoolean(ByVal in_xmlParentElement As XmlElement, _
                                ByVal in_strBooleanElement As String) As Boolean

        Dim l_strValue As String

        l_strValue = in_xmlParentElement.SelectSingleNode(in_strBooleanElement).InnerText

        ' Matching is exact and case-sensitive, so "Yes" or an empty value raises EstabXMLError.
        Select Case l_strValue
            Case "yes" : Return True
            Case "no" : Return False
            Case Else : Throw New EstabXMLError("Bad XML boolean value: " + l_strValue)
        End Select
    End Function

    ''' <summary>
    ''' A missing id attribute yields -1, the same marker CreateEstabXMLImage treats as "write no
    ''' id", so the two round-trip.
    ''' </summary>
    Function GetEstabXMLImageID(ByVal xmlImage As XmlElement) As Integer
        Dim l_xmlID As XmlAttribute

        l_xmlID = xmlImage.SelectSingleNode("@id")
        If l_xmlID Is Nothing Then Return -1
        Return CInt(l_xmlID.InnerText)
    End Function

    Function GetXMLString(ByVal in_xmlElement As XmlElement, _
                          ByVal in_strNodePath As String) As String

        Return in_xmlElement.SelectSingleNode(in_strNodePath).InnerText
    End Function

    ''' <summary>
    ''' Copies the four text boxes verbatim into attributes of a new size element; no numeric
    ''' checking happens here.
    ''' </summary>
    Function CreateEstabXMLEquipmentSize(ByVal in_xmlDoc As XmlDocument, _
                                         ByVal in_txtWidth As TextBox, _
                                         ByVal in_txtHeight As TextBox, _
                                         ByVal in_txtLength As TextBox, _
                                         ByVal in_txtWeight As TextBox) As XmlElement

        Return CreateXMLElement(in_xmlDoc, "size", _
                                CreateXMLAttribute(in_xmlDoc, "width", in_txtWidth.Text), _
                                CreateXMLAttribute(in_xmlDoc, "height", in_txtHeight.Text), _
                                CreateXMLAttribute(in_xmlDoc, "length", in_txtLength.Text), _
                                CreateXMLAttribute(in_xmlDoc, "weight", in_txtWeight.Text))

    End Function

    ''' <summary>
    ''' Reverse of CreateEstabXMLEquipmentSize: reads the size child's four attributes back into the
    ''' same boxes.
    ''' </summary>
    Function SetEstabXMLEquipmentSize(ByVal in_xmlEquipmentElement As XmlElement, _
                                      ByVal in_txtWidth As TextBox, _
                                      ByVal in_txtHeight As TextBox, _
                                      ByVal in_txtLength As TextBox, _
                                      ByVal in_txtWeight As TextBox) As XmlElement

        in_txtWidth.Text = in_xmlEquipmentElement.SelectSingleNode("size/@width").InnerText
        in_txtHeight.Text = in_xmlEquipmentElement.SelectSingleNode("size/@height").InnerText
        in_txtLength.Text = in_xmlEquipmentElement.SelectSingleNode("size/@length").InnerText
        in_txtWeight.Text = in_xmlEquipmentElement.SelectSingleNode("size/@weight").InnerText

    End Function

    Function CreateEstabXMLImage(ByVal in_xmlDoc As XmlDocument, _
                                 ByVal in_strElementName As String, _
                                 ByVal in_nImageID As Integer) As XmlElement

        If in_nImageID = -1 Then
            Return CreateXMLElement(in_xmlDoc, in_strElementName)
        Else
            Return CreateXMLElement(in_xmlDoc, in_strElementName, _
                                    CreateXMLAttribute(in_xmlDoc, "id", in_nImageID))
        End If
    End Function

    Function CreateXMLAttribute(ByVal in_xmlDoc As XmlDocument, _
                                ByVal in_strAttributeName As String, _
                                ByVal in_objContent As Object) As XmlAttribute
        Dim l_xmlAttribute As XmlAttribute

        l_xmlAttribute = in_xmlDoc.CreateAttribute(in_strAttributeName)

        ' Booleans become "yes"/"no"; every other value goes through a VB string conversion, so
        ' numbers and color bytes become their decimal text.
        If in_objContent.GetType() Is GetType(Boolean) Then
            l_xmlAttribute.InnerText = CStr(IIf(CBool(in_objContent), "yes", "no"))
        Else
            l_xmlAttribute.InnerText = CType(in_objContent, String)
        End If

        Return l_xmlAttribute
    End Function

    Function CreateXMLColorElement(ByVal in_xmlDoc As XmlDocument, _
                                   ByVal in_strElementName As String, _
                                   ByVal in_colColor As Color) As XmlElement

        Dim l_xmlColor As XmlElement
        l_xmlColor = CreateXMLElement(in_xmlDoc, in_strElementName, _
                                      CreateXMLAttribute(in_xmlDoc, "red", _
                                                         in_colColor.R), _
                                      CreateXMLAttribute(in_xmlDoc, "green", _
                                                         in_colColor.G), _
                                      CreateXMLAttribute(in_xmlDoc, "blue", _
                                                         in_colColor.B))
        Return l_xmlColor
    End Function

    ''' <summary>
    ''' Each extra argument is placed by its runtime type: strings and numbers become the text,
    ''' Booleans become "yes"/"no", attributes are set and elements are appended. Other types,
    ''' including Byte, raise EstabXMLError.
    ''' </summary>
    Function CreateXMLElement(ByVal in_xmlDoc As XmlDocument, _
                              ByVal in_strElementName As String, _
                              ByVal ParamArray in_Children() As Object) As XmlElement
        Dim i As Integer
        Dim l_xmlThis As XmlElement

        l_xmlThis = in_xmlDoc.CreateElement(in_strElementName)

        For i = LBound(in_Children) To UBound(in_Children)
            If (in_Children(i).GetType Is GetType(String)) Or _
                (in_Children(i).GetType Is GetType(Int32)) Or _
                (in_Children(i).GetType Is GetType(Double)) Or _
                (in_Children(i).GetType Is GetType(Single)) Then

                ' Setting InnerText replaces all child nodes built so far, so a text argument
                ' listed after element arguments drops those elements, and a later text value
                ' overwrites an earlier one.
                l_xmlThis.InnerText = in_Children(i).ToString
            ElseIf in_Children(i).GetType Is GetType(Boolean) Then
                l_xmlThis.InnerText = CStr(IIf(CBool(in_Children(i)), "yes", "no"))
            ElseIf in_Children(i).GetType Is GetType(XmlAttribute) Then
                l_xmlThis.SetAttributeNode(CType(in_Children(i), XmlAttribute))
            ElseIf in_Children(i).GetType Is GetType(XmlElement) Then
                l_xmlThis.AppendChild(CType(in_Children(i), XmlElement))
            Else
                Throw New EstabXMLError("Unhandled parameter type passed " + _
                                             "to CreateXMLElement()")
            End If
        Next

        Return l_xmlThis
    End Function

    ''' <summary>
    ''' A direct child of estab-data gets kObjectID_Root as its parent ID through GetEstabObjectID.
    ''' </summary>
    Public Function GetEstabObjectParentID(ByVal in_xmlObject As XmlElement) As Integer
        Return GetEstabObjectID(CType(in_xmlObject.ParentNode, XmlElement))
    End Function

    Public Function GetEstabObjectID(ByVal in_xmlObject As XmlElement) As Integer
        ' The root element has no id attribute, so it maps to a fixed constant.
        If in_xmlObject.Name = "estab-data" Then
            Return EstabEditorConstants.kObjectID_Root
        Else
            Return CInt(in_xmlObject.GetAttribute("id"))
        End If
    End Function

    ' Update the data represented by io_xmlDestination with the data from the
    ' in_xmlSource, if that data differs. The goal is to modify as little
    ' of io_xmlDestination as possible.
    Public Sub UpdateXMLElement(ByVal io_xmlDestination As XmlElement, _
                                ByVal in_xmlSource As XmlElement)

        Dim l_xmlSourceChild As XmlNode
        Dim l_xmlDestChild, l_xmlImportedChild As XmlNode
        Dim l_xmlDestDoc As XmlDocument

        l_xmlDestDoc = io_xmlDestination.OwnerDocument

        l_xmlSourceChild = in_xmlSource.FirstChild
        Do While (Not l_xmlSourceChild Is Nothing)
            ' Matches by element name against the first destination child of that name;
            ' destination children absent from the source are left untouched.
            l_xmlDestChild = io_xmlDestination.SelectSingleNode(l_xmlSourceChild.Name)

            ' A deep import copies the source child into the destination's document, which
            ' AppendChild and InsertAfter require, and leaves the source tree unchanged.
            l_xmlImportedChild = l_xmlDestDoc.ImportNode(l_xmlSourceChild, True)

            If l_xmlDestChild Is Nothing Then
                ' The child node doesn't exist, so insert it
                io_xmlDestination.AppendChild(l_xmlImportedChild)
            Else
                ' Replace the existing child with the imported one.
                io_xmlDestination.InsertAfter(l_xmlImportedChild, l_xmlDestChild)
                ' Inserting before removing keeps the replacement at the old child's position
                ' among its siblings.
                io_xmlDestination.RemoveChild(l_xmlDestChild)
            End If

            ' The source child was copied rather than moved, so its NextSibling is still the next
            ' source child.
            l_xmlSourceChild = l_xmlSourceChild.NextSibling
        Loop
    End Sub
End Module
