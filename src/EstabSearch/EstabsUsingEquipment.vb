' Lists the forces and vehicles that carry one equipment object, with the quantity each carries.
' The constructor turns on only forces and vehicles, so the base class passes just those two
' element types to Matches. Matches and GetItemValues build the same XPath for each type:
' equipment-list/equipment for a force and armaments/armament for a vehicle, each keyed on
' equipment-object-id. GetItemValues adds /@qty to read the count. IsDependentOn ties the search
' to the equipment object itself. Deleting that object closes the search, and updating it raises a
' title change.
Option Strict On
Option Explicit On 

Imports System.Xml


Namespace EstabSearch
    Public Class EstabsUsingEquipment
        Inherits EstabSearchTypes.AbstractSearchProvider

        Dim m_nEquipmentID As Integer

        Public Sub New(ByVal in_docEstabDocument As EstabDocument, ByVal in_nEquipmentID As Integer)
            MyBase.New(in_docEstabDocument)
            m_nEquipmentID = in_nEquipmentID
            WantForces = True
            WantVehicles = True
        End Sub

        Public Overrides ReadOnly Property Title() As String
            Get
                Dim xmlEquipment As XmlElement
                ' The name is looked up each time the title is read, so a renamed equipment object
                ' shows its new name once TitleChanged fires.
                xmlEquipment = Document().FindObjectByObjectID(m_nEquipmentID)

                Return ("Estabs equipped with " + xmlEquipment.SelectSingleNode("name").InnerText)
            End Get
        End Property

        Public Overrides Function GetColumnCount() As Integer
            Return (3)
        End Function

        Public Overrides Sub GetColumnInfo(ByRef out_ColInfo() As EstabSortFunctions.EstabListViewColumnInfo)
            out_ColInfo(0).Heading = "Type"
            out_ColInfo(0).FixedWidth = 50
            out_ColInfo(1).Heading = "Estab Name"
            out_ColInfo(2).Heading = "Qty"
            out_ColInfo(2).FixedWidth = 50
            out_ColInfo(2).IsNumeric = True
        End Sub

        Protected Overrides Function Matches(ByVal in_xmlEstab As System.Xml.XmlElement) As Boolean
            Dim strPathToSearch As String
            ' Only "force" and "vehicle" arrive here, because MatchesTypeAndCriteria checks the
            ' Want flags first.
            Select Case in_xmlEstab.Name
                Case "force"
                    ' For equipment ID 42 this gives
                    ' "equipment-list/equipment[@equipment-object-id='42']".
                    strPathToSearch = "equipment-list/equipment[@equipment-object-id='" + CStr(m_nEquipmentID) + "']"
                Case "vehicle"
                    strPathToSearch = "armaments/armament[@equipment-object-id='" + CStr(m_nEquipmentID) + "']"
            End Select

            If Not (in_xmlEstab.SelectSingleNode(strPathToSearch) Is Nothing) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function
        Public Overrides Sub GetItemValues(ByVal in_xmlObject As System.Xml.XmlElement, ByVal io_colValues As System.Collections.IList)
            io_colValues.Add(in_xmlObject.Name)
            io_colValues.Add(in_xmlObject.SelectSingleNode("name").InnerText)
            Dim strPathToGetQty As String
            Select Case in_xmlObject.Name
                Case "force"
                    strPathToGetQty = "equipment-list/equipment[@equipment-object-id='" + CStr(m_nEquipmentID) + "']/@qty"
                Case "vehicle"
                    strPathToGetQty = "armaments/armament[@equipment-object-id='" + CStr(m_nEquipmentID) + "']/@qty"
            End Select
            ' This reads the qty attribute of the same node that Matches found, giving the third
            ' value for the numeric Qty column.
            io_colValues.Add(in_xmlObject.SelectSingleNode(strPathToGetQty).InnerText)
        End Sub

        Protected Overrides Function IsDependentOn(ByVal in_xmlEstab As System.Xml.XmlElement) As Boolean
            ' This is true only when the added, changed or deleted object is the equipment being
            ' searched for.
            Return (m_nEquipmentID = CInt(in_xmlEstab.GetAttribute("id")))
        End Function

        Public Overrides Function SameSearch(ByVal search As EstabSearchTypes.IEstabSearchProvider) As Boolean
            If Not (TypeOf (search) Is EstabsUsingEquipment) Then Return (False)

            Dim objSearch As EstabsUsingEquipment
            objSearch = CType(search, EstabsUsingEquipment)

            ' Two searches are the same when they look for the same equipment ID.
            Return (objSearch.m_nEquipmentID = m_nEquipmentID)
        End Function
    End Class
End Namespace
