Option Strict Off
Option Explicit On

Imports System.IO
Imports ATX45Lib
Imports Sharp
''' <summary>
''' Keeps one display profile in memory and mirrors every change straight into its settings file.
''' The constructor reads each colour, font, margin and page value once, with a default for any
''' missing key, and each property setter writes its value back at once. Shared helpers find a
''' usable profile file, build the sorted, upper-cased list of profile files with the current
''' profile's index, and step that index round the list in either direction. Other shared helpers
''' push a profile's font, line spacing, colours and margins onto MsRTF and Transcript editors, and
''' profiles order themselves by Title.
''' </summary>
Public Class DisplaySet
    Inherits Appearance
    Implements IComparable

    ''' <summary>
    ''' Transcript colours are loaded in the constructor and changed only through the property
    ''' setters; the getters return these cached values without touching the file.
    ''' </summary>
    Private mcolorCorrection As System.Drawing.Color
    Private mcolorDictation As System.Drawing.Color
    Private mcolorKeyboard As System.Drawing.Color
    Private mcolorDictationCursor As System.Drawing.Color
    Private mcolorSpeakers1 As System.Drawing.Color
    Private mcolorSpeakers2 As System.Drawing.Color
    Private mcolorUntranslates1 As System.Drawing.Color
    Private mcolorUntranslates2 As System.Drawing.Color
    Private mcolorUtterance As System.Drawing.Color
    Private mcolorBackground As System.Drawing.Color
    Private mcolorApplied As System.Drawing.Color
    Private mcolorField As System.Drawing.Color
    Private mcolorCurrentField As System.Drawing.Color
    Private mcolorConflicts As System.Drawing.Color

    ''' <summary>
    ''' These colours are used only when SetColorsFromDisplaySet is called with fScript set, for a
    ''' script editor rather than the transcript.
    ''' </summary>
    Private mcolorScriptBackground As System.Drawing.Color
    Private mcolorScriptForeground As System.Drawing.Color

    ''' <summary>
    ''' Font, spacing and page layout values are all stored under the Appearance section; margins
    ''' and page sizes are in inches.
    ''' </summary>
    Private msFontName As String
    Private miFontSize As Int32
    Private miLineSpacing As Integer
    Private mdLeftMarginInches As Double
    Private mdRightMarginInches As Double
    ''' <summary>
    ''' When True, SetMarginsFromDisplaySet uses the two realtime margins instead of the normal left
    ''' and right ones, except for scope windows.
    ''' </summary>
    Private mfUseRealtimeMargins As Boolean
    Private mdRealtimeLeftMarginInches As Double
    Private mdRealtimeRightMarginInches As Double
    Private mdTopMarginInches As Double
    Private mdBottomMarginInches As Double
    Private mdPageSizeHeightInches As Double
    Private mdPageSizeWidthInches As Double
    Private mfBold As Boolean
    Private mfItalic As Boolean
    Private mfUnderline As Boolean
    Private mfAllCaps As Boolean

    ''' <summary>
    ''' Each colour setter hands the backing field, the settings key and the new value to WriteColor
    ''' rather than assigning the field itself. The key must match the one ReadColor uses in the
    ''' constructor for a saved colour to be read back next time.
    ''' </summary>
    Public Property ColorCurrentField() As System.Drawing.Color
        Get
            Return mcolorCurrentField
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorCurrentField, "ColorCurrentField", value)
        End Set
    End Property

    Public Property ColorField() As System.Drawing.Color
        Get
            Return mcolorField
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorField, "ColorField", value)
        End Set
    End Property

    Public Property ColorConflicts() As System.Drawing.Color
        Get
            Return mcolorConflicts
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorConflicts, "ColorConflicts", value)
        End Set
    End Property

    Public Property ColorApplied() As System.Drawing.Color
        Get
            Return mcolorApplied
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorApplied, "ColorApplied", value)
        End Set
    End Property
    Public Property ColorCorrection() As System.Drawing.Color
        Get
            Return mcolorCorrection
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorCorrection, "ColorCorrection", value)
        End Set
    End Property

    Public Property ColorDictation() As System.Drawing.Color
        Get
            Return mcolorDictation
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorDictation, "ColorDictation", value)
        End Set
    End Property

    Public Property ColorKeyboard() As System.Drawing.Color
        Get
            Return mcolorKeyboard
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorKeyboard, "ColorKeyboard", value)
        End Set
    End Property

    Public Property ColorDictationCursor() As System.Drawing.Color
        Get
            Return mcolorDictationCursor
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorDictationCursor, "ColorDictationCursor", value)
        End Set
    End Property

    Public Property ColorSpeakers1() As System.Drawing.Color
        Get
            Return mcolorSpeakers1
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorSpeakers1, "ColorSpeakers1", value)
        End Set
    End Property

    Public Property ColorSpeakers2() As System.Drawing.Color
        Get
            Return mcolorSpeakers2
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorSpeakers2, "ColorSpeakers2", value)
        End Set
    End Property

    Public Property ColorUntranslates1() As System.Drawing.Color
        Get
            Return mcolorUntranslates1
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorUntranslates1, "ColorUntranslates1", value)
        End Set
    End Property

    Public Property ColorUntranslates2() As System.Drawing.Color
        Get
            Return mcolorUntranslates2
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorUntranslates2, "ColorUntranslates2", value)
        End Set
    End Property

    Public Property ColorUtterance() As System.Drawing.Color
        Get
            Return mcolorUtterance
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorUtterance, "ColorUtterance", value)
        End Set
    End Property

    Public Property ColorBackground() As System.Drawing.Color
        Get
            Return mcolorBackground
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorBackground, "ColorBackground", value)
        End Set
    End Property

    Public Property ColorScriptBackground() As System.Drawing.Color
        Get
            Return mcolorScriptBackground
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorScriptBackground, "ColorScriptBackground", value)
        End Set
    End Property

    Public Property ColorScriptForeground() As System.Drawing.Color
        Get
            Return mcolorScriptForeground
        End Get
        Set(ByVal value As System.Drawing.Color)
            WriteColor(mcolorScriptForeground, "ColorScriptForeground", value)
        End Set
    End Property
    ''' <summary>
    ''' Setting the name writes it to the file at once. The extra False passed here is also passed
    ''' when the constructor reads this key, so the two calls stay matched.
    ''' </summary>
    Public Property FontName() As String
        Get
            Return msFontName
        End Get
        Set(ByVal s As String)
            msFontName = s
            ' Section and Key are state on mIni, so every access sets both before reading or
            ' writing. Skipping this would act on whatever entry was selected last.
            With mIni
                .Section = "Appearance"
                .Key = "FontName"
                .SetValue(msFontName, False)
            End With
        End Set
    End Property

    Public Property FontSize() As Int32
        Get
            Return miFontSize
        End Get
        Set(ByVal value As Int32)
            miFontSize = value
            With mIni
                .Section = "Appearance"
                .Key = "FontSize"
                .SetValue(miFontSize)
            End With
        End Set
    End Property

    ''' <summary>
    ''' There is no backing field. Every get reads the file afresh and returns 20 when the key is
    ''' absent, and every set writes straight through.
    ''' </summary>
    Public Property LastLineSpacing() As Int32
        Get
            Dim i As Int32
            With mIni
                .Section = "Appearance"
                .Key = "LastLineSpacing"
                .GetValue(i, 20)
            End With
            Return i
        End Get
        Set(ByVal value As Int32)
            With mIni
                .Section = "Appearance"
                .Key = "LastLineSpacing"
                .SetValue(value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The getter reads LineSpacing from the file on each call, with 20 as the default when the key
    ''' is missing, instead of returning miLineSpacing. The setter updates both the field and the
    ''' file.
    ''' </summary>
    Public Property LineSpacing() As Integer
        Get
            Dim n As Int32
            With mIni
                .Section = "Appearance"
                .Key = "LineSpacing"
                .GetValue(n, 20)
            End With
            Return n
        End Get
        Set(ByVal value As Integer)
            miLineSpacing = value
            With mIni
                .Section = "Appearance"
                .Key = "LineSpacing"
                .SetValue(miLineSpacing)
            End With
        End Set
    End Property


    Public Property UseRealtimeMargins() As Boolean
        Get
            Return mfUseRealtimeMargins
        End Get
        Set(ByVal value As Boolean)
            mfUseRealtimeMargins = value
            With mIni
                .Section = "Appearance"
                .Key = "UseRealtimeMargins"
                .SetValue(mfUseRealtimeMargins)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Each layout setter stores the field and writes the same value under its own key immediately,
    ''' so the file follows every single assignment.
    ''' </summary>
    Public Property RealtimeRightMarginInches() As Double
        Get
            Return mdRealtimeRightMarginInches
        End Get
        Set(ByVal value As Double)
            mdRealtimeRightMarginInches = value
            With mIni
                .Section = "Appearance"
                .Key = "RealtimeRightMarginInches"
                .SetValue(mdRealtimeRightMarginInches)
            End With
        End Set
    End Property

    Public Property RealtimeLeftMarginInches() As Double
        Get
            Return mdRealtimeLeftMarginInches
        End Get
        Set(ByVal value As Double)
            mdRealtimeLeftMarginInches = value
            With mIni
                .Section = "Appearance"
                .Key = "RealtimeLeftMarginInches"
                .SetValue(mdRealtimeLeftMarginInches)
            End With
        End Set
    End Property

    Public Property RightMarginInches() As Double
        Get
            Return mdRightMarginInches
        End Get
        Set(ByVal value As Double)
            mdRightMarginInches = value
            With mIni
                .Section = "Appearance"
                .Key = "RightMarginInches"
                .SetValue(mdRightMarginInches)
            End With
        End Set
    End Property

    Public Property LeftMarginInches() As Double
        Get
            Return mdLeftMarginInches
        End Get
        Set(ByVal value As Double)
            mdLeftMarginInches = value
            With mIni
                .Section = "Appearance"
                .Key = "LeftMarginInches"
                .SetValue(mdLeftMarginInches)
            End With
        End Set
    End Property

    Public Property TopMarginInches() As Double
        Get
            Return mdTopMarginInches
        End Get
        Set(ByVal value As Double)
            mdTopMarginInches = value
            With mIni
                .Section = "Appearance"
                .Key = "TopMarginInches"
                .SetValue(mdTopMarginInches)
            End With
        End Set
    End Property

    Public Property BottomMarginInches() As Double
        Get
            Return mdBottomMarginInches
        End Get
        Set(ByVal value As Double)
            mdBottomMarginInches = value
            With mIni
                .Section = "Appearance"
                .Key = "BottomMarginInches"
                .SetValue(mdBottomMarginInches)
            End With
        End Set
    End Property

    Public Property PageSizeHeightInches() As Double
        Get
            Return mdPageSizeHeightInches
        End Get
        Set(ByVal value As Double)
            mdPageSizeHeightInches = value
            With mIni
                .Section = "Appearance"
                .Key = "PageSizeHeightInches"
                .SetValue(mdPageSizeHeightInches)
            End With
        End Set
    End Property

    Public Property PageSizeWidthInches() As Double
        Get
            Return mdPageSizeWidthInches
        End Get
        Set(ByVal value As Double)
            mdPageSizeWidthInches = value
            With mIni
                .Section = "Appearance"
                .Key = "PageSizeWidthInches"
                .SetValue(mdPageSizeWidthInches)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Bold, Italic and Underline reach the editors through SetFont in
    ''' SetSizeAndFontFromDisplaySet. GetFont ignores them and always builds a regular-style font.
    ''' </summary>
    Public Property Bold() As Boolean

        Get
            Return mfBold
        End Get
        Set(ByVal value As Boolean)
            mfBold = value
            With mIni
                .Section = "Appearance"
                .Key = "Bold"
                .SetValue(mfBold)
            End With
        End Set
    End Property

    Public Property Italic() As Boolean

        Get
            Return mfItalic
        End Get
        Set(ByVal value As Boolean)
            mfItalic = value
            With mIni
                .Section = "Appearance"
                .Key = "Italic"
                .SetValue(mfItalic)
            End With
        End Set
    End Property
    Public Property Underline() As Boolean

        Get
            Return mfUnderline
        End Get
        Set(ByVal value As Boolean)
            mfUnderline = value
            With mIni
                .Section = "Appearance"
                .Key = "Underline"
                .SetValue(mfUnderline)
            End With
        End Set
    End Property
    Public Property AllCaps() As Boolean

        Get
            Return mfAllCaps
        End Get
        Set(ByVal value As Boolean)
            mfAllCaps = value
            With mIni
                .Section = "Appearance"
                .Key = "AllCaps"
                .SetValue(mfAllCaps)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Loads the whole profile from sFile through the base class, then reads each key through
    ''' ReadColor and mIni. Every key has a default, so a new or partly filled file still yields a
    ''' complete profile. For example, a file with no FontSize key gives miFontSize 12, and one with
    ''' no PageSizeHeightInches gives 11.0.
    ''' </summary>
    Public Sub New(ByVal sFile As String)

        MyBase.New(sFile)

        ' this constructor will read each field from the file
        ' the section is located in, providing the file, section
        ' title, and a field name
        mcolorCorrection = ReadColor("ColorCorrection", System.Drawing.Color.Green)
        mcolorDictation = ReadColor("ColorDictation", System.Drawing.Color.Black)
        mcolorKeyboard = ReadColor("ColorKeyboard", System.Drawing.Color.Red)
        mcolorApplied = ReadColor("ColorApplied", System.Drawing.Color.Blue)
        ' Speaker and untranslate colours share the same two defaults, mcolorDefaultGrid1 and
        ' mcolorDefaultGrid2, until the file holds its own values.
        mcolorSpeakers1 = ReadColor("ColorSpeakers1", mcolorDefaultGrid1)
        mcolorSpeakers2 = ReadColor("ColorSpeakers2", mcolorDefaultGrid2)
        mcolorUntranslates1 = ReadColor("ColorUntranslates1", mcolorDefaultGrid1)
        mcolorUntranslates2 = ReadColor("ColorUntranslates2", mcolorDefaultGrid2)
        ' The default utterance colour is the opaque RGB value red 255, green 192, blue 112.
        mcolorUtterance = ReadColor("ColorUtterance", System.Drawing.Color.FromArgb(255, 192, 112))
        mcolorBackground = ReadColor("ColorBackground", System.Drawing.Color.White)

        mcolorScriptBackground = ReadColor("ColorScriptBackground", System.Drawing.Color.White)
        mcolorScriptForeground = ReadColor("ColorScriptForeground", System.Drawing.Color.Black)

        mcolorDictationCursor = ReadColor("ColorDictationCursor", Color.LightBlue)

        mcolorField = ReadColor("ColorField", Color.BlanchedAlmond)
        mcolorCurrentField = ReadColor("ColorCurrentField", Color.LightGreen)
        mcolorConflicts = ReadColor("ColorConflicts", Color.CadetBlue)

        ' All remaining keys live in the Appearance section, so Section is set once and only Key
        ' changes between reads. Each GetValue fills the field passed to it, with the last value
        ' argument as the default for a missing key.
        With mIni
            .Section = "Appearance"
            .Key = "FontName"
            .GetValue(msFontName, "Courier New", False)
            .Key = "FontSize"
            .GetValue(miFontSize, 12)
            .Key = "LineSpacing"
            .GetValue(miLineSpacing, 0)
            .Key = "LeftMarginInches"
            .GetValue(mdLeftMarginInches, 1.5)
            .Key = "RightMarginInches"
            .GetValue(mdRightMarginInches, 0.5)
            .Key = "UseRealtimeMargins"
            .GetValue(mfUseRealtimeMargins, False)
            .Key = "RealtimeLeftMarginInches"
            .GetValue(mdRealtimeLeftMarginInches, 1.5)
            .Key = "RealtimeRightMarginInches"
            .GetValue(mdRealtimeRightMarginInches, 0.5)
            .Key = "TopMarginInches"
            .GetValue(mdTopMarginInches, 1.5)
            .Key = "BottomMarginInches"
            .GetValue(mdBottomMarginInches, 1.5)
            .Key = "PageSizeHeightInches"
            .GetValue(mdPageSizeHeightInches, 11.0)
            .Key = "PageSizeWidthInches"
            .GetValue(mdPageSizeWidthInches, 8.5)
            .Key = "Bold"
            .GetValue(mfBold, False)
            .Key = "Italic"
            .GetValue(mfItalic, False)
            .Key = "Underline"
            .GetValue(mfUnderline, False)
            .Key = "AllCaps"
            .GetValue(mfAllCaps, False)
        End With

    End Sub
    ''' <summary>
    ''' Returns sLastDisplaySetFile unchanged when that file exists. Otherwise it replaces it with
    ''' the first entry GetFileList finds in the profile folder, upper-cased; because the parameter
    ''' is ByRef, the caller's variable changes too. When the listing reports failure, the missing
    ''' path is returned as it was, so callers may still get a path that does not exist.
    ''' </summary>
    Public Shared Function GetValidDisplaySetFile(ByRef sLastDisplaySetFile As String) As String
        Dim sDisplaySetFiles() As String = Nothing
        If Not (System.IO.File.Exists(sLastDisplaySetFile)) Then
            If (FileUtils.GetFileList(Main.gProduct.PathDisplaySet, "set", sDisplaySetFiles, 0)) Then
                sLastDisplaySetFile = sDisplaySetFiles(0).ToUpper()
            End If
        End If
        Return sLastDisplaySetFile
    End Function

    ''' <summary>
    ''' Builds the profile for sDisplaySetFileSelected, then fills sDisplaySetFiles with the profile
    ''' folder's files and sets iDisplaySetIndex to the loaded profile's place in that list. Returns
    ''' False only when something throws, for example while constructing the profile. When
    ''' GetFileList reports failure, the array and index are left as they were and True is still
    ''' returned.
    ''' </summary>
    Public Shared Function LoadDisplaySets(ByRef oDisplaySet As DisplaySet, _
                                            ByRef sDisplaySetFiles() As String, _
                                            ByRef iDisplaySetIndex As Integer, _
                                            ByVal sDisplaySetFileSelected As String) As Boolean

        Try
            oDisplaySet = New DisplaySet(sDisplaySetFileSelected)

            If FileUtils.GetFileList(Main.gProduct.PathDisplaySet, "set", sDisplaySetFiles, 0) Then
                Dim i As Integer

                ' Upper-casing every name, and the profile's File value below, makes the lookup
                ' ignore case, so a.set and A.SET compare equal.
                For i = 0 To sDisplaySetFiles.GetUpperBound(0)
                    sDisplaySetFiles(i) = sDisplaySetFiles(i).ToUpper()
                Next i
                ' BinarySearch needs a sorted array; on an unsorted one its result is undefined.
                ' Example: with A.SET, B.SET and C.SET and the current file b.set, the search for
                ' B.SET returns 1.
                Array.Sort(sDisplaySetFiles)
                iDisplaySetIndex = Array.BinarySearch(sDisplaySetFiles, oDisplaySet.File.ToUpper())
                ' A negative result means the loaded file's name is not in the list. Index 0 is
                ' used instead so that later cycling starts from a valid position.
                If iDisplaySetIndex < 0 Then
                    iDisplaySetIndex = 0
                End If
            End If
            Return True

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "LoadDisplaySets")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves iDisplaySetIndex one step through sDisplaySetFiles, wrapping at both ends; it only
    ''' changes the index, and the caller loads the profile at the new position. With three files,
    ''' forward from 2 gives 0 and backward from 0 gives 2. A Nothing array throws inside the Try,
    ''' which is logged and returns False.
    ''' </summary>
    Public Shared Function NextDisplaySet(ByVal fForward As Boolean, ByVal sDisplaySetFiles() As String, _
                                            ByRef iDisplaySetIndex As Integer) As Boolean
        Try
            If (fForward) Then
                iDisplaySetIndex = iDisplaySetIndex + 1
                If iDisplaySetIndex > sDisplaySetFiles.GetUpperBound(0) Then
                    iDisplaySetIndex = 0
                End If
            Else
                iDisplaySetIndex = iDisplaySetIndex - 1
                If iDisplaySetIndex < 0 Then
                    iDisplaySetIndex = sDisplaySetFiles.GetUpperBound(0)
                End If
            End If
            Return True
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "NextDisplaySet")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Applies line spacing, then font, then the dictation and background colours to an MsRTF
    ''' editor. FontSize is narrowed to Short, so a value outside -32768 to 32767 throws
    ''' OverflowException. That exception is caught and logged, and the later colour steps are
    ''' skipped.
    ''' </summary>
    Public Shared Sub SetSizeAndFontFromDisplaySet(ByVal oDisplaySet As DisplaySet, ByVal oMsRTF As MsRTF)
        Try
            oMsRTF.LineSpacing = oDisplaySet.LineSpacing
            With oDisplaySet
                oMsRTF.SetFont(.FontName, CType(.FontSize, Short), .Bold, .Italic, .Underline)

            End With
            oMsRTF.ForeColor = oDisplaySet.ColorDictation
            oMsRTF.BackColor = oDisplaySet.ColorBackground
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "SetSizeAndFontFromDisplaySet")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as the MsRTF overload, for a Transcript; the compiler picks the overload
    ''' from the editor's type at the call site.
    ''' </summary>
    Public Shared Sub SetSizeAndFontFromDisplaySet(ByVal oDisplaySet As DisplaySet, _
                                                   ByVal oTranscript As Transcript)
        Try
            oTranscript.LineSpacing = oDisplaySet.LineSpacing
            With oDisplaySet
                oTranscript.SetFont(.FontName, CType(.FontSize, Short), .Bold, .Italic, .Underline)
            End With
            oTranscript.ForeColor = oDisplaySet.ColorDictation
            oTranscript.BackColor = oDisplaySet.ColorBackground
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "SetSizeAndFontFromDisplaySet")
        End Try
    End Sub
    ''' <summary>
    ''' Recolours the whole text range, 0 to TextLength, through TextColorChange with the background
    ''' colour, then sets the default foreground to the dictation colour. Unlike the MsRTF overload,
    ''' it does not assign BackColor, so the Transcript's background comes from
    ''' SetSizeAndFontFromDisplaySet.
    ''' </summary>
    Public Shared Sub SetColorsFromDisplaySet(ByVal oDisplaySet As DisplaySet, _
                                               ByVal oTranscript As Transcript)
        Try
            oTranscript.TextColorChange(False, oDisplaySet.ColorBackground, 0, oTranscript.TextLength)
            oTranscript.ForeColor = oDisplaySet.ColorDictation
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "SetColorsFromDisplaySet")
        End Try
    End Sub

    ''' <summary>
    ''' fScript picks which colour pair to apply: the script background and foreground for a script
    ''' editor, otherwise the transcript background and dictation colour. In both branches the
    ''' existing text is recoloured across 0 to TextLength first, then BackColor and ForeColor are
    ''' set.
    ''' </summary>
    Public Shared Sub SetColorsFromDisplaySet(ByVal oDisplaySet As DisplaySet, _
                                              ByVal oMsRtf As MsRTF, ByVal fScript As Boolean)
        Try
            If fScript Then
                oMsRtf.TextColorChange(False, oDisplaySet.ColorScriptBackground, 0, oMsRtf.TextLength)
                oMsRtf.BackColor = oDisplaySet.ColorScriptBackground
                oMsRtf.ForeColor = oDisplaySet.ColorScriptForeground
            Else
                oMsRtf.TextColorChange(False, oDisplaySet.ColorBackground, 0, oMsRtf.TextLength)
                oMsRtf.BackColor = oDisplaySet.ColorBackground
                oMsRtf.ForeColor = oDisplaySet.ColorDictation
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "SetColorsFromDisplaySet")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new regular-style font in points from FontName and FontSize, and the caller owns
    ''' the returned Font and should dispose it. A size of zero or less makes the Font constructor
    ''' throw ArgumentException, which is logged. Nothing is then returned, so callers must check
    ''' for it.
    ''' </summary>
    Public Function GetFont() As System.Drawing.Font
        Try

            Return New System.Drawing.Font(FontName, FontSize, FontStyle.Regular, GraphicsUnit.Point)
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "GetFont")
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Copies margins and page size onto a Transcript; a Nothing transcript or profile returns
    ''' quietly with nothing changed.
    ''' </summary>
    Public Shared Sub SetMarginsFromDisplaySet(ByVal trans As Transcript, ByVal ds As DisplaySet, ByVal fIsScope As Boolean)
        Try
            If trans Is Nothing Then
                Return
            End If
            If (ds Is Nothing) Then
                Return
            End If
            With trans
                .TopMarginInches = ds.TopMarginInches
                .BottomMarginInches = ds.BottomMarginInches
                ' Realtime left and right margins apply only when the target is not a scope window
                ' and the profile enables them; top, bottom and page size are the same either way.
                ' With the constructor's defaults, both paths give a left margin of 1.5 and a
                ' right margin of 0.5 inches.
                If (Not fIsScope AndAlso ds.UseRealtimeMargins) Then
                    .LeftMarginInches = ds.RealtimeLeftMarginInches
                    .RightMarginInches = ds.RealtimeRightMarginInches
                Else
                    .LeftMarginInches = ds.LeftMarginInches
                    .RightMarginInches = ds.RightMarginInches
                End If

                .PageWidthInches = ds.PageSizeWidthInches
                .PageHeightInches = ds.PageSizeHeightInches
            End With
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DisplaySet", "SetMarginsFromDisplaySet")
        End Try
    End Sub

    ''' <summary>
    ''' Orders profiles by Title using String.CompareTo, which compares under the current culture.
    ''' Any argument that is not a DisplaySet, including Nothing, is logged and then raises
    ''' ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim i As Integer
        If TypeOf (obj) Is DisplaySet Then
            i = Me.Title.CompareTo(CType(obj, DisplaySet).Title)
        Else
            Main.gLogger.WriteException(New ArgumentException("object is not a display set"), "DisplaySet", "CompareTo")
            Throw New ArgumentException("object is not a display set")
        End If
        Return i
    End Function
End Class
