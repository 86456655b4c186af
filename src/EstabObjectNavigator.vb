' Acts as a navigation panel over an estab document: it fills a force tree, three equipment lists
' and a formations list box from that document, and passes the children's select, open, new,
' delete and duplicate requests outward as its own events instead of acting on them.
' PopulateEstabData loads a document, and passing Nothing clears the formations list and disables
' the new buttons and sort checkboxes. The sort checkboxes mirror the shared Preferences values
' and write them back. UpdateUI enables each delete button only while its list has a selection.
Option Strict On
Option Explicit On 

#Region " Imports "

Imports System.Windows.Forms
Imports System.Xml

#End Region

Public Class EstabObjectNavigator

    ''' <summary>
    ''' The host handles these requests; none of the shown handlers change the document themselves.
    ''' </summary>
    Public Event CopyObject(ByVal in_nObjectID As Integer)
    Public Event DeleteObject(ByVal in_nObjectID As Integer)
    Public Event DuplicateObject(ByVal in_nObjectID As Integer)
    Public Event EstabOpened(ByVal in_nObjectID As Integer)
    Public Event EstabSelected(ByVal in_nObjectID As Integer)
    Public Event NewObject(ByVal in_strObjectType As String, ByVal in_nParentID As Integer)
    Public Event PasteObject(ByVal in_nObjectID As Integer)
    Public Event Search(ByVal in_objSearch As EstabSearchTypes.IEstabSearchProvider)

    ''' <summary>
    ''' Holds the document last passed to PopulateEstabData, or Nothing before that or after a
    ''' clear.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabDocument

    ''' <summary>
    ''' Wraps a formation-effects element so the list box can hold the element itself while showing
    ''' its type attribute as the item text.
    ''' </summary>
    Private Class EstabFormationItem
        Public m_xmlXMLFormation As XmlElement

        Public Sub New(ByVal in_xmlXMLFormation As XmlElement)
            MyBase.New()
            m_xmlXMLFormation = in_xmlXMLFormation
        End Sub

        Public Overrides Function ToString() As String
            ' The element must carry a type attribute, since SelectSingleNode returns Nothing when
            ' it is absent and reading InnerText would then throw.
            Return m_xmlXMLFormation.SelectSingleNode("@type").InnerText
        End Function

    End Class

#Region " Constants "

    ''' <summary>
    ''' These must match the order of the tab pages in tabNavigator, because LocateEstab switches
    ''' pages by position.
    ''' </summary>
    Private Const kTabIndex_ForceTree As Integer = 0
    Private Const kTabIndex_Weapons As Integer = 1
    Private Const kTabIndex_Ammo As Integer = 2
    Private Const kTabIndex_Vehicles As Integer = 3
    Private Const kTabIndex_Formations As Integer = 4

