' Lets the user view and edit four icon colors, each kept as the BackColor of a picture box.
' Populate reads the colors from child elements of an XML element, and SaveToXML writes them back
' as child elements. Only a color chosen in the dialog raises IconColorsChanged; Populate sets
' colors silently.
Imports System.Xml
Public Class EstabIconColorChooser
    ''' <summary>
    ''' Carries no data, so listeners must read the colors back, for example through SaveToXML.
    ''' </summary>
    Public Event IconColorsChanged()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each color is found by child element name, so element order does not matter, but the names
    ''' must match those SaveToXML writes.
    ''' </summary>
    Public Sub Populate(ByVal in_xmlIconColors As XmlElement)

        pbBackgroundLightColor.BackColor = EstabXMLFunctions.GetEstabXMLColor(in_xmlIconColors.SelectSingleNode("background-light-color"))
        pbBackgroundColor.BackColor = EstabXMLFunctions.GetEstabXMLColor(in_xmlIconColors.SelectSingleNode("background-color"))
        pbBackgroundDarkColor.BackColor = EstabXMLFunctions.GetEstabXMLColor(in_xmlIconColors.SelectSingleNode("background-dark-color"))
        pbDesignationColor.BackColor = EstabXMLFunctions.GetEstabXMLColor(in_xmlIconColors.SelectSingleNode("designation-color"))


    End Sub

    ''' <summary>
    ''' Write order differs from Populate's read order, which is harmless because reading is by
    ''' name. Calling this twice on one parent appends duplicate elements.
    ''' </summary>
    Public Sub SaveToXML(ByVal in_xmlDoc As XmlDocument, ByVal io_xmlParentElement As XmlElement)

        io_xmlParentElement.AppendChild(EstabXMLFunctions.CreateXMLColorElement(in_xmlDoc, "background-color", pbBackgroundColor.BackColor))
        io_xmlParentElement.AppendChild(EstabXMLFunctions.CreateXMLColorElement(in_xmlDoc, "background-dark-color", pbBackgroundDarkColor.BackColor))
        io_xmlParentElement.AppendChild(EstabXMLFunctions.CreateXMLColorElement(in_xmlDoc, "background-light-color", pbBackgroundLightColor.BackColor))
        io_xmlParentElement.AppendChild(EstabXMLFunctions.CreateXMLColorElement(in_xmlDoc, "designation-color", pbDesignationColor.BackColor))

    End Sub

    Private Sub pbBackgroundColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBackgroundColor.Click

        ' Seeding the shared dialog makes it open on this box's color rather than the last one
        ' chosen.
        cdColorSelector.Color = pbBackgroundColor.BackColor

        ' Cancel leaves the color unchanged and raises no event; the other three handlers work the
        ' same way.
        If cdColorSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pbBackgroundColor.BackColor = cdColorSelector.Color
            RaiseEvent IconColorsChanged()
        End If
        
    End Sub

    Private Sub pbBackgroundDarkColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBackgroundDarkColor.Click

        cdColorSelector.Color = pbBackgroundDarkColor.BackColor

        If cdColorSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pbBackgroundDarkColor.BackColor = cdColorSelector.Color
            RaiseEvent IconColorsChanged()
        End If

    End Sub

    Private Sub pbBackgroundLightColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBackgroundLightColor.Click

        cdColorSelector.Color = pbBackgroundLightColor.BackColor

        If cdColorSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pbBackgroundLightColor.BackColor = cdColorSelector.Color
            RaiseEvent IconColorsChanged()
        End If

    End Sub

    Private Sub pbDesignationColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDesignationColor.Click

        cdColorSelector.Color = pbDesignationColor.BackColor

        If cdColorSelector.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pbDesignationColor.BackColor = cdColorSelector.Color
            RaiseEvent IconColorsChanged()
        End If

    End Sub

End Class
