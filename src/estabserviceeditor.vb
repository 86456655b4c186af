' Edits one service object of an EstabDocument in a form. PopulateEditor loads the service's XML
' into text boxes, two image selectors, a rank list box and icon color controls, and GetEstabXML
' builds a new "service" element back from those controls. RequestClose hands that element to the
' document's UpdateEstabObject. The editor registers with the document when populated and
' deregisters in OnDestroyed, and it raises KillMe when the document closes or deletes this
' service's id. Rank text box edits are written back into the selected RankData, and color changes
' redraw a sample force icon.
Imports System.Xml

Partial Public Class EstabServiceEditor
    Implements IEstabObjectEditor

    Private WithEvents m_docEstabDocument As EstabDocument
    ''' <summary>
    ''' Id attribute of the edited service, read in PopulateEditor; it is matched against
    ''' EstabDeleted and written back as the saved element's id.
    ''' </summary>
    Private m_nObjectID As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " IEstabObjectEditor "

    Public Event UpdateContainerTitlebar() Implements IEstabObjectEditor.UpdateContainerTitlebar
    Public Event KillMe() Implements IEstabObjectEditor.KillMe
    Public Event ActivateMe() Implements IEstabObjectEditor.ActivateMe

    Public Sub PopulateEditor( _
      ByVal in_docEstabDocument As EstabDocument, _
      ByVal in_xmlEstabXML As XmlElement) _
      Implements IEstabObjectEditor.PopulateEditor

        m_docEstabDocument = in_docEstabDocument
        m_nObjectID = CInt(in_xmlEstabXML.GetAttribute("id"))
        ' Registration uses the document set just above; OnDestroyed undoes it with
        ' DeregisterObjectWindow.
        m_docEstabDocument.RegisterObjectWindow(Me)

        ' The name and description child elements are required here, because SelectSingleNode
        ' returns Nothing for a missing node and reading InnerText then throws.
        Me.txtName.Text = in_xmlEstabXML.SelectSingleNode("name").InnerText
        Me.txtDescription.Text = in_xmlEstabXML.SelectSingleNode("description").InnerText

        Me.imgselLargeInsignia.Document = in_docEstabDocument
        Me.imgselLargeInsignia.SelectedImageID = _
          GetEstabXMLImageID(in_xmlEstabXML.SelectSingleNode("large-insignia"))
        Me.imgselSmallInsignia.Document = in_docEstabDocument
        Me.imgselSmallInsignia.SelectedImageID = _
          GetEstabXMLImageID(in_xmlEstabXML.SelectSingleNode("small-insignia"))


        ' Each loaded rank records its zero-based position in the source rank-list as m_nOldIndex,
        ' so the first rank gets 0 and the third gets 2.
        Dim nCurIndex As Integer = 0
        Me.lbRanks.Items.Clear()
        For Each xmlRank As XmlElement In in_xmlEstabXML.SelectNodes("rank-list/rank")
            Dim rdRank As New EstabServiceEditor.RankData()
            rdRank.m_nOldIndex = nCurIndex
            ' These select attribute nodes, and an attribute's InnerText is its value.
            rdRank.m_strShortName = xmlRank.SelectSingleNode("@short-name").InnerText
            rdRank.m_strFullName = xmlRank.SelectSingleNode("@full-name").InnerText
            Me.lbRanks.Items.Add(rdRank)
            nCurIndex += 1
        Next
        ' Adding items does not select one, so this empties and disables the rank text boxes and
        ' the Remove button until the user picks a rank.
        DisplaySelectedRank()

        Dim xmlDefaultIconColors As XmlElement = _
            in_xmlEstabXML.SelectSingleNode("default-icon-colors")
        ' The same element feeds both the color control and the symbol-color combo, and the icon
        ' is refreshed only after both are set so the preview matches the loaded values.
        Me.ccDefaultIconColors.Populate(xmlDefaultIconColors)
        SetComboBoxEnum( _
            Me.cbDefaultIconSymbolColor, _
            xmlDefaultIconColors, _
            "symbol-color")
        RefreshForceIcon()
    End Sub

    Public ReadOnly Property ContainerTitlebar() As String Implements IEstabObjectEditor.ContainerTitlebar
        Get
            Return "Service - " & txtName.Text
        End Get
    End Property

    ''' <summary>
    ''' A new XmlDocument is created on each call, so the returned element belongs to it rather than
    ''' to the document the service was read from. Children are written as name, description,
    ''' large-insignia, small-insignia, rank-list and default-icon-colors.
    ''' </summary>
    Public Function GetEstabXML() As System.Xml.XmlElement Implements EstabEditor.IEstabObjectEditor.GetEstabXML
        Dim xmlDoc As New XmlDocument()
        Dim xmlService As XmlElement = CreateXMLElement(xmlDoc, "service", _
          CreateXMLAttribute(xmlDoc, "id", m_nObjectID), _
          CreateXMLElement(xmlDoc, "name", Me.txtName.Text), _
          CreateXMLElement(xmlDoc, "description", Me.txtDescription.Text), _
          CreateEstabXMLImage(xmlDoc, "large-insignia", Me.imgselLargeInsignia.SelectedImageID), _
          CreateEstabXMLImage(xmlDoc, "small-insignia", Me.imgselSmallInsignia.SelectedImageID), _
          GetEstabRankListXML(xmlDoc), _
          CreateDefaultIconColorsXML(xmlDoc))

        Return xmlService
    End Function

    ''' <summary>
    ''' Writes ranks in list box order with only their short and full names; m_nOldIndex is not
    ''' saved.
    ''' </summary>
    Public Function GetEstabRankListXML(ByVal in_xmlDoc As XmlDocument) As XmlElement
        Dim xmlRankList As XmlElement = CreateXMLElement(in_xmlDoc, "rank-list")
        Dim xmlRank As XmlElement
        For Each rdRank As RankData In Me.lbRanks.Items
            xmlRank = CreateXMLElement(in_xmlDoc, "rank", _
              CreateXMLAttribute(in_xmlDoc, "short-name", rdRank.m_strShortName), _
              CreateXMLAttribute(in_xmlDoc, "full-name", rdRank.m_strFullName))
            xmlRankList.AppendChild(xmlRank)
        Next

        Return xmlRankList
    End Function

#End Region

#Region " Rank list management "

    ''' <summary>
    ''' The list box displays each item through ToString, for example "New Rank 3/Rk3".
    ''' </summary>
    Public Class RankData
        ' Holds data for one item in the rank list

        Public Const kNoOldIndex As Integer = -1

        Public m_strFullName As String
        Public m_strShortName As String

        ''' <summary>
        ''' Position in the rank list as loaded, or kNoOldIndex (-1) for a rank added in this
        ''' editor.
        ''' </summary>
        Public m_nOldIndex As Integer

        Public Sub New()
        End Sub

        Overrides Function ToString() As String
            Return m_strFullName & "/" & m_strShortName
        End Function
    End Class

    ''' <summary>
    ''' Set while UpdateRankData reassigns a list item, so a selection event raised by that
    ''' reassignment does not reload the text boxes and move focus while the user is typing.
    ''' </summary>
    Private m_DisableRankDisplay As Boolean

    Private Sub DisplaySelectedRank()
        ' Update info in rank text boxes
        Dim CurrentRank As RankData = CType(Me.lbRanks.SelectedItem, RankData)

        If (Me.m_DisableRankDisplay) Then
            Return
        End If

        ' The boxes stay disabled while their text is set, so the TextChanged handlers, which act
        ' only when enabled, do not copy these values back into the RankData.
        Me.txtRankFullName.Enabled = False
        Me.txtRankShortName.Enabled = False

        If (CurrentRank Is Nothing) Then
            Me.txtRankFullName.Text = ""
            Me.txtRankShortName.Text = ""

            Me.cmdRemoveRank.Enabled = False
        Else
            Me.txtRankFullName.Text = CurrentRank.m_strFullName
            Me.txtRankShortName.Text = CurrentRank.m_strShortName

            Me.cmdRemoveRank.Enabled = True
            Me.txtRankFullName.Enabled = True
            Me.txtRankShortName.Enabled = True

            Me.txtRankFullName.Focus()
        End If
    End Sub

    Private Sub lbRanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbRanks.SelectedIndexChanged
        DisplaySelectedRank()
    End Sub

    Private Sub UpdateRankData()
        ' User changed values in the rank text boxes
        Dim CurrentRank As RankData = CType(Me.lbRanks.SelectedItem, RankData)

        ' The edited object is put back into its own slot so the list box redraws the item with
        ' its new ToString text.
        If (Not (CurrentRank Is Nothing)) Then
            CurrentRank.m_strFullName = Me.txtRankFullName.Text
            CurrentRank.m_strShortName = Me.txtRankShortName.Text

            Me.m_DisableRankDisplay = True
            Me.lbRanks.Items(Me.lbRanks.SelectedIndex) = CurrentRank
            Me.m_DisableRankDisplay = False
        End If
    End Sub

    Private Sub txtRankFullName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRankFullName.TextChanged
        ' Skips the programmatic text changes that DisplaySelectedRank makes while the box is
        ' disabled.
        If (Me.txtRankFullName.Enabled) Then
            UpdateRankData()
        End If
    End Sub

    Private Sub txtRankShortName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRankShortName.TextChanged
        If (Me.txtRankShortName.Enabled) Then
            UpdateRankData()
        End If
    End Sub

    Private Sub cmdRemoveRank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveRank.Click
        ' Delete a rank
        If (Me.lbRanks.SelectedItem IsNot Nothing) Then

            ' The last remaining rank cannot be removed, which keeps the saved rank-list
            ' non-empty.
            If (Me.lbRanks.Items.Count = 1) Then
                MsgBox("You must always have at least one rank", _
                  MsgBoxStyle.Exclamation, "Delete Rank")
            Else
                Me.lbRanks.Items.RemoveAt(Me.lbRanks.SelectedIndex)
            End If
        End If
    End Sub

    Private Sub cmdAddRank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddRank.Click
        ' Add a rank
        Dim NewRank As New RankData()

        ' The number is the new count. With three ranks the new one is "New Rank 4" / "Rk4", and
        ' after a removal a number can repeat.
        NewRank.m_strFullName = "New Rank " & CStr(Me.lbRanks.Items.Count + 1)
        NewRank.m_strShortName = "Rk" & CStr(Me.lbRanks.Items.Count + 1)
        NewRank.m_nOldIndex = RankData.kNoOldIndex

        Me.lbRanks.Items.Add(NewRank)
        ' Selecting the new item raises SelectedIndexChanged, which fills the text boxes and
        ' focuses the full-name box for immediate editing.
        Me.lbRanks.SelectedItem = NewRank
    End Sub