#End Region

    ''' <summary>
    ''' The equipment lists can only be given their element type after InitializeComponent has
    ''' created them, and these strings match the names LocateEstab routes on.
    ''' </summary>
    Public Sub New()
        MyBase.New

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ctrlWeapons.EstabObjectType = "weapon"
        ctrlAmmo.EstabObjectType = "ammo"
        ctrlVehicles.EstabObjectType = "vehicle"

    End Sub

    ''' <summary>
    ''' Routes on the element name: a "nation" element, for example, selects tab 0 and asks the
    ''' force tree to find it. A "formation-effects" element only switches the tab without selecting
    ''' an item, and any other name changes nothing.
    ''' </summary>
    Public Sub LocateEstab(ByVal in_xmlEstab As XmlElement)
        Dim strEstabType As String = in_xmlEstab.Name

        Select Case strEstabType
            Case "force", "side", "nation", "service"
                Me.tabNavigator.SelectedIndex = Me.kTabIndex_ForceTree
                Me.ctrlForceTree.LocateEstab(in_xmlEstab)
            Case "vehicle"
                Me.tabNavigator.SelectedIndex = Me.kTabIndex_Vehicles
                Me.ctrlVehicles.LocateEstab(in_xmlEstab)
            Case "weapon"
                Me.tabNavigator.SelectedIndex = Me.kTabIndex_Weapons
                Me.ctrlWeapons.LocateEstab(in_xmlEstab)
            Case "ammo"
                Me.tabNavigator.SelectedIndex = Me.kTabIndex_Ammo
                Me.ctrlAmmo.LocateEstab(in_xmlEstab)
            Case "formation-effects"
                Me.tabNavigator.SelectedIndex = Me.kTabIndex_Formations
        End Select

    End Sub

    ''' <summary>
    ''' The document goes to all four child controls before the Nothing check, so each child must
    ''' cope with Nothing itself.
    ''' </summary>
    Public Sub PopulateEstabData(ByVal in_docEstabDocument As EstabDocument)
        Dim bEnable As Boolean

        m_docEstabDocument = in_docEstabDocument
        Me.ctrlForceTree.PopulateTree(in_docEstabDocument)
        Me.ctrlWeapons.PopulateEstabData(in_docEstabDocument)
        Me.ctrlAmmo.PopulateEstabData(in_docEstabDocument)
        Me.ctrlVehicles.PopulateEstabData(in_docEstabDocument)

        If in_docEstabDocument Is Nothing Then
            bEnable = False
            Me.lbFormations.Items.Clear()
        Else
            Dim xmlFormationEffects As XmlElement
            Dim formation As EstabFormationItem

            bEnable = True

            Me.lbFormations.Items.Clear()
            ' Only formation-effects elements directly under the estab-data root are matched, and
            ' each becomes one list item in document order.
            For Each xmlFormationEffects In in_docEstabDocument.XMLDocument.SelectNodes("/estab-data/formation-effects")
                formation = New EstabFormationItem(xmlFormationEffects)
                Me.lbFormations.Items.Add(formation)
            Next
        End If

        ' The delete buttons are left to UpdateUI, which enables them from the current selection
        ' rather than from whether a document is loaded.
        Me.cmdNewAmmo.Enabled = bEnable
        Me.cmdNewVehicle.Enabled = bEnable
        Me.cmdNewWeapon.Enabled = bEnable
        Me.chkSortForces.Enabled = bEnable
        Me.chkSortWeapons.Enabled = bEnable
        Me.chkSortAmmo.Enabled = bEnable
        Me.chkSortVehicles.Enabled = bEnable
        Me.UpdateUI()
    End Sub

    ''' <summary>
    ''' A delete button is enabled only when its list reports a selected ID other than
    ''' kObjectID_Null, so an empty or cleared list disables it.
    ''' </summary>
    Private Sub UpdateUI()
        Me.cmdDeleteWeapon.Enabled = (Me.ctrlWeapons.SelectedEstabID <> EstabEditorConstants.kObjectID_Null)
        Me.cmdDeleteAmmo.Enabled = (Me.ctrlAmmo.SelectedEstabID <> EstabEditorConstants.kObjectID_Null)
        Me.cmdDeleteVehicle.Enabled = (Me.ctrlVehicles.SelectedEstabID <> EstabEditorConstants.kObjectID_Null)
    End Sub

    Private Sub ctrlForceTree_EstabSelected(ByVal in_nObjectID As Integer) Handles ctrlForceTree.EstabSelected
        RaiseEvent EstabSelected(in_nObjectID)
    End Sub

    Private Sub ctrlForceTree_EstabOpened(ByVal in_nObjectID As Integer) Handles ctrlForceTree.EstabOpened
        RaiseEvent EstabOpened(in_nObjectID)
    End Sub

    Private Sub ctrlForceTree_NewObject(ByVal in_strObjectType As String, ByVal in_nParentID As Integer) Handles ctrlForceTree.NewObject
        RaiseEvent NewObject(in_strObjectType, in_nParentID)
    End Sub

    Private Sub ctrlForceTree_DeleteObject(ByVal in_nObjectID As Integer) Handles ctrlForceTree.DeleteObject
        RaiseEvent DeleteObject(in_nObjectID)
    End Sub

    Private Sub ctrlForceTree_DuplicateObject(ByVal in_nObjectID As Integer) Handles ctrlForceTree.DuplicateObject
        RaiseEvent DuplicateObject(in_nObjectID)
    End Sub

    Private Sub cmdNewWeapon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewWeapon.Click
        ' Weapons, ammo and vehicles created from these buttons always get kObjectID_Root as their
        ' parent, whereas the force tree supplies its own parent ID.
        RaiseEvent NewObject("weapon", EstabEditorConstants.kObjectID_Root)
    End Sub

    Private Sub cmdDeleteWeapon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteWeapon.Click
        ' UpdateUI keeps this button disabled while nothing is selected, so the null ID is not
        ' raised from here.
        RaiseEvent DeleteObject(Me.ctrlWeapons.SelectedEstabID)
    End Sub

    Private Sub cmdNewAmmo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewAmmo.Click
        RaiseEvent NewObject("ammo", EstabEditorConstants.kObjectID_Root)
    End Sub

    Private Sub cmdDeleteAmmo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteAmmo.Click
        RaiseEvent DeleteObject(Me.ctrlAmmo.SelectedEstabID)
    End Sub

    Private Sub lbAmmo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.UpdateUI()
    End Sub

    Private Sub cmdNewVehicle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewVehicle.Click
        RaiseEvent NewObject("vehicle", EstabEditorConstants.kObjectID_Root)
    End Sub

    Private Sub cmdDeleteVehicle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteVehicle.Click
        RaiseEvent DeleteObject(Me.ctrlVehicles.SelectedEstabID)
    End Sub

    Private Sub lbVehicles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.UpdateUI()
    End Sub

    ''' <summary>
    ''' Opens the double-clicked formation by reading its id attribute. An id of "42" raises
    ''' EstabOpened(42), and a double-click with nothing selected does nothing.
    ''' </summary>
    Private Sub lbFormations_DoubleClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbFormations.DoubleClick
        Dim formation As EstabFormationItem

        formation = CType(Me.lbFormations.SelectedItem, EstabFormationItem)

        If Not formation Is Nothing Then
            Dim nObjectID As Integer = CInt(formation.m_xmlXMLFormation.SelectSingleNode("@id").InnerText)
            RaiseEvent EstabOpened(nObjectID)
        End If
    End Sub

    ''' <summary>
    ''' The checkboxes start disabled until PopulateEstabData enables them. Setting Checked fires
    ''' CheckedChanged whenever the value differs from the current state, which applies the saved
    ''' sort order to the child controls and writes the same value back to Preferences.
    ''' </summary>
    Private Sub EstabObjectNavigator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.chkSortForces.Enabled = False
        Me.chkSortForces.Checked = Preferences.Instance().SortForces

        Me.chkSortWeapons.Enabled = False
        Me.chkSortWeapons.Checked = Preferences.Instance().SortWeapons

        Me.chkSortAmmo.Enabled = False
        Me.chkSortAmmo.Checked = Preferences.Instance().SortAmmo

        Me.chkSortVehicles.Enabled = False
        Me.chkSortVehicles.Checked = Preferences.Instance().SortVehicles
    End Sub

    ''' <summary>
    ''' One handler serves all three equipment lists because UpdateUI refreshes every delete button
    ''' at once.
    ''' </summary>
    Private Sub EquipmentList_SelectionChanged() Handles ctrlVehicles.SelectionChanged, ctrlWeapons.SelectionChanged, ctrlAmmo.SelectionChanged
        Me.UpdateUI()
    End Sub

    ''' <summary>
    ''' The three equipment lists share this forwarding handler, so the host cannot tell from the
    ''' event which list raised it.
    ''' </summary>
    Private Sub EquipmentList_EstabOpened(ByVal in_nObjectID As Integer) Handles ctrlVehicles.EstabOpened, ctrlWeapons.EstabOpened, ctrlAmmo.EstabOpened
        RaiseEvent EstabOpened(in_nObjectID)
    End Sub

    Private Sub EquipmentList_NewObject(ByVal in_strObjectType As String, ByVal in_nParentID As Integer) Handles ctrlVehicles.NewObject, ctrlWeapons.NewObject, ctrlAmmo.NewObject
        RaiseEvent NewObject(in_strObjectType, in_nParentID)
    End Sub

    Private Sub EquipmentList_DeleteObject(ByVal in_nObjectID As Integer) Handles ctrlVehicles.DeleteObject, ctrlWeapons.DeleteObject, ctrlAmmo.DeleteObject
        RaiseEvent DeleteObject(in_nObjectID)
    End Sub

    Private Sub EquipmentList_DuplicateObject(ByVal in_nObjectID As Integer) Handles ctrlVehicles.DuplicateObject, ctrlWeapons.DuplicateObject, ctrlAmmo.DuplicateObject
        RaiseEvent DuplicateObject(in_nObjectID)
    End Sub

    ''' <summary>
    ''' Applies the choice to the tree immediately and saves it, so the next Load restores it.
    ''' </summary>
    Private Sub chkSortForces_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortForces.CheckedChanged
        Me.ctrlForceTree.SortForces = Me.chkSortForces.Checked

        Preferences.Instance().SortForces = Me.chkSortForces.Checked
    End Sub

    Private Sub chkSortWeapons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortWeapons.CheckedChanged
        ' Sorting applies to the weapons list only, and the choice is saved to Preferences for the
        ' next Load.
        Me.ctrlWeapons.Sorted = Me.chkSortWeapons.Checked

        Preferences.Instance().SortWeapons = Me.chkSortWeapons.Checked
    End Sub

    Private Sub chkSortAmmo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortAmmo.CheckedChanged
        ' Same pattern as the weapons checkbox, applied to the ammo list and its own preference.
        Me.ctrlAmmo.Sorted = Me.chkSortAmmo.Checked

        Preferences.Instance().SortAmmo = Me.chkSortAmmo.Checked
    End Sub

    Private Sub chkSortVehicles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortVehicles.CheckedChanged
        ' Same pattern as the weapons checkbox, applied to the vehicles list and its own
        ' preference.
        Me.ctrlVehicles.Sorted = Me.chkSortVehicles.Checked

        Preferences.Instance().SortVehicles = Me.chkSortVehicles.Checked
    End Sub

End Class
