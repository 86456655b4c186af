' The tests share the main window's Preferences and frmMain.Instance, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared helpers for opening the test file, reaching the main window's private document, finding
''' controls by name and resetting preferences, plus two recording test doubles.
''' </summary>
Public Module TestSupport

    Public ReadOnly Property TestFile() As String
        Get
            ' The TestData folder sits beside the test assembly's output.
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestData", "estabs.xml")
        End Get
    End Property

    ''' <summary>
    ''' Each call loads a new document from disk, so a test can change it without affecting other
    ''' tests.
    ''' </summary>
    Public Function OpenTestDocument() As EstabDocument
        Dim doc As New EstabDocument()
        doc.Open(TestFile)
        Return doc
    End Function

    ''' <summary>
    ''' The main window's document field is private, so it is read and cleared through reflection.
    ''' The lookup is done once and reused.
    ''' </summary>
    Private ReadOnly m_fldMainDocument As Reflection.FieldInfo = GetType(frmMain).GetField("m_docEstab", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Public Function OpenMainWindowWithTestFile() As frmMain
        Dim frm As New frmMain()
        frm.Show()
        frm.OpenRecentFile(TestFile)
        Return frm
    End Function

    ''' <summary>
    ''' Returns the window's own document object, so changes made to it reach the window's lists and
    ''' searches.
    ''' </summary>
    Public Function MainWindowDocument(ByVal in_frm As frmMain) As EstabDocument
        Return CType(m_fldMainDocument.GetValue(in_frm), EstabDocument)
    End Function

    ' The exit prompt only comes while a document is loaded, so the document is let go first.
    Public Sub CloseMainWindow(ByVal in_frm As frmMain)
        m_fldMainDocument.SetValue(in_frm, Nothing)
        in_frm.Close()
    End Sub

    Public Function NewTempFolder() As String
        ' A new GUID in "N" form (32 hex digits) gives each call its own folder. Nothing here
        ' deletes it.
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "estabtest_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    Public Function FindControl(Of T As Control)(ByVal in_ctlParent As Control, ByVal in_strName As String) As T
        ' The search goes through all nested controls. It throws if no control has the name or if
        ' the first match is not of type T.
        Return CType(in_ctlParent.Controls.Find(in_strName, True)(0), T)
    End Function

    ' Drops the loaded Preferences so the next Instance() reads the .prefs file again.
    Public Sub ResetPreferences(ByVal in_bDeleteFile As Boolean)
        ' Setting the private static m_Instance to Nothing forces Preferences to load again.
        GetType(Preferences).GetField("m_Instance", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        If in_bDeleteFile Then
            ' The prefs file is the assembly's path plus ".prefs". File.Delete raises no error
            ' when the file is absent.
            IO.File.Delete(GetType(Preferences).Assembly.Location & ".prefs")
        End If
    End Sub

    ''' <summary>
    ''' Records the id of each notification, one list per kind, in the order the calls arrive.
    ''' </summary>
    Public Class RecordingListener
        Implements IEstabDocumentListener

        Public Added As New List(Of Integer)
        Public Updated As New List(Of Integer)
        Public Deleted As New List(Of Integer)

        Public Sub NotifyEstabAdded(ByVal in_xmlEstabXML As XmlElement) Implements IEstabDocumentListener.NotifyEstabAdded
            Added.Add(CInt(in_xmlEstabXML.GetAttribute("id")))
        End Sub

        Public Sub NotifyEstabUpdated(ByVal in_xmlEstabXML As XmlElement) Implements IEstabDocumentListener.NotifyEstabUpdated
            Updated.Add(CInt(in_xmlEstabXML.GetAttribute("id")))
        End Sub

        Public Sub NotifyEstabDeleted(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As XmlElement) Implements IEstabDocumentListener.NotifyEstabDeleted
            ' The id comes from the parameter, not from the element's attribute.
            Deleted.Add(in_nEstabID)
        End Sub
    End Class

    ' A search pane of the test's own: keeps each result's values as the window would show them.
    Public Class TestSearchHost
        Implements EstabSearchTypes.IEstabSearchHost

        ''' <summary>
        ''' Results are kept in the order they were added.
        ''' </summary>
        Public Rows As New List(Of EstabSearchTypes.EstabSearchItem)
        Public Closed As Boolean
        Public Activated As Boolean

        ''' <summary>
        ''' Each row's values are joined with "|", for example "force|Rifle Company|100".
        ''' </summary>
        Public Function Values() As List(Of String)
            Dim colValues As New List(Of String)
            For Each objItem As EstabSearchTypes.EstabSearchItem In Rows
                Dim colItem As New ArrayList()
                objItem.GetItemValues(colItem)
                colValues.Add(String.Join("|", colItem.ToArray()))
            Next
            Return colValues
        End Function

        Public Sub AddSearchResult(ByVal in_NewItem As EstabSearchTypes.EstabSearchItem) Implements EstabSearchTypes.IEstabSearchHost.AddSearchResult
            Rows.Add(in_NewItem)
        End Sub

        Public Sub RemoveSearchResult(ByVal in_RemovedItem As EstabSearchTypes.EstabSearchItem) Implements EstabSearchTypes.IEstabSearchHost.RemoveSearchResult
            Rows.Remove(in_RemovedItem)
        End Sub

        ''' <summary>
        ''' Nothing is stored to refresh, because Values asks each item for its values on every
        ''' call.
        ''' </summary>
        Public Sub UpdateSearchResult(ByVal in_ChangedItem As EstabSearchTypes.EstabSearchItem) Implements EstabSearchTypes.IEstabSearchHost.UpdateSearchResult
        End Sub

        Public Sub ClearSearchResults() Implements EstabSearchTypes.IEstabSearchHost.ClearSearchResults
            Rows.Clear()
        End Sub

        Public Sub Activate() Implements EstabSearchTypes.IEstabSearchHost.Activate
            Activated = True
        End Sub

        Public Sub Close() Implements EstabSearchTypes.IEstabSearchHost.Close
            Closed = True
        End Sub
    End Class

End Module