#End Region

#Region " Default force icon "

    ''' <summary>
    ''' Produces the same shape that PopulateEditor reads: the color control's saved content
    ''' followed by a symbol-color element taken from the combo text.
    ''' </summary>
    Public Function CreateDefaultIconColorsXML(ByVal in_xmlDoc As XmlDocument) As XmlElement
        Dim xmlDefaultIconColors As XmlElement = _
            CreateXMLElement(in_xmlDoc, "default-icon-colors")

        Me.ccDefaultIconColors.SaveToXML(in_xmlDoc, xmlDefaultIconColors)

        xmlDefaultIconColors.AppendChild(CreateXMLElement( _
          in_xmlDoc, "symbol-color", _
          Me.cbDefaultIconSymbolColor.Text))

        Return xmlDefaultIconColors
    End Function

    ''' <summary>
    ''' Uses the current default colors plus fixed company size, infantry symbol and non-HQ values;
    ''' it serves only the preview and is not part of GetEstabXML.
    ''' </summary>
    Public Function CreateSampleForceIconXML(ByVal in_xmlDoc As XmlDocument) As XmlElement
        ' Saves icon description to XML format
        Dim xmlForceIcon As XmlElement = _
            CreateXMLElement(in_xmlDoc, "icon")

        Me.ccDefaultIconColors.SaveToXML(in_xmlDoc, xmlForceIcon)

        xmlForceIcon.AppendChild(CreateXMLElement( _
          in_xmlDoc, "symbol-color", _
          Me.cbDefaultIconSymbolColor.Text))

        xmlForceIcon.AppendChild(CreateXMLElement( _
          in_xmlDoc, "force-size-icon", _
          "company"))

        xmlForceIcon.AppendChild(CreateXMLElement( _
          in_xmlDoc, "picture-symbol", _
          "infantry"))

        xmlForceIcon.AppendChild(CreateXMLElement( _
          in_xmlDoc, "is-hq", _
          False))

        Return xmlForceIcon
    End Function

    ''' <summary>
    ''' A new XmlDocument is used on each refresh, and the picture box image is replaced with the
    ''' drawing of the sample icon.
    ''' </summary>
    Private Sub RefreshForceIcon()
        ' Updates the force icon in the UI
        Dim xmlDoc As New XmlDocument()
        Dim xmlForceIcon As XmlElement = _
            CreateSampleForceIconXML(xmlDoc)

        Me.pbSampleIconMilitary.Image = _
             CreateEstabForceIconImage( _
               xmlForceIcon, _
               EstabForceIconSymbolOption.UsePictureSymbol, _
               EstabForceIconTextOption.IncludeSampleText)
    End Sub

