' A user control that edits one weapon performance entry: a referenced ammo object with its load,
' a minimum range, three rates of fire, a burst radius, a shell weight, and a range table whose
' rows hold distance, accuracy and armour penetration. Populate copies a performance XML element
' into the controls, and GetXML builds a fresh element from them, so the controls themselves hold
' the data between those two calls. The list view stores the range rows, and three text boxes edit
' the selected row. A flag keeps their change handlers from writing back while code fills them.
' Document must be set before Populate, a drop or SetAmmo with an element, because the ammo lookup
' and its context menu both use it.
Imports System.ComponentModel
Public Class EstabWeaponPerformanceEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Used by Populate to look up the ammo by ID and handed to the ammo label's context menu.
    ''' </summary>
    Private m_docEstabDocument As EstabDocument

    ''' <summary>
    ''' Holds the kObjectID_Null constant whenever no ammo is set; GetXML writes it as the object-id
    ''' attribute and OnEstabDestroyed compares against it.
    ''' </summary>
    Private m_nAmmoObjectID As Integer = EstabEditorConstants.kObjectID_Null
    Private m_xmlAmmoObject As Xml.XmlElement
    ''' <summary>
    ''' Raised while code loads the range text boxes so their TextChanged handlers return at once
    ''' instead of copying the text back into the list view.
    ''' </summary>
    Private m_bDisableUpdates As Boolean

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Document() As EstabDocument
        Get
            Return m_docEstabDocument
        End Get
        Set(ByVal Value As EstabDocument)
            m_docEstabDocument = Value
        End Set
    End Property


    Const kNoAmmoPrompt As String = "<none specified - drag ammo here>"

    ''' <summary>
    ''' The group box caption is also data, because GetXML writes it out as the fire-type attribute.
    ''' </summary>
    Public Shadows Property Text() As String
        Get
            Return grpFireTypeValues.Text
        End Get
        Set(ByVal value As String)
            grpFireTypeValues.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the group box and each direct child control, then reapplies the selection-based state
    ''' of the range boxes and remove button, which the loop may have overridden.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return grpFireTypeValues.Enabled
        End Get
        Set(ByVal value As Boolean)
            grpFireTypeValues.Enabled = value

            Dim ctlControl As Control
            For Each ctlControl In Me.Controls
                ctlControl.Enabled = value
            Next

            DisplaySelectedRangeTableItem()
        End Set
    End Property

    ''' <summary>
    ''' Passing Nothing clears the ammo: the prompt is shown, the context menu is dropped and the
    ''' load box is disabled, but its text is kept.
    ''' </summary>
    Public Sub SetAmmo(ByVal in_xmlAmmo As Xml.XmlElement)
        m_xmlAmmoObject = in_xmlAmmo
        If in_xmlAmmo Is Nothing Then
            m_nAmmoObjectID = EstabEditorConstants.kObjectID_Null
            lblAmmoName.Text = kNoAmmoPrompt
            lblAmmoName.ContextMenu = Nothing
            txtAmmoLoad.Enabled = False
        Else
            ' GetAttribute returns an empty string for a missing id, so Integer.Parse throws in
            ' that case, as the next line does if there is no name child.
            m_nAmmoObjectID = Integer.Parse(in_xmlAmmo.GetAttribute("id"))
            lblAmmoName.Text = in_xmlAmmo.SelectSingleNode("name").InnerText
            lblAmmoName.ContextMenu = New EstabContextMenuModule.EstabContextMenu(m_docEstabDocument, in_xmlAmmo, EstabContextMenuModule.MenuContext.InsideObjectEditor)
            txtAmmoLoad.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Every path read here must exist, since SelectSingleNode returns Nothing for a missing node
    ''' and the InnerText access then throws. Range rows are appended in document order without
    ''' clearing the list, so this expects a freshly created control.
    ''' </summary>
    Public Sub Populate(ByVal in_xmlPerformanceItem As Xml.XmlElement)
        Dim xmlAmmoItem As Xml.XmlElement
        Dim xmlRangeItem As Xml.XmlElement
        Dim nAmmoObjectID As Int32

        xmlAmmoItem = DirectCast(in_xmlPerformanceItem.SelectSingleNode("ammo"), Xml.XmlElement)
        nAmmoObjectID = Integer.Parse(xmlAmmoItem.GetAttribute("object-id"))
        ' Whatever the lookup returns goes to SetAmmo, which treats Nothing as no ammo.
        SetAmmo(m_docEstabDocument.FindOptionalObjectByObjectID(nAmmoObjectID))
        ' The load is set after SetAmmo, so the stored value still shows even when the box has
        ' just been disabled.
        txtAmmoLoad.Text = xmlAmmoItem.GetAttribute("load")

        txtMinRange.Text = in_xmlPerformanceItem.SelectSingleNode("min-range").InnerText
        txtROF_Slow.Text = in_xmlPerformanceItem.SelectSingleNode("rof/@slow").InnerText
        ' The medium box maps to the attribute named normal, matching what GetXML writes.
        txtROF_Medium.Text = in_xmlPerformanceItem.SelectSingleNode("rof/@normal").InnerText
        txtROF_Rapid.Text = in_xmlPerformanceItem.SelectSingleNode("rof/@rapid").InnerText
        txtBurstRadius.Text = in_xmlPerformanceItem.SelectSingleNode("burst-radius").InnerText
        txtShellWeight.Text = in_xmlPerformanceItem.SelectSingleNode("shell-weight").InnerText
        Dim lviRangeTableItem As ListViewItem

        ' Each row gets exactly two subitems, which GetXML and the range handlers rely on when
        ' they index SubItems(1) and SubItems(2).
        For Each xmlRangeItem In in_xmlPerformanceItem.SelectNodes("range-table/range-item")
            lviRangeTableItem = New ListViewItem()
            lviRangeTableItem.Text = xmlRangeItem.GetAttribute("range")
            lviRangeTableItem.SubItems.Add(xmlRangeItem.GetAttribute("accuracy"))
            lviRangeTableItem.SubItems.Add(xmlRangeItem.GetAttribute("armour-penetration"))
            lvRangeTable.Items.Add(lviRangeTableItem)
        Next
    End Sub


    ''' <summary>
    ''' Text is copied exactly as typed, with no numeric validation. When no ammo is set, object-id
    ''' is written as the null ID constant. The range-table element is always written, even when
    ''' empty, and its rows follow list order, which the distance handler keeps sorted.
    ''' </summary>
    Public Function GetXML(ByVal in_xmlDoc As Xml.XmlDocument) As Xml.XmlElement
        Dim xmlPerformanceItem As Xml.XmlElement
        Dim xmlRangeTable As Xml.XmlElement
        Dim xmlRangeItem As Xml.XmlElement

        xmlPerformanceItem = EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "performance", _
                                            EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "fire-type", grpFireTypeValues.Text), _
                                            EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "ammo", _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "object-id", m_nAmmoObjectID), _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "load", txtAmmoLoad.Text) _
                                                ), _
                                            EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "min-range", txtMinRange.Text), _
                                            EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "rof", _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "slow", txtROF_Slow.Text), _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "normal", txtROF_Medium.Text), _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "rapid", txtROF_Rapid.Text) _
                                                ), _
                                            EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "burst-radius", txtBurstRadius.Text), _
                                            EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "shell-weight", txtShellWeight.Text) _
                                            )

        xmlRangeTable = EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "range-table")
        Dim lviRangeTableItem As ListViewItem

        ' Row order here becomes the order of range-item elements in the output.
        For Each lviRangeTableItem In lvRangeTable.Items
            xmlRangeItem = EstabXMLFunctions.CreateXMLElement(in_xmlDoc, "range-item", _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "range", lviRangeTableItem.Text), _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "accuracy", lviRangeTableItem.SubItems(1).Text), _
                                                EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, "armour-penetration", lviRangeTableItem.SubItems(2).Text) _
                                                )
            xmlRangeTable.AppendChild(xmlRangeItem)
        Next
        xmlPerformanceItem.AppendChild(xmlRangeTable)

        Return xmlPerformanceItem
    End Function

    ''' <summary>
    ''' Fills the boxes from the first selected row, or blanks and disables them along with the
    ''' remove button. The flag matters for the blank case, because the change handlers would
    ''' otherwise read SelectedItems(0) from an empty selection and throw.
    ''' </summary>
    Private Sub DisplaySelectedRangeTableItem()
        m_bDisableUpdates = True
        If lvRangeTable.SelectedItems.Count = 0 Then
            txtRangeDistance.Text = ""
            txtRangeDistance.Enabled = False
            txtRangeAccuracy.Text = ""
            txtRangeAccuracy.Enabled = False
            txtRangeArmourPenetration.Text = ""
            txtRangeArmourPenetration.Enabled = False

            cmdRemoveRange.Enabled = False
        Else
            Dim lvRangeTableItem As ListViewItem
            lvRangeTableItem = lvRangeTable.SelectedItems(0)

            txtRangeDistance.Text = lvRangeTableItem.Text
            txtRangeDistance.Enabled = True
            txtRangeAccuracy.Text = lvRangeTableItem.SubItems(1).Text
            txtRangeAccuracy.Enabled = True
            txtRangeArmourPenetration.Text = lvRangeTableItem.SubItems(2).Text
            txtRangeArmourPenetration.Enabled = True

            cmdRemoveRange.Enabled = True
        End If
        m_bDisableUpdates = False
    End Sub


    ''' <summary>
    ''' Compares numerically only when both texts are numeric, and otherwise falls back to string
    ''' comparison. For example, "10" against "9" gives 10 &lt; 9, which is false, while a string
    ''' comparison would put "10" first.
    ''' </summary>
    Private Function IsLessThan(ByVal lviItem1 As ListViewItem, ByVal lviItem2 As ListViewItem) As Boolean
        If IsNumeric(lviItem1.Text) And IsNumeric(lviItem2.Text) Then
            Dim nItem1 As Double
            Dim nItem2 As Double
            nItem1 = Double.Parse(lviItem1.Text)
            nItem2 = Double.Parse(lviItem2.Text)
            Return (nItem1 < nItem2)
        Else
            Return (lviItem1.Text < lviItem2.Text)
        End If
    End Function


    ''' <summary>
    ''' Writes the new distance into the selected row, then moves that row so the list stays
    ''' ascending under IsLessThan. With rows 100, 200, 300, editing 100 to 250 moves it forward
    ''' past 200 and stops before 300, giving 200, 250, 300. The backward pass then stops at once
    ''' because 250 is not less than 200.
    ''' </summary>
    Private Sub txtRangeDistance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRangeDistance.TextChanged
        If m_bDisableUpdates Then
            Return
        End If

        Dim lvRangeTableItem As ListViewItem
        Dim nItemIndex As Int32
        Dim nCursorPos As Int32
        Dim nSelectionLength As Int32

        lvRangeTableItem = lvRangeTable.SelectedItems(0)
        nItemIndex = lvRangeTable.SelectedIndices(0)

        lvRangeTableItem.Text = txtRangeDistance.Text
        lvRangeTableItem.SubItems(0).Text = lvRangeTableItem.Text

        ' Removing and reinserting the row changes the list selection, whose handler reloads the
        ' text and selects all of it. The caret and selection are saved here and restored below so
        ' typing carries on where it was.
        nCursorPos = txtRangeDistance.SelectionStart
        nSelectionLength = txtRangeDistance.SelectionLength

        m_bDisableUpdates = True
        ' Forward pass: swaps with the next row while that row is smaller.
        Do While nItemIndex <> (lvRangeTable.Items.Count - 1)
            If IsLessThan(lvRangeTable.Items(nItemIndex + 1), lvRangeTableItem) Then
                lvRangeTable.Items.RemoveAt(nItemIndex)
                nItemIndex += 1
                lvRangeTable.Items.Insert(nItemIndex, lvRangeTableItem)
            Else
                Exit Do
            End If
        Loop

        ' Backward pass: runs only if the row did not move forward, because a row that moved
        ' forward already has a smaller row before it.
        Do While nItemIndex > 0
            If IsLessThan(lvRangeTableItem, lvRangeTable.Items(nItemIndex - 1)) Then
                lvRangeTable.Items.RemoveAt(nItemIndex)
                nItemIndex -= 1
                lvRangeTable.Items.Insert(nItemIndex, lvRangeTableItem)
            Else
                Exit Do
            End If
        Loop

        ' Reselects the row at its final index so the boxes stay tied to it.
        lvRangeTable.Items(nItemIndex).Selected = True

        txtRangeDistance.Focus()
        txtRangeDistance.SelectionStart = nCursorPos
        txtRangeDistance.SelectionLength = nSelectionLength

        m_bDisableUpdates = False
    End Sub

    Private Sub txtRangeAccuracy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRangeAccuracy.TextChanged
        If m_bDisableUpdates Then
            Return
        End If
        ' Only distance decides the order, so accuracy and penetration edits need no re-sort.
        lvRangeTable.SelectedItems(0).SubItems(1).Text = txtRangeAccuracy.Text
    End Sub

    Private Sub txtRangeArmourPenetration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRangeArmourPenetration.TextChanged
        If m_bDisableUpdates Then
            Return
        End If

        lvRangeTable.SelectedItems(0).SubItems(2).Text = txtRangeArmourPenetration.Text
    End Sub

    ''' <summary>
    ''' The new row is appended unsorted with placeholders in all three columns. Selecting it loads
    ''' it into the boxes and selects the distance text, so typing replaces the placeholder and
    ''' sorts the row.
    ''' </summary>
    Private Sub cmdAddRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddRange.Click
        Dim lviRangeTableItem As New ListViewItem
        lviRangeTableItem.Text = "<new>"
        lviRangeTableItem.SubItems.Add("<new>")
        lviRangeTableItem.SubItems.Add("<new>")
        lvRangeTable.Items.Add(lviRangeTableItem)
        lviRangeTableItem.Selected = True
    End Sub

    ''' <summary>
    ''' After removal, selects the row that slid into the same slot, or else the new last row; for
    ''' example, removing index 2 of 3 selects index 1. The handler assumes a selection, which holds
    ''' because the button is enabled only when one exists.
    ''' </summary>
    Private Sub cmdRemoveRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveRange.Click
        Dim nItemIndex As Int32
        nItemIndex = lvRangeTable.SelectedIndices(0)
        lvRangeTable.Items.RemoveAt(nItemIndex)
        If nItemIndex < (lvRangeTable.Items.Count) Then
            lvRangeTable.Items(nItemIndex).Selected = True
        ElseIf lvRangeTable.Items.Count > 0 Then
            lvRangeTable.Items(lvRangeTable.Items.Count - 1).Selected = True
        End If
    End Sub

    Private Sub lvRangeTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRangeTable.SelectedIndexChanged
        DisplaySelectedRangeTableItem()

        ' Focus moves to distance only for a single selection.
        If lvRangeTable.SelectedItems.Count = 1 Then
            txtRangeDistance.Focus()
            txtRangeDistance.SelectAll()
        End If
    End Sub

    Private Sub Control_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim xmlAmmoItem As Xml.XmlElement
        ' Drops are only enabled by DragOver for elements named ammo, and the element goes to
        ' SetAmmo, which parses its id attribute.
        xmlAmmoItem = EstabEditor.EstabDragDrop.GetEstabDragDropObject(e.Data)
        SetAmmo(xmlAmmoItem)
    End Sub

    Private Sub Control_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        Dim xmlAmmoItem As Xml.XmlElement
        xmlAmmoItem = EstabEditor.EstabDragDrop.GetEstabDragDropObject(e.Data)
        ' Me.Enabled here is the shadowed property, so this reads the group box state.
        If Not Me.Enabled Then
            Return
        End If
        ' The effect is left unset for anything else, so the drop is refused.
        If Not xmlAmmoItem Is Nothing AndAlso xmlAmmoItem.Name = "ammo" Then
            e.Effect = DragDropEffects.Link
        End If
    End Sub


    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Int32, ByVal in_xmlEstabXML As Xml.XmlElement)

        ' Clears the ammo reference when the referenced object is destroyed; the load text stays.
        If in_nEstabID = m_nAmmoObjectID Then
            SetAmmo(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Clicking a row that is already selected raises no selection change, so this repeats the
    ''' focus step for that case.
    ''' </summary>
    Private Sub lvRangeTable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvRangeTable.MouseUp
        If lvRangeTable.SelectedItems.Count = 1 Then
            txtRangeDistance.Focus()
            txtRangeDistance.SelectAll()
        End If
    End Sub

    Private Sub lblAmmoName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAmmoName.DoubleClick
        Dim ammoMenu As EstabContextMenuModule.EstabContextMenu
        ammoMenu = lblAmmoName.ContextMenu
        ' There is no menu while no ammo is set, so the double click does nothing then.
        If Not ammoMenu Is Nothing Then
            ammoMenu.InvokeDefault()
        End If
    End Sub

    Private Sub EstabWeaponPerformanceEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' These fields are not stored on each edit; GetXML reads their current text when it builds the
    ''' element.
    ''' </summary>
    Private Sub txtShellWeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShellWeight.TextChanged

    End Sub

    Private Sub txtAmmoLoad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmmoLoad.TextChanged

    End Sub

    Private Sub txtBurstRadius_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBurstRadius.TextChanged

    End Sub

    Private Sub txtMinRange_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinRange.TextChanged

    End Sub

    Private Sub txtROF_Rapid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtROF_Rapid.TextChanged

    End Sub

    Private Sub txtROF_Medium_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtROF_Medium.TextChanged

    End Sub

    Private Sub txtROF_Slow_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtROF_Slow.TextChanged

    End Sub
End Class
