' Lists sides, nations, services, forces, weapons, ammo and vehicles whose name or description
' contains a piece of text, ignoring case. Assigning SearchText drives the whole search: it caches
' an upper-cased copy, raises the title change, clears the host's rows and reruns the base class's
' DoSearch. That run calls Matches for each wanted object and later GetItemValues for each row.
' Init must have supplied the host before SearchText is set.
Option Strict On
Option Explicit On 

Imports System.Xml


Namespace EstabSearch

Public Class EstabsContainingText
    Inherits EstabSearchTypes.AbstractSearchProvider

    Private m_strSearchText As String
    Private m_strSearchTextUpper As String

    Public Property SearchText() As String
        Get
            Return m_strSearchText
        End Get
        Set(ByVal Value As String)
            m_strSearchText = Value
            ' The upper-cased copy is built once here rather than once per element in Matches. It
            ' must be set before DoSearch runs below.
            m_strSearchTextUpper = m_strSearchText.ToUpper()

            ' Notify that our title has changed.
            NotifyTitleChanged()

            ' Clear out old search stuff.
            SearchHost().ClearSearchResults()

            ' Do the search, and add our results.
            DoSearch()
        End Set
    End Property

    Public Sub New(ByVal in_docEstabDocument As EstabDocument)
        MyBase.New(in_docEstabDocument)

        Me.WantSides = True
        Me.WantNations = True
        Me.WantServices = True
        Me.WantForces = True
        Me.WantWeapons = True
        Me.WantAmmo = True
        Me.WantVehicles = True
    End Sub

    Public Overrides ReadOnly Property Title() As String
        Get
            If (m_strSearchText = "") Then
                Title = "Estabs containing text..."
            Else
                Title = "Estabs containing '" + m_strSearchText + "'"
            End If
        End Get
    End Property

    Public Overrides Function GetColumnCount() As Integer
        Return 2
    End Function

    Public Overrides Sub GetColumnInfo(ByRef out_ColInfo() As EstabSortFunctions.EstabListViewColumnInfo)
        out_ColInfo(0).Heading = "Type"
        out_ColInfo(0).FixedWidth = 50
        out_ColInfo(1).Heading = "Estab Name"
    End Sub

    Protected Overrides Function Matches(ByVal in_xmlEstab As XmlElement) As Boolean
        ' With no text, nothing matches, so a newly built provider shows an empty list.
        If m_strSearchText = "" Then Return (False)

        Dim strEstabName As String
        strEstabName = in_xmlEstab.SelectSingleNode("name").InnerText
        ' Both sides are upper-cased, so "tank" becomes "TANK" and is found in "HEAVY TANK".
        If strEstabName.ToUpper.IndexOf(m_strSearchTextUpper) <> -1 Then Return (True)

        Dim strEstabDescription As String
        strEstabDescription = in_xmlEstab.SelectSingleNode("description").InnerText
        If strEstabDescription.ToUpper.IndexOf(m_strSearchTextUpper) <> -1 Then Return (True)

        Return (False)
    End Function

    Public Overrides Sub GetItemValues(ByVal in_xmlObject As XmlElement, ByVal io_colValues As System.Collections.IList)
        ' The Type column shows the XML element name, such as "vehicle" or "ammo".
        io_colValues.Add(in_xmlObject.Name)
        io_colValues.Add(in_xmlObject.SelectSingleNode("name").InnerText)
    End Sub

    Protected Overrides Function IsDependentOn(ByVal in_xmlEstab As System.Xml.XmlElement) As Boolean
        ' Because it has no dependency, deleting an object only removes its row and never closes
        ' this search.
        Return (False)
    End Function

    Public Overrides Function SameSearch(ByVal search As EstabSearchTypes.IEstabSearchProvider) As Boolean
        ' A text search never reports itself as the same as any other search.
        Return (False)
    End Function

    Public Overrides Function CreateSearchOptionsControl() As System.Windows.Forms.Control
        Return (New EstabSearchForTextOptionsControl(Me))
    End Function


End Class

End Namespace