#End Region

    ''' <summary>
    ''' Deletions of other objects are ignored; only this service's id closes the editor.
    ''' </summary>
    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As XmlElement) Handles m_docEstabDocument.EstabDeleted
        If (in_nEstabID = Me.m_nObjectID) Then
            RaiseEvent KillMe()
        End If
    End Sub

    Public Sub OnDocumentClosing() Handles m_docEstabDocument.DocumentClosing
        RaiseEvent KillMe()
    End Sub

    ''' <summary>
    ''' Requires that PopulateEditor ran first, since it uses the document reference set there;
    ''' after this the editor no longer receives document events.
    ''' </summary>
    Public Sub OnDestroyed() Implements EstabEditor.IEstabObjectEditor.OnDestroyed
        m_docEstabDocument.DeregisterObjectWindow(Me)
        m_docEstabDocument = Nothing
    End Sub

    Public Sub Activate() Implements EstabEditor.IEstabObjectEditor.Activate
        RaiseEvent ActivateMe()
    End Sub

    Public Function GetViewedObjectID() As Integer Implements EstabEditor.IEstabObjectEditor.GetViewedObjectID
        Return m_nObjectID
    End Function

    ''' <summary>
    ''' Saves the current control values into the document. If the update throws, the exception is
    ''' shown and False is returned so the caller can tell the save failed.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements EstabEditor.IEstabObjectEditor.RequestClose
        Try
            Me.m_docEstabDocument.UpdateEstabObject(GetEstabXML())
            Return True
        Catch edException As Exception
            EstabStandardDialogs.DisplayException(edException)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Errors from redrawing are shown in a dialog instead of leaving the event handler.
    ''' </summary>
    Private Sub cbDefaultIconSymbolColor_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDefaultIconSymbolColor.SelectedValueChanged
        Try
            ' Update the icon image
            RefreshForceIcon()
        Catch edException As Exception
            EstabStandardDialogs.DisplayException(edException)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws the preview whenever the color control reports a change, with errors shown the same
    ''' way.
    ''' </summary>
    Private Sub ccDefaultIconColors_IconColorsChanged() Handles ccDefaultIconColors.IconColorsChanged
        Try
            RefreshForceIcon()
        Catch edException As Exception
            EstabStandardDialogs.DisplayException(edException)
        End Try
    End Sub
End Class
