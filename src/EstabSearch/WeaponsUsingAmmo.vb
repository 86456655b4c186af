' Lists the weapons that have any performance entry referring to one ammo object, along with the
' load for that ammo. Only weapons are wanted, so Matches sees no other element type. Matches and
' GetItemValues use the same XPath, and GetItemValues adds /@load to read the value. The title
' reads the ammo's current name. IsDependentOn ties the search to the ammo object, and SameSearch
' compares ammo IDs.
Option Strict On
Option Explicit On 

Imports System.Xml


Namespace EstabSearch
    Public Class WeaponsUsingAmmo
        Inherits EstabSearchTypes.AbstractSearchProvider

        Dim m_nAmmoID As Integer

        Public Sub New(ByVal in_docEstabDocument As EstabDocument, ByVal in_nAmmoID As Integer)
            MyBase.New(in_docEstabDocument)
            m_nAmmoID = in_nAmmoID
            WantWeapons = True
        End Sub

        Public Overrides ReadOnly Property Title() As String
            Get
                Dim xmlAmmo As XmlElement
                xmlAmmo = Document().FindObjectByObjectID(m_nAmmoID)

                Return ("Weapons using " + xmlAmmo.SelectSingleNode("name").InnerText)
            End Get
        End Property

        Public Overrides Function GetColumnCount() As Integer
            Return (2)
        End Function

        Public Overrides Sub GetColumnInfo(ByRef out_ColInfo() As EstabSortFunctions.EstabListViewColumnInfo)
            out_ColInfo(0).Heading = "Weapon Name"
            out_ColInfo(1).Heading = "Load"
            out_ColInfo(1).FixedWidth = 50
            out_ColInfo(1).IsNumeric = True
        End Sub

        Protected Overrides Function Matches(ByVal in_xmlEstab As System.Xml.XmlElement) As Boolean
            Dim strPathToSearch As String
            ' For ammo ID 7 this gives "performance-list/performance/ammo[@object-id='7']", which
            ' matches if any performance entry uses it.
            strPathToSearch = "performance-list/performance/ammo[@object-id='" + CStr(m_nAmmoID) + "']"

            If Not (in_xmlEstab.SelectSingleNode(strPathToSearch) Is Nothing) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        Public Overrides Sub GetItemValues(ByVal in_xmlObject As System.Xml.XmlElement, ByVal io_colValues As System.Collections.IList)
            ' There are two values, name then load, and no Type column because every row is a
            ' weapon.
            io_colValues.Add(in_xmlObject.SelectSingleNode("name").InnerText)
            Dim strPathToGetLoad As String
            ' SelectSingleNode returns the first match in document order, so when several
            ' performance entries use this ammo, only the first load is shown.
            strPathToGetLoad = "performance-list/performance/ammo[@object-id='" + CStr(m_nAmmoID) + "']/@load"

            io_colValues.Add(in_xmlObject.SelectSingleNode(strPathToGetLoad).InnerText)
        End Sub

        Protected Overrides Function IsDependentOn(ByVal in_xmlEstab As System.Xml.XmlElement) As Boolean
            Return (m_nAmmoID = CInt(in_xmlEstab.GetAttribute("id")))
        End Function

        Public Overrides Function SameSearch(ByVal search As EstabSearchTypes.IEstabSearchProvider) As Boolean
            ' Is it the same type and context?
            If Not (TypeOf (search) Is WeaponsUsingAmmo) Then Return (False)

            Dim objSearch As WeaponsUsingAmmo
            objSearch = CType(search, WeaponsUsingAmmo)

            Return (objSearch.m_nAmmoID = m_nAmmoID)
        End Function
    End Class
End Namespace
