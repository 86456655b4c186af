' Renders force icons for the editor by cutting pieces out of one embedded sprite sheet and
' stacking them on a bevelled 36 by 33 bitmap, with colours and choices read from a force-icon XML
' element. CreateEstabForceIconImage drives the drawing. It reads colours and names from the XML,
' turns names into sheet indexes through the lookup functions, and calls the draw helpers, which
' share the cached sheet from GetForceIconImages. The module also maps estab object types to their
' parent element and holds RankUpdate, which maps an old service's ranks onto a new service's
' ranks and asks the user when a rank has no match. Preferences keeps a single lazily loaded
' settings object that is read from and written to an XML file next to the executable.
Option Explicit On 

Public Module EstabEditorFunctions
    ''' <summary>
    ''' Cached sprite sheet, loaded on first use by GetForceIconImages and shared by every draw
    ''' routine after that; nothing here reloads it.
    ''' </summary>
    Private m_bmForceImages As System.Drawing.Bitmap

    Public Function LoadBitmapResource( _
            ByVal in_strResourceName As String) As System.Drawing.Bitmap

        Dim stm As System.IO.Stream
        ' The manifest name is the given name with the "EstabEditor." prefix, so callers pass only
        ' the file part such as "ForceIcons.BMP"; the resource has to exist for the Bitmap
        ' constructor to get a stream.
        stm = GetType(frmMain).Assembly.GetManifestResourceStream("EstabEditor." & in_strResourceName)

        Return New System.Drawing.Bitmap(stm)
    End Function

    Private Function GetForceIconImages() As System.Drawing.Bitmap
        ' Loading and the transparency pass happen once; MakeTransparent turns every white pixel
        ' of the sheet transparent, so pieces drawn from it let the icon background show through.
        If m_bmForceImages Is Nothing Then
            m_bmForceImages = LoadBitmapResource("ForceIcons.BMP")
            m_bmForceImages.MakeTransparent(Color.White)
        End If

        Return m_bmForceImages
    End Function

    Private Sub DrawSampleText( _
            ByVal in_grDestination As System.Drawing.Graphics, _
            ByVal in_ptPosition As System.Drawing.Point, _
            ByVal in_colTextColor As Color)

        ' The sample text in the sheet is drawn in black, so a one-entry colour remap swaps black
        ' for the requested designation colour while the 20 by 7 strip at (1, 483) is copied
        ' unscaled.
        Dim iaDesignationText As System.Drawing.Imaging.ImageAttributes
        Dim colormaps(0) As System.Drawing.Imaging.ColorMap

        iaDesignationText = New System.Drawing.Imaging.ImageAttributes()

        colormaps(0) = New System.Drawing.Imaging.ColorMap()
        colormaps(0).OldColor = System.Drawing.Color.Black
        colormaps(0).NewColor = in_colTextColor

        iaDesignationText.SetRemapTable(colormaps)

        in_grDestination.DrawImage(GetForceIconImages(), New Rectangle(in_ptPosition.X, in_ptPosition.Y, 20, 7), 1, 483, 20, 7, GraphicsUnit.Pixel, iaDesignationText)
        iaDesignationText.Dispose()
    End Sub

    Public Sub SetComboBoxEnum(ByVal in_cbEnumCombo As System.Windows.Forms.ComboBox, ByVal in_xmlParentElement As System.Xml.XmlElement, ByVal in_strEnumNodeName As String)
        ' FindStringExact returns -1 when the XML text matches no item, and assigning -1 leaves
        ' the combo with no selection; the named child node must exist.
        in_cbEnumCombo.SelectedIndex = in_cbEnumCombo.FindStringExact(in_xmlParentElement.SelectSingleNode(in_strEnumNodeName).InnerText)
    End Sub

    Public Function GetEstabPictureSymbolIndex(ByVal in_strSymbolText) As Integer
        ' A VB Collection keyed by symbol name, rebuilt on each call; the stored value is the cell
        ' index in the picture-symbol block of the sheet, and an unknown name makes Item throw.
        Dim dictSymbols As New Collection()
        dictSymbols.Add(0, "tank")
        dictSymbols.Add(1, "assault-gun")
        dictSymbols.Add(2, "light-tank")
        dictSymbols.Add(3, "armoured-car")
        dictSymbols.Add(4, "artillery")
        dictSymbols.Add(5, "at-gun")
        dictSymbols.Add(6, "heavy-flak")
        dictSymbols.Add(7, "light-flak")
        dictSymbols.Add(8, "rockets")
        dictSymbols.Add(9, "sp-artillery")
        dictSymbols.Add(10, "engineer")
        dictSymbols.Add(11, "bridging")
        dictSymbols.Add(12, "mech-inf")
        dictSymbols.Add(13, "motor-inf")
        dictSymbols.Add(14, "infantry")
        dictSymbols.Add(15, "para")
        dictSymbols.Add(16, "hq")
        dictSymbols.Add(17, "hmg")
        dictSymbols.Add(18, "mortar")
        dictSymbols.Add(19, "base")
        dictSymbols.Add(20, "ammo")
        dictSymbols.Add(21, "fuel")
        dictSymbols.Add(22, "bridge")
        dictSymbols.Add(23, "heavy-tank")
        dictSymbols.Add(24, "inf-gun")
        dictSymbols.Add(25, "manpack")
        dictSymbols.Add(26, "motorcycle")

        Return CInt(dictSymbols.Item(in_strSymbolText))
    End Function

    Public Function GetForceSizeIconIndex(ByVal in_strSymbolText) As Integer
        ' The same keyed lookup for force sizes, from "army-group" as 0 to "section" as 9;
        ' DrawForceSize turns the index into a sheet cell, and an unknown name throws.
        Dim dictSymbols As New Collection()
        dictSymbols.Add(0, "army-group")
        dictSymbols.Add(1, "army")
        dictSymbols.Add(2, "corps")
        dictSymbols.Add(3, "division")
        dictSymbols.Add(4, "brigade")
        dictSymbols.Add(5, "regiment")
        dictSymbols.Add(6, "battalion")
        dictSymbols.Add(7, "company")
        dictSymbols.Add(8, "platoon")
        dictSymbols.Add(9, "section")

        Return CInt(dictSymbols.Item(in_strSymbolText))
    End Function

    Public Function GetEstabMilitarySymbolIndex(ByVal in_strSymbolText) As Integer
        ' Military symbols are stored in the XML as their numeric index, so the text is converted
        ' directly; non-numeric text makes CInt throw.
        Return CInt(in_strSymbolText)
    End Function

    Public Enum EstabForceIconSymbolOption
        UsePictureSymbol
        UseMilitarySymbol
        UseNoSymbol
    End Enum

    Public Enum EstabForceIconSymbolColor
        White
        Black
    End Enum

    Public Enum EstabForceIconTextOption
        ExcludeSampleText
        IncludeSampleText
    End Enum

    Private Sub DrawPictureSymbol(ByVal in_grDestination As System.Drawing.Graphics, ByVal in_ptPosition As System.Drawing.Point, ByVal in_SymbolIndex As Integer, ByVal in_SymbolColor As EstabForceIconSymbolColor)

        Dim column As Integer
        Dim row As Integer

        ' Picture symbols sit five to a row in 17 by 13 pixel cells starting at (2, 222), with the
        ' white variants six rows below the black ones. For example, index 7 (light-flak) in black
        ' gives column 2, row 1 and source (36, 235); in white, row 7 gives source (36, 313).
        column = in_SymbolIndex Mod 5
        row = in_SymbolIndex \ 5
        If in_SymbolColor = EstabForceIconSymbolColor.White Then
            row = row + 6
        End If

        in_grDestination.DrawImage(GetForceIconImages(), New Rectangle(in_ptPosition.X, in_ptPosition.Y, 16, 10), New Rectangle(17 * column + 2, row * 13 + 222, 16, 10), GraphicsUnit.Pixel)
    End Sub

    Private Sub DrawMilitarySymbol(ByVal in_grDestination As System.Drawing.Graphics, ByVal in_ptPosition As System.Drawing.Point, ByVal in_SymbolIndex As Integer, ByVal in_SymbolColor As EstabForceIconSymbolColor)

        Dim column As Integer
        Dim row As Integer

        ' Military symbols use five-per-row cells of 17 by 11 pixels from (1, 1), with the white
        ' variants ten rows down. For example, index 12 in black gives column 2, row 2 and source
        ' (35, 23); in white, row 12 gives source (35, 133).
        column = in_SymbolIndex Mod 5
        row = in_SymbolIndex \ 5
        If in_SymbolColor = EstabForceIconSymbolColor.White Then
            row = row + 10
        End If

        in_grDestination.DrawImage(GetForceIconImages(), New Rectangle(in_ptPosition.X, in_ptPosition.Y, 16, 10), New Rectangle(17 * column + 1, 11 * row + 1, 16, 10), GraphicsUnit.Pixel)
    End Sub

    Public Sub DrawHQFlag(ByVal in_grDestination As System.Drawing.Graphics, ByVal in_ptPosition As System.Drawing.Point)
        Dim brushBlack As System.Drawing.SolidBrush
        Dim brushGray As System.Drawing.SolidBrush
        Dim colorBlack As System.Drawing.Color
        Dim colorGray As System.Drawing.Color

        colorBlack = System.Drawing.Color.Black
        colorGray = System.Drawing.Color.Gray
        brushBlack = New SolidBrush(colorBlack)
        brushGray = New SolidBrush(colorGray)
        ' The flag is drawn by hand: a 4 by 3 black block with a 2-pixel pole under its left edge,
        ' black in the first column and gray in the second.
        in_grDestination.FillRectangle(brushBlack, in_ptPosition.X, in_ptPosition.Y, 4, 3)
        in_grDestination.FillRectangle(brushBlack, in_ptPosition.X, in_ptPosition.Y + 3, 1, 2)
        in_grDestination.FillRectangle(brushGray, in_ptPosition.X + 1, in_ptPosition.Y + 3, 1, 2)
        brushBlack.Dispose()
        brushGray.Dispose()
    End Sub

    Public Sub DrawForceSize(ByVal in_grDestination As System.Drawing.Graphics, ByVal in_ptPosition As System.Drawing.Point, ByVal in_nForceSize As Integer)
        Dim row As Integer
        Dim col As Integer

        ' Force-size marks are 18 by 7 pixels in a five-wide grid with a 19 by 8 pitch starting at
        ' (2, 456). For example, "battalion" (6) gives row 1, column 1 and source (21, 464).
        row = in_nForceSize \ 5
        col = in_nForceSize Mod 5

        in_grDestination.DrawImage(GetForceIconImages(), New Rectangle(in_ptPosition.X, in_ptPosition.Y, 18, 7), New Rectangle(2 + col * 19, 456 + row * 8, 18, 7), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' The defaults draw the picture symbol with no sample text. The element needs
    ''' background-color, background-light-color, background-dark-color, is-hq, force-size-icon and
    ''' symbol-color children, plus picture-symbol, military-symbol or designation-color depending
    ''' on the options.
    ''' </summary>
    Public Function CreateEstabForceIconImage(ByVal in_xmlForceIcon As System.Xml.XmlElement, Optional ByVal in_SymbolOption As EstabForceIconSymbolOption = EstabForceIconSymbolOption.UsePictureSymbol, Optional ByVal in_IncludeSampleText As EstabForceIconTextOption = EstabForceIconTextOption.ExcludeSampleText) As System.Drawing.Bitmap
        Dim colBkgd As Color
        Dim bmForce As System.Drawing.Bitmap
        Dim grForce As System.Drawing.Graphics
        Dim brushBkgd As System.Drawing.Brush
        Dim primColorLight As System.Drawing.Color
        Dim primColorDark As System.Drawing.Color
        Dim penLight As System.Drawing.Pen
        Dim penDark As System.Drawing.Pen
        Dim rectForceIcon As System.Drawing.Rectangle
        Dim nForceSizeIcon As Integer
        Dim strSymbolColor As String
        Dim symbolColor As EstabForceIconSymbolColor
        Dim strPictureSymbol As String
        Dim nPictureSymbolIndex As Integer
        Dim strMilitarySymbol As String
        Dim nMilitarySymbolIndex As Integer

        ' All three colours come from child elements parsed by GetEstabXMLColor: the fill of the
        ' upper band and the light and dark bevel edges.
        colBkgd = EstabXMLFunctions.GetEstabXMLColor(CType(in_xmlForceIcon.SelectSingleNode("background-color"), System.Xml.XmlElement))
        primColorLight = EstabXMLFunctions.GetEstabXMLColor(CType(in_xmlForceIcon.SelectSingleNode("background-light-color"), System.Xml.XmlElement))
        primColorDark = EstabXMLFunctions.GetEstabXMLColor(CType(in_xmlForceIcon.SelectSingleNode("background-dark-color"), System.Xml.XmlElement))

        ' The bitmap is one pixel larger than the rectangle because DrawRectangle covers Width+1
        ' by Height+1 pixels, so the black outline spanning 0..35 by 0..32 fills the bitmap
        ' exactly.
        bmForce = New Bitmap(36, 33)

        rectForceIcon = New Rectangle(0, 0, 35, 32)
        grForce = System.Drawing.Graphics.FromImage(bmForce)
        brushBkgd = New SolidBrush(colBkgd)
        penLight = New Pen(primColorLight)
        penDark = New Pen(primColorDark)

        ' Draw it!
        grForce.DrawRectangle(Pens.Black, rectForceIcon)
        ' Light lines on the top and left and dark lines on the right and bottom give a raised
        ' bevel inside the outline; the two dark lines at Top + 23 frame the lower strip and split
        ' it from the upper band.
        grForce.DrawLine(penLight, rectForceIcon.Left + 1, rectForceIcon.Top + 1, rectForceIcon.Right - 1, rectForceIcon.Top + 1)
        grForce.DrawLine(penLight, rectForceIcon.Left + 1, rectForceIcon.Top + 1, rectForceIcon.Left + 1, rectForceIcon.Bottom - 1)
        grForce.DrawLine(penDark, rectForceIcon.Right - 1, rectForceIcon.Top + 1, rectForceIcon.Right - 1, rectForceIcon.Bottom - 1)
        grForce.DrawLine(penDark, rectForceIcon.Left + 1, rectForceIcon.Bottom - 1, rectForceIcon.Right - 1, rectForceIcon.Bottom - 1)
        grForce.DrawLine(penDark, rectForceIcon.Left + 1, rectForceIcon.Top + 23, rectForceIcon.Left + 1, rectForceIcon.Bottom - 1)
        grForce.DrawLine(penDark, rectForceIcon.Left + 1, rectForceIcon.Top + 23, rectForceIcon.Right - 1, rectForceIcon.Top + 23)
        ' The upper band covers x 2..33 and y 2..22 in the background colour, and the lower strip
        ' covers y 24..30 in white. The symbol and sample text go in the band, and the HQ flag and
        ' force size go in the strip.
        grForce.FillRectangle(brushBkgd, rectForceIcon.Left + 2, rectForceIcon.Top + 2, rectForceIcon.Width - 3, 21)
        grForce.FillRectangle(Brushes.White, rectForceIcon.Left + 2, rectForceIcon.Top + 24, rectForceIcon.Width - 3, rectForceIcon.Height - 25)

        ' GetEstabXMLBoolean reads the "is-hq" child; when it is set, the flag sits at the left of
        ' the white strip, just before the force-size mark drawn at x 9.
        If EstabXMLFunctions.GetEstabXMLBoolean(in_xmlForceIcon, "is-hq") Then
            DrawHQFlag(grForce, New Point(3, 25))
        End If

        nForceSizeIcon = EstabEditorFunctions.GetForceSizeIconIndex(in_xmlForceIcon.SelectSingleNode("force-size-icon").InnerText)
        DrawForceSize(grForce, New Point(9, 24), nForceSizeIcon)

        strSymbolColor = in_xmlForceIcon.SelectSingleNode("symbol-color").InnerText
        ' Only the exact text "black" picks black symbols; any other value, including a different
        ' letter case, gives white.
        If strSymbolColor = "black" Then
            symbolColor = EstabForceIconSymbolColor.Black
        Else
            symbolColor = EstabForceIconSymbolColor.White
        End If

        ' UseNoSymbol matches neither branch, so the band keeps only its background colour.
        If in_SymbolOption = EstabForceIconSymbolOption.UsePictureSymbol Then
            strPictureSymbol = in_xmlForceIcon.SelectSingleNode("picture-symbol").InnerText
            nPictureSymbolIndex = EstabEditorFunctions.GetEstabPictureSymbolIndex(strPictureSymbol)

            DrawPictureSymbol(grForce, New Point(3, 3), nPictureSymbolIndex, symbolColor)
        ElseIf in_SymbolOption = EstabForceIconSymbolOption.UseMilitarySymbol Then
            strMilitarySymbol = in_xmlForceIcon.SelectSingleNode("military-symbol").InnerText
            nMilitarySymbolIndex = EstabEditorFunctions.GetEstabMilitarySymbolIndex(strMilitarySymbol)

            DrawMilitarySymbol(grForce, New Point(3, 3), nMilitarySymbolIndex, symbolColor)
        End If

        ' The sample text is drawn last, at (7, 15), below the 10-pixel-high symbol at (3, 3), so
        ' it lies on top of anything already drawn there.
        If (in_IncludeSampleText = EstabForceIconTextOption.IncludeSampleText) Then
            DrawSampleText(grForce, New Point(7, 15), EstabXMLFunctions.GetEstabXMLColor(CType(in_xmlForceIcon.SelectSingleNode("designation-color"), System.Xml.XmlElement)))
        End If

        ' The drawing objects created here are released, but the bitmap is returned undisposed and
        ' belongs to the caller.
        grForce.Dispose()
        brushBkgd.Dispose()
        penLight.Dispose()
        penDark.Dispose()

        Return bmForce
    End Function

    ''' <summary>
    ''' Names the element type that holds an estab object of the given type. Top-level types sit
    ''' under "estab-data", and the chain runs force, service, nation, side. Any other type throws.
    ''' </summary>
    Public Function GetParentForEstabType(ByVal in_strEstabType As String)
        Select Case in_strEstabType
            Case "side", "weapon", "vehicle", "ammo", "formation-effects"
                Return "estab-data"
            Case "nation"
                Return "side"
            Case "service"
                Return "nation"
            Case "force"
                Return "service"
            Case Else : Throw New System.Exception("Unknown object type " & in_strEstabType)
        End Select

    End Function

    Public Class RankUpdate
        REM Note: This class manages the process of selecting replacement ranks
        REM     with the end goal of assigning a rank to each old rank.

        Public NewRanks() As String
        Private OldRanks() As String
        ''' <summary>
        ''' Runs parallel to OldRanks: for each old rank it holds the index into NewRanks that
        ''' replaces it, or kNoNewRank while the choice is still open.
        ''' </summary>
        Private OldRankIndexToNewIndex() As Integer
        Public Const kNoNewRank As Integer = -1

        Public Sub New(ByVal in_xmlOldService As System.Xml.XmlElement, ByVal in_xmlNewService As System.Xml.XmlElement)
            Dim nElemCounter As Integer
            Dim xmlNewRanks As System.Xml.XmlNodeList
            Dim xmlOldRanks As System.Xml.XmlNodeList
            Dim xmlRank As System.Xml.XmlElement

            ' Ranks are identified by their "full-name" attribute and kept in document order, so
            ' array positions line up with each service's rank-list/rank elements; an empty list
            ' gives an empty array.
            xmlOldRanks = in_xmlOldService.SelectNodes("rank-list/rank")
            xmlNewRanks = in_xmlNewService.SelectNodes("rank-list/rank")

            REM Make room for the rank lists
            ReDim OldRanks(xmlOldRanks.Count - 1)
            ReDim OldRankIndexToNewIndex(xmlOldRanks.Count - 1)
            ReDim NewRanks(xmlNewRanks.Count - 1)

            REM Fill in the rank lists
            nElemCounter = 0
            For Each xmlRank In xmlNewRanks
                NewRanks(nElemCounter) = xmlRank.GetAttribute("full-name")
                nElemCounter = nElemCounter + 1
            Next xmlRank
            nElemCounter = 0
            For Each xmlRank In xmlOldRanks
                OldRanks(nElemCounter) = xmlRank.GetAttribute("full-name")
                nElemCounter = nElemCounter + 1
            Next xmlRank

            REM Make reasonable first guess for which rank replaces which
            SetLikelyReplacementRanks()
        End Sub

        Private Sub SetLikelyReplacementRanks()
            REM Sets the index array for likely replacement ranks
            Dim nIndex As Integer
            Dim nMembershipIndex As Integer

            For nIndex = LBound(OldRanks) To UBound(OldRanks)
                ' Matching is by exact, case-sensitive name through Array.IndexOf, and if a name
                ' appears twice in the new list the first position wins. For example, old ranks
                ' {A, B} against new {B, C} map to {kNoNewRank, 0}.
                nMembershipIndex = System.Array.IndexOf(NewRanks, OldRanks(nIndex))
                If nMembershipIndex >= 0 Then
                    OldRankIndexToNewIndex(nIndex) = nMembershipIndex
                Else
                    OldRankIndexToNewIndex(nIndex) = kNoNewRank
                End If
            Next nIndex
        End Sub

        Public Sub MapAllOldRanksToIndex(ByVal in_nNewRankIndex As Integer)
            Dim nIndex As Integer

            For nIndex = LBound(OldRanks) To UBound(OldRanks)
                ' Overwrites every guess made in the constructor. Passing kNoNewRank makes
                ' GetNewRankIndex ask about every old rank; any value is stored unchecked.
                OldRankIndexToNewIndex(nIndex) = in_nNewRankIndex
            Next nIndex

        End Sub

        Public Function GetNewRankIndex(ByVal in_nOldRankIndex As Integer) As Integer
            Dim frmSelector As RankChangeSelect
            Dim strNewRank As String

            REM Check to see if we know what to use -- if not, ask.
            If OldRankIndexToNewIndex(in_nOldRankIndex) = kNoNewRank Then
                ' The dialog is shown modal to the main form with cancel turned off. Its answer is
                ' stored in the map, so later calls for the same old rank return it without asking
                ' again.
                frmSelector = New RankChangeSelect()
                frmSelector.SetMessage("The rank " & OldRanks(in_nOldRankIndex) & " no longer exists.  What rank should be assigned to commanders who currently have this rank?")
                For Each strNewRank In NewRanks
                    frmSelector.AddRank(strNewRank)
                Next strNewRank
                frmSelector.AllowCancel = False

                frmSelector.ShowDialog(frmMain.Instance)
                OldRankIndexToNewIndex(in_nOldRankIndex) = frmSelector.GetNewRank()
                frmSelector.Dispose()
            End If

            Return OldRankIndexToNewIndex(in_nOldRankIndex)
        End Function
    End Class
End Module

Public Class Preferences
    ''' <summary>
    ''' The single shared settings object, filled by Load on the first call to Instance.
    ''' </summary>
    Private Shared m_Instance As Preferences

    Public Class SavedWindowSize
        Public ContainedType As String
        Public Size As System.Drawing.Size
    End Class

    ''' <summary>
    ''' The settings are public fields because XmlSerializer writes and reads only public members.
    ''' RecentFiles holds file names with the most recent first, trimmed to ten by AddRecentFile.
    ''' </summary>
    Public RecentFiles As System.Collections.ArrayList = New System.Collections.ArrayList()
    Public NavigatorWidth As Integer = 161
    Public CommandOutputHeight As Integer = 80
    Public MainWindowState As System.Windows.Forms.FormWindowState
    Public MainWindowSize As System.Drawing.Size = New System.Drawing.Size(-1, -1)
    Public SortForces As Boolean
    Public SortWeapons As Boolean
    Public SortAmmo As Boolean
    Public SortVehicles As Boolean
    ''' <summary>
    ''' Holds SavedWindowSize entries, one per form type name.
    ''' </summary>
    Public MDIWindowSizes As System.Collections.ArrayList = New System.Collections.ArrayList()
    Public MDIWindowState As System.Windows.Forms.FormWindowState
    Public DebugMode As Boolean
    Public WarnAboutSaveBeforeCompile As Boolean = True
    ''' <summary>
    ''' Passed to both serializer constructors as an extra known type, because the untyped
    ''' MDIWindowSizes ArrayList holds SavedWindowSize objects.
    ''' </summary>
    Private Shared SerializableTypes() As System.Type = {GetType(Preferences.SavedWindowSize)}

    Public Shared Function Instance() As Preferences
        If m_Instance Is Nothing Then
            Load()
        End If

        Return m_Instance
    End Function

    Public Sub Save()
        Dim srOutfile As System.IO.StreamWriter
        Dim assAssembly As System.Reflection.Assembly
        Dim strFilename As String
        Dim xmlSerializer As System.Xml.Serialization.XmlSerializer

        Try
            assAssembly = System.Reflection.Assembly.GetExecutingAssembly()
            ' The settings file sits next to the executable, named after it with ".prefs" added.
            ' Errors are not caught here, so a failed write reaches the caller; the Finally only
            ' flushes and closes the writer.
            strFilename = assAssembly.Location & ".prefs"

            srOutfile = New System.IO.StreamWriter(strFilename)

            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Preferences), SerializableTypes)
            xmlSerializer.Serialize(srOutfile, Me)
        Finally
            If Not srOutfile Is Nothing Then
                srOutfile.Flush()
                srOutfile.Close()
            End If
        End Try
    End Sub

    Private Shared Sub Load()
        Dim srOutfile As System.IO.StreamReader
        Dim assAssembly As System.Reflection.Assembly
        Dim prefLoadedPrefs As Preferences
        Dim strFilename As String
        Dim xmlSerializer As System.Xml.Serialization.XmlSerializer

        Try
            assAssembly = System.Reflection.Assembly.GetExecutingAssembly()
            strFilename = assAssembly.Location & ".prefs"

            ' Any failure, such as a missing file or XML that doesn't deserialize, falls into the
            ' Catch, which replaces the settings with a new default Preferences object.
            srOutfile = New System.IO.StreamReader(strFilename)

            xmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Preferences), SerializableTypes)
            prefLoadedPrefs = CType(xmlSerializer.Deserialize(srOutfile), Preferences)

            srOutfile.Close()

            m_Instance = prefLoadedPrefs
        Catch ex As Exception
            ' The reader is also closed on failure, when it was opened before the error.
            If Not srOutfile Is Nothing Then
                srOutfile.Close()
            End If

            m_Instance = New Preferences()
        End Try
    End Sub

    Public Sub AddRecentFile(ByVal in_strFilename As String)
        ' Removing the name before inserting it at the front moves an existing name to the top
        ' without duplicating it. For example, adding a new name to a full list of 10 makes 11
        ' entries, and RemoveAt(10) drops the oldest.
        RecentFiles.Remove(in_strFilename)
        RecentFiles.Insert(0, in_strFilename)

        If RecentFiles.Count > 10 Then
            RecentFiles.RemoveAt(10)
        End If
    End Sub

    Public Sub RemoveRecentFile(ByVal in_strFilename As String)
        RecentFiles.Remove(in_strFilename)
    End Sub

    Public Sub SaveWindowSize(ByVal in_ContainedType As System.Type, ByVal in_frmForm As System.Windows.Forms.Form)
        Dim strTypeName As String
        Dim winszWindow As SavedWindowSize

        strTypeName = in_ContainedType.ToString()
        If in_frmForm.WindowState = FormWindowState.Minimized Then
            REM Do nothing in this case -- state of non-minimized
            REM form remembered so it can be reassigned after the
            REM minimization is removed
            Return
        Else
            ' MDIWindowState is one value shared by all form types, so the last normal or
            ' maximized state saved applies to every MDI child later restored through
            ' GetWindowSize.
            MDIWindowState = in_frmForm.WindowState
        End If

        ' Sizes are stored per type name only for normal windows; a maximized form updates the
        ' state but keeps its earlier stored size.
        If in_frmForm.WindowState = FormWindowState.Normal Then
            REM If it's not maximized or minimized, we remember the size
            For Each winszWindow In MDIWindowSizes
                If winszWindow.ContainedType = strTypeName Then
                    winszWindow.Size = in_frmForm.Size
                    Return
                End If
            Next winszWindow

            REM If the type isn't found in the list, we add it here.
            winszWindow = New SavedWindowSize()
            winszWindow.ContainedType = strTypeName
            winszWindow.Size = in_frmForm.Size
            MDIWindowSizes.Add(winszWindow)
        End If

        REM If code hasn't returned by now, nothing more to do.
    End Sub

    Public Sub GetWindowSize(ByVal in_ContainedType As System.Type, ByVal in_frmForm As System.Windows.Forms.Form)
        Dim strTypeName As String
        Dim winszWindow As SavedWindowSize

        strTypeName = in_ContainedType.ToString()
        ' A saved maximized state wins over any stored size for every type. Otherwise the size
        ' saved for this type, matched by the type's full-name string, is applied.
        If MDIWindowState = FormWindowState.Maximized Then
            in_frmForm.WindowState = FormWindowState.Maximized
            Return
        End If

        For Each winszWindow In MDIWindowSizes
            If winszWindow.ContainedType = strTypeName Then
                in_frmForm.Size = winszWindow.Size
                Return
            End If
        Next winszWindow

        REM If flow of control reaches here, we just leave the size as is.
    End Sub

End Class
