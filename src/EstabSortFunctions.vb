' Sorts and sizes the columns of ListView controls. EstabListViewManager attaches to a ListView,
' mirrors each added column with an EstabListViewColumnInfo, and recomputes widths when a column
' is added or the view is resized. A header click installs or flips a sorter. Text columns sort
' with EstabListViewSorter and numeric ones with EstabListViewSorterInteger, and both negate the
' result when the ascending flag is off. Columns must be added only through AddColumn so the info
' list stays aligned with the ListView's columns.
Option Explicit On 
Option Strict On

Public Module EstabSortFunctions
    Public Class EstabListViewSorter : Implements IComparer

        Public m_nColumn As Integer
        Public m_bAscending As Boolean

        Public Sub New(ByVal in_nSortColumn As Integer)
            MyBase.New()
            m_nColumn = in_nSortColumn
            m_bAscending = True
        End Sub 'New

        Public Overridable Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                    Implements System.Collections.IComparer.Compare
            Dim lvLeft As System.Windows.Forms.ListViewItem
            Dim lvRight As System.Windows.Forms.ListViewItem

            lvLeft = CType(x, System.Windows.Forms.ListViewItem)
            lvRight = CType(y, System.Windows.Forms.ListViewItem)

            Dim result As Integer
            ' String.Compare uses the current culture, so text order follows culture rules; the
            ' column index must exist in both items' SubItems.
            result = System.String.Compare(lvLeft.SubItems(m_nColumn).Text, lvRight.SubItems(m_nColumn).Text)

            If Not m_bAscending Then
                result = 0 - result
            End If

            Return result
        End Function 'IComparer.Compare
    End Class

    Public Class EstabListViewSorterInteger : Inherits EstabListViewSorter
        Public Sub New(ByVal in_nSortColumn As Integer)
            MyBase.New(in_nSortColumn)
        End Sub

        Public Overloads Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer
            Dim lvLeft As System.Windows.Forms.ListViewItem
            Dim lvRight As System.Windows.Forms.ListViewItem
            lvLeft = CType(x, System.Windows.Forms.ListViewItem)
            lvRight = CType(y, System.Windows.Forms.ListViewItem)

            Dim result As Integer
            Dim nLeftVal As Integer
            Dim nRightVal As Integer
            ' Both cells must hold text that CInt can convert; an empty or non-numeric cell throws
            ' during the sort.
            nLeftVal = CInt(lvLeft.SubItems(m_nColumn).Text)
            nRightVal = CInt(lvRight.SubItems(m_nColumn).Text)
            If nLeftVal < nRightVal Then
                result = -1
            ElseIf nLeftVal > nRightVal Then
                result = 1
            Else
                result = 0
            End If

            If Not m_bAscending Then
                result = 0 - result
            End If

            Return result
        End Function
    End Class

    Public Class EstabListViewColumnInfo

        Public Heading As String
        ''' <summary>
        ''' FixedWidth is in pixels; ProportionalWidth is a weight for sharing the space left after
        ''' all fixed widths, and a column may have both.
        ''' </summary>
        Public FixedWidth As Integer
        Public ProportionalWidth As Integer
        Public IsNumeric As Boolean

        ''' <summary>
        ''' Init leaves IsNumeric unchanged.
        ''' </summary>
        Public Sub Init()
            Heading = "Untitled"
            FixedWidth = 0
            ProportionalWidth = 0
        End Sub

    End Class

    Public Class EstabListViewManager
        Private WithEvents m_lvManagedListView As System.Windows.Forms.ListView
        ''' <summary>
        ''' Infos kept in the same order as the ListView's columns; ResizeColumnWidths and the click
        ''' handler index both lists by the same position.
        ''' </summary>
        Private m_Columns As New System.Collections.ArrayList()

        Public Sub New(ByVal in_ListView As System.Windows.Forms.ListView)
            m_lvManagedListView = in_ListView
        End Sub

        Public Sub AddColumn(ByVal in_NewColumnInfo As EstabListViewColumnInfo)
            Dim nColumnType As HorizontalAlignment
            m_Columns.Add(in_NewColumnInfo)

            If in_NewColumnInfo.IsNumeric Then
                nColumnType = HorizontalAlignment.Right
            Else
                nColumnType = HorizontalAlignment.Left
            End If
            ' The column starts at width 0 and gets its real width from the resize below; numeric
            ' columns are right-aligned.
            m_lvManagedListView.Columns.Add(in_NewColumnInfo.Heading, 0, nColumnType)

            REM This initalizes the column widths as well as keeping it updated.
            ResizeColumnWidths()
        End Sub

        Public Sub ResizeColumnWidths()
            If m_Columns.Count = 0 Then
                REM Can't divide by 0 :)
                Return
            End If

            Dim nListSpace As Integer
            Dim nTotalProportionalWidth As Integer
            Dim nCurKeyWidth As Integer
            Dim nNewWidth As Integer
            Dim nColumnIndex As Integer
            Dim colInfo As EstabListViewColumnInfo

            ' Example: a 422-pixel view leaves 400. With a column fixed at 100, a blank column
            ' (defaulted to weight 100) and one of weight 300, the fixed width leaves 300 to share
            ' over a total weight of 400, giving 100, 75 and 225.
            nListSpace = m_lvManagedListView.Width - 22       ' 22 for the scroll bar...
            nTotalProportionalWidth = 0

            REM Set default proportional widths
            For Each colInfo In m_Columns
                If colInfo.FixedWidth = 0 And colInfo.ProportionalWidth = 0 Then
                    ' A column with neither width gets weight 100, and that weight is written back
                    ' into its info, so it is kept on later resizes.
                    colInfo.ProportionalWidth = 100
                End If

                nListSpace = nListSpace - colInfo.FixedWidth
                nTotalProportionalWidth = nTotalProportionalWidth + colInfo.ProportionalWidth
            Next colInfo

            nColumnIndex = 0
            For Each colInfo In m_Columns
                REM Compute column width
                nNewWidth = colInfo.FixedWidth
                If colInfo.ProportionalWidth <> 0 Then
                    ' CInt rounds the fractional share to the nearest integer, with halves going
                    ' to even, so the column widths can add up to a pixel more or less than the
                    ' space.
                    nNewWidth = CInt(nNewWidth + colInfo.ProportionalWidth * nListSpace / nTotalProportionalWidth)
                End If

                REM Safety check to make sure width isn't negative
                If nNewWidth < 0 Then
                    nNewWidth = 0
                End If

                REM Set column width
                m_lvManagedListView.Columns(nColumnIndex).Width = nNewWidth
                nColumnIndex = nColumnIndex + 1
            Next colInfo
        End Sub

        Private Sub m_lvManagedListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles m_lvManagedListView.ColumnClick
            Dim colInfo As EstabListViewColumnInfo

            REM sorting code from the MSDN library...
            Dim pSorter As EstabListViewSorter
            pSorter = CType(m_lvManagedListView.ListViewItemSorter, EstabListViewSorter)
            ' Clicking the column already sorted flips the existing sorter's direction. Clicking
            ' another column replaces it with a new ascending sorter of the kind the column's
            ' IsNumeric asks for. The CType needs any existing ListViewItemSorter to be an
            ' EstabListViewSorter.
            If pSorter IsNot Nothing AndAlso pSorter.m_nColumn = e.Column Then

                REM We are currently sorted on this column; we will reverse
                REM the current sorting order.
                pSorter.m_bAscending = Not pSorter.m_bAscending

                REM Apply the sorting.
                m_lvManagedListView.Sort()
                Return
            End If

            colInfo = CType(m_Columns.Item(e.Column), EstabListViewColumnInfo)
            If colInfo.IsNumeric Then
                pSorter = New EstabListViewSorterInteger(e.Column)
            Else
                pSorter = New EstabListViewSorter(e.Column)
            End If

            m_lvManagedListView.ListViewItemSorter = pSorter

            m_lvManagedListView.Sort()
        End Sub

        Private Sub m_lvManagedListView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_lvManagedListView.Resize
            ResizeColumnWidths()
        End Sub

    End Class

End Module
