Imports Bridelor
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Holds one style's settings with no fields of its own: every property sets Section and Key on
''' mIni, which this class uses but does not declare, and then reads or writes that single entry. A
''' value is therefore fetched from the settings store each time it is used, never from a copy kept
''' in the object.
''' </summary>
Public Class Style
    Inherits TitledFile

    ''' <summary>
    ''' Selects which of the two parallel paragraph groups the ByType properties route to: Speaker
    ''' maps to the "Speaker" section and QA to the "Q And A" section. Any other number cast to this
    ''' enum matches no Case, so ByType getters return their local's default and setters write
    ''' nothing.
    ''' </summary>
    Public Enum SCATRtfType
        Speaker
        QA
    End Enum

#Region "Constructor"

    ''' <summary>
    ''' Builds the style over the given settings file path. The path and the False flag go unchanged
    ''' to TitledFile, and the properties below rely on the File and mIni members it provides.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)

    End Sub

    ''' <summary>
    ''' Adds the sizes Utils.FileSize reports for every counted attachment, the style file itself
    ''' and the Cover, Cert, Layout and DisplaySetFile paths, then divides by 1024. The "/" operator
    ''' yields a Double, so fractions survive. For example, attachments of 2048 and 1024 plus a 512
    ''' style file, with the other four reporting 0, give 3584 / 1024 = 3.5. Each call re-reads
    ''' every path from the settings and asks for every size again.
    ''' </summary>
    ReadOnly Property TotalSize() As Double
        Get
            Dim Count As Integer, Total As Long
            ' AttachmentCount - 1 makes the loop run zero times when the count is 0. Only indexes
            ' below the stored count are added, whatever other Attachment keys the file may hold.
            For Count = 0 To AttachmentCount - 1
                Total += Utils.FileSize(Attachment(Count))
            Next
            Return (Total + Utils.FileSize(File) + _
                Utils.FileSize(Cover) + Utils.FileSize(Cert) + Utils.FileSize(Layout) + Utils.FileSize(DisplaySetFile)) / 1024
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The Cover path lives under "Includes"/"Cover", and an absent key reads back as an empty
    ''' string. Section and Key are state on the one shared mIni object, so every accessor sets both
    ''' immediately before GetValue or SetValue. Dropping either line would read or write whichever
    ''' key the previous call left selected.
    ''' </summary>
    Property Cover() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Includes"
                .Key = "Cover"
                .GetValue(sTemp, "", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Includes"
                .Key = "Cover"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The Cert path comes from "Includes"/"Cert". Like Cover and Layout, it is counted in
    ''' TotalSize and compared case-insensitively by FindIncludesInOtherStyles.
    ''' </summary>
    Property Cert() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Includes"
                .Key = "Cert"
                .GetValue(sTemp, "", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Includes"
                .Key = "Cert"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The Layout path comes from "Includes"/"Layout" and is empty when unset. An empty value here
    ''' never counts as shared, because FindIncludesInOtherStyles requires the other style's value
    ''' to be non-empty before comparing.
    ''' </summary>
    Property Layout() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Includes"
                .Key = "Layout"
                .GetValue(sTemp, "", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Includes"
                .Key = "Layout"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The speaker and Q&amp;A code strings pass True as the last argument of both GetValue and
    ''' SetValue, where every other string setting in this class passes False. A new key modelled on
    ''' these should keep the getter and setter flags identical, as all four pairs do.
    ''' </summary>
    Property SpeakerCodeStart() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "CodeStart"
                .GetValue(sTemp, "", True)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "CodeStart"
                .SetValue(Value, True)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Pairs with SpeakerCodeStart in the "Speaker" section. The two keys are independent, so
    ''' setting one never clears or checks the other.
    ''' </summary>
    Property SpeakerCodeStop() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "CodeStop"
                .GetValue(sTemp, "", True)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "CodeStop"
                .SetValue(Value, True)
            End With
        End Set
    End Property
    ''' <summary>
    ''' This is the Q&amp;A counterpart of SpeakerCodeStart. It uses the same key name "CodeStart",
    ''' so only the "Q And A" section keeps the two entries apart.
    ''' </summary>
    Property QACodeStart() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Q And A"
                .Key = "CodeStart"
                .GetValue(sTemp, "", True)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Q And A"
                .Key = "CodeStart"
                .SetValue(Value, True)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Stored under "Q And A"/"CodeStop" and read and written with the same True flag as the other
    ''' three code strings.
    ''' </summary>
    Property QACodeStop() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Q And A"
                .Key = "CodeStop"
                .GetValue(sTemp, "", True)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Q And A"
                .Key = "CodeStop"
                .SetValue(Value, True)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Holds the stored count of replacement fields, reading 0 when the key is missing. Nothing
    ''' here ties it to the NameN and UseReplacementFieldN keys, so callers must keep the count and
    ''' those keys in step themselves.
    ''' </summary>
    Property ReplacementFieldCount() As Integer
        Get
            Dim iCount As Integer
            With mIni
                .Section = "Replacement Field"
                .Key = "Count"
                .GetValue(iCount, 0)
            End With
            Return iCount
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Replacement Field"
                .Key = "Count"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Marked Default, so an instance can be indexed directly: style(3) reads key "Name3" in
    ''' "Replacement Field". The index is not checked against ReplacementFieldCount, so an index
    ''' past the count still reads or writes its own key and returns an empty string when that key
    ''' is absent.
    ''' </summary>
    Default Property ReplacementFieldName(ByVal iIndex As Integer) As String
        Get
            Dim sFieldName As String = ""
            With mIni
                .Section = "Replacement Field"
                .Key = "Name" & iIndex.ToString()
                .GetValue(sFieldName, "", False)
            End With
            Return sFieldName
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Replacement Field"
                .Key = "Name" & iIndex.ToString()
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' A per-field switch keyed "UseReplacementField" plus the index; for example, index 0 gives
    ''' "UseReplacementField0". It defaults to False and, like the names, is not bounded by
    ''' ReplacementFieldCount.
    ''' </summary>
    Property UseReplacementField(ByVal iIndex As Integer) As Boolean
        Get
            Dim b As Boolean = False
            With mIni
                .Section = "Replacement Field"
                .Key = "UseReplacementField" & iIndex.ToString()
                .GetValue(b, False)
            End With
            Return b
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Replacement Field"
                .Key = "UseReplacementField" & iIndex.ToString()
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Each Speaker Use flag and its paired value are separate keys. Turning the flag off leaves
    ''' the stored amount untouched, so it reappears when the flag is turned back on.
    ''' </summary>
    Property SpeakerUseIndent() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseIndent"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseIndent"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Stored as a Double under "Speaker"/"Indent", reading 0 when missing. No unit conversion
    ''' happens here; the number comes back exactly as it was written.
    ''' </summary>
    Property SpeakerIndent() As Double
        Get
            Dim dTemp As Double
            With mIni
                .Section = "Speaker"
                .Key = "Indent"
                .GetValue(dTemp, 0)
            End With
            Return dTemp
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "Speaker"
                .Key = "Indent"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The hanging-indent flag is independent of SpeakerUseIndent, so both can be on at once. It
    ''' reads False when the key is absent.
    ''' </summary>
    Property SpeakerUseIndentHanging() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseIndentHanging"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseIndentHanging"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The key name "IndentHanging" is also used by the General-section IndentHanging Integer. The
    ''' two are different entries only because their sections differ.
    ''' </summary>
    Property SpeakerIndentHanging() As Double
        Get
            Dim dTemp As Double
            With mIni
                .Section = "Speaker"
                .Key = "IndentHanging"
                .GetValue(dTemp, 0)
            End With
            Return dTemp
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "Speaker"
                .Key = "IndentHanging"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The switch for the speaker right indent, False when the key is missing.
    ''' </summary>
    Property SpeakerUseIndentRight() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseIndentRight"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseIndentRight"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' A Double in the "Speaker" section. It shares its key name with the General-section
    ''' IndentRight property but is a separate value.
    ''' </summary>
    Property SpeakerIndentRight() As Double
        Get
            Dim dTemp As Double
            With mIni
                .Section = "Speaker"
                .Key = "IndentRight"
                .GetValue(dTemp, 0)
            End With
            Return dTemp
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "Speaker"
                .Key = "IndentRight"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Flag paired with SpeakerTabsBefore, which holds the count.
    ''' </summary>
    Property SpeakerUseTabsBefore() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseTabsBefore"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseTabsBefore"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' A whole number of leading tabs, 0 when absent. Negative values are written without any
    ''' check.
    ''' </summary>
    Property SpeakerTabsBefore() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Speaker"
                .Key = "TabsBefore"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Speaker"
                .Key = "TabsBefore"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Flag paired with SpeakerSymbolFollowing, which holds the text; defaults to False.
    ''' </summary>
    Property SpeakerUseSymbolFollowing() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseSymbolFollowing"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseSymbolFollowing"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The symbol text under "Speaker"/"SymbolFollowing", empty when unset. It is written with the
    ''' False flag like the other plain strings.
    ''' </summary>
    Property SpeakerSymbolFollowing() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "SymbolFollowing"
                .GetValue(sTemp, "", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "SymbolFollowing"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The bold flag for the speaker group, also reached through
    ''' UseBoldByType(SCATRtfType.Speaker).
    ''' </summary>
    Property SpeakerUseBold() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseBold"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseBold"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property SpeakerUseUnderline() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseUnderline"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseUnderline"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' This option has no paired count, unlike the tab and space options around it.
    ''' </summary>
    Property SpeakerUseNewLineAfter() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseNewLineAfter"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseNewLineAfter"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property SpeakerUseTabsAfter() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseTabsAfter"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseTabsAfter"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property SpeakerTabsAfter() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Speaker"
                .Key = "TabsAfter"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Speaker"
                .Key = "TabsAfter"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The count in SpeakerSpacesAfter is kept separately, so it survives toggling this flag.
    ''' </summary>
    Property SpeakerUseSpacesAfter() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseSpacesAfter"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseSpacesAfter"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property SpeakerSpacesAfter() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Speaker"
                .Key = "SpacesAfter"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Speaker"
                .Key = "SpacesAfter"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The leading-space option exists for both groups, but unlike tabs-before it has no ByType
    ''' wrapper. Code that needs it per type must pick SpeakerUseSpacesBefore or QAUseSpacesBefore
    ''' itself.
    ''' </summary>
    Property SpeakerUseSpacesBefore() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Speaker"
                .Key = "UseSpacesBefore"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Speaker"
                .Key = "UseSpacesBefore"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' A leading space count that can only be reached directly, since no SpacesBeforeByType exists;
    ''' 0 when missing.
    ''' </summary>
    Property SpeakerSpacesBefore() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Speaker"
                .Key = "SpacesBefore"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Speaker"
                .Key = "SpacesBefore"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The Q&amp;A block mirrors the speaker block key for key under the "Q And A" section, so
    ''' identical key names never collide. Adding an option to one group needs the matching property
    ''' in the other and a Case in the ByType wrapper for both types to be handled.
    ''' </summary>
    Property QAUseIndent() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseIndent"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseIndent"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The Q&amp;A left indent is a Double defaulting to 0, matching SpeakerIndent's type so
    ''' IndentByType can return either.
    ''' </summary>
    Property QAIndent() As Double
        Get
            Dim dTemp As Double
            With mIni
                .Section = "Q And A"
                .Key = "Indent"
                .GetValue(dTemp, 0)
            End With
            Return dTemp
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "Q And A"
                .Key = "Indent"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseIndentHanging() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseIndentHanging"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseIndentHanging"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAIndentHanging() As Double
        Get
            Dim dTemp As Double
            With mIni
                .Section = "Q And A"
                .Key = "IndentHanging"
                .GetValue(dTemp, 0)
            End With
            Return dTemp
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "Q And A"
                .Key = "IndentHanging"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseIndentRight() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseIndentRight"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseIndentRight"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAIndentRight() As Double
        Get
            Dim dTemp As Double
            With mIni
                .Section = "Q And A"
                .Key = "IndentRight"
                .GetValue(dTemp, 0)
            End With
            Return dTemp
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "Q And A"
                .Key = "IndentRight"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseTabsBefore() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseTabsBefore"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseTabsBefore"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QATabsBefore() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Q And A"
                .Key = "TabsBefore"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Q And A"
                .Key = "TabsBefore"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseSpacesBefore() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseSpacesBefore"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseSpacesBefore"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Reached only directly, as with SpeakerSpacesBefore.
    ''' </summary>
    Property QASpacesBefore() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Q And A"
                .Key = "SpacesBefore"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Q And A"
                .Key = "SpacesBefore"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseSymbolFollowing() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseSymbolFollowing"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseSymbolFollowing"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Empty when unset and written with the False flag, like SpeakerSymbolFollowing.
    ''' </summary>
    Property QASymbolFollowing() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "Q And A"
                .Key = "SymbolFollowing"
                .GetValue(sTemp, "", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Q And A"
                .Key = "SymbolFollowing"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    Property QAUseBold() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseBold"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseBold"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseUnderline() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseUnderline"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseUnderline"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseNewLineAfter() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseNewLineAfter"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseNewLineAfter"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QAUseTabsAfter() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseTabsAfter"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseTabsAfter"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property QATabsAfter() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Q And A"
                .Key = "TabsAfter"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Q And A"
                .Key = "TabsAfter"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property QAUseSpacesAfter() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "Q And A"
                .Key = "UseSpacesAfter"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "Q And A"
                .Key = "UseSpacesAfter"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Integer, 0 when absent; SpacesAfterByType(SCATRtfType.QA) routes here.
    ''' </summary>
    Property QASpacesAfter() As Integer
        Get
            Dim iTemp As Integer
            With mIni
                .Section = "Q And A"
                .Key = "SpacesAfter"
                .GetValue(iTemp, 0)
            End With
            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "Q And A"
                .Key = "SpacesAfter"
                .SetValue(Value)
            End With
        End Set
    End Property

#Region " ByType Properties "

    ''' <summary>
    ''' Routes to SpeakerUseIndent or QAUseIndent according to Type. The local starts as 0, which
    ''' Visual Basic converts to False, so an unmatched Type returns False, and the setter then
    ''' changes nothing.
    ''' </summary>
    Property UseIndentByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseIndent
                Case SCATRtfType.QA
                    bTemp = QAUseIndent
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseIndent = Value
                Case SCATRtfType.QA
                    QAUseIndent = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Picks the speaker or Q&amp;A indent by Type. For example, IndentByType(SCATRtfType.QA) =
    ''' 0.25 writes "Indent" in "Q And A" and leaves the speaker value alone.
    ''' </summary>
    Property IndentByType(ByVal Type As SCATRtfType) As Double
        Get
            Dim dTemp As Double = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    dTemp = SpeakerIndent
                Case SCATRtfType.QA
                    dTemp = QAIndent
            End Select

            Return dTemp
        End Get
        Set(ByVal Value As Double)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerIndent = Value
                Case SCATRtfType.QA
                    QAIndent = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' The same False fallback applies here for a Type matching neither Case.
    ''' </summary>
    Property UseIndentHangingByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseIndentHanging
                Case SCATRtfType.QA
                    bTemp = QAUseIndentHanging
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseIndentHanging = Value
                Case SCATRtfType.QA
                    QAUseIndentHanging = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The hanging indent amount by type, falling back to 0 for an unmatched Type.
    ''' </summary>
    Property IndentHangingByType(ByVal Type As SCATRtfType) As Double
        Get
            Dim dTemp As Double = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    dTemp = SpeakerIndentHanging
                Case SCATRtfType.QA
                    dTemp = QAIndentHanging
            End Select

            Return dTemp
        End Get
        Set(ByVal Value As Double)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerIndentHanging = Value
                Case SCATRtfType.QA
                    QAIndentHanging = Value
            End Select
        End Set
    End Property

    Property UseIndentRightByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseIndentRight
                Case SCATRtfType.QA
                    bTemp = QAUseIndentRight
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseIndentRight = Value
                Case SCATRtfType.QA
                    QAUseIndentRight = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Routes to the group properties SpeakerIndentRight and QAIndentRight, never to the
    ''' General-section IndentRight.
    ''' </summary>
    Property IndentRightByType(ByVal Type As SCATRtfType) As Double
        Get
            Dim dTemp As Double = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    dTemp = SpeakerIndentRight
                Case SCATRtfType.QA
                    dTemp = QAIndentRight
            End Select

            Return dTemp
        End Get
        Set(ByVal Value As Double)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerIndentRight = Value
                Case SCATRtfType.QA
                    QAIndentRight = Value
            End Select
        End Set
    End Property

    Property UseTabsBeforeByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseTabsBefore
                Case SCATRtfType.QA
                    bTemp = QAUseTabsBefore
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseTabsBefore = Value
                Case SCATRtfType.QA
                    QAUseTabsBefore = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The local has no initializer, but an Integer starts at 0, so an unmatched Type still yields
    ''' 0.
    ''' </summary>
    Property TabsBeforeByType(ByVal Type As SCATRtfType) As Integer
        Get
            Dim iTemp As Integer

            Select Case Type
                Case SCATRtfType.Speaker
                    iTemp = SpeakerTabsBefore
                Case SCATRtfType.QA
                    iTemp = QATabsBefore
            End Select

            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerTabsBefore = Value
                Case SCATRtfType.QA
                    QATabsBefore = Value
            End Select
        End Set
    End Property

    Property UseSymbolFollowingByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = False

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseSymbolFollowing
                Case SCATRtfType.QA
                    bTemp = QAUseSymbolFollowing
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseSymbolFollowing = Value
                Case SCATRtfType.QA
                    QAUseSymbolFollowing = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Returns the symbol text by type, or an empty string when Type matches neither Case.
    ''' </summary>
    Property SymbolFollowingByType(ByVal Type As SCATRtfType) As String
        Get
            Dim sTemp As String = ""

            Select Case Type
                Case SCATRtfType.Speaker
                    sTemp = SpeakerSymbolFollowing
                Case SCATRtfType.QA
                    sTemp = QASymbolFollowing
            End Select

            Return sTemp
        End Get
        Set(ByVal Value As String)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerSymbolFollowing = Value
                Case SCATRtfType.QA
                    QASymbolFollowing = Value
            End Select
        End Set
    End Property
    Property UseBoldByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseBold
                Case SCATRtfType.QA
                    bTemp = QAUseBold
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseBold = Value
                Case SCATRtfType.QA
                    QAUseBold = Value
            End Select
        End Set
    End Property

    Property UseUnderlineByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseUnderline
                Case SCATRtfType.QA
                    bTemp = QAUseUnderline
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseUnderline = Value
                Case SCATRtfType.QA
                    QAUseUnderline = Value
            End Select
        End Set
    End Property

    Property UseNewLineAfterByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseNewLineAfter
                Case SCATRtfType.QA
                    bTemp = QAUseNewLineAfter
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseNewLineAfter = Value
                Case SCATRtfType.QA
                    QAUseNewLineAfter = Value
            End Select
        End Set
    End Property
    Property UseTabsAfterByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseTabsAfter
                Case SCATRtfType.QA
                    bTemp = QAUseTabsAfter
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseTabsAfter = Value
                Case SCATRtfType.QA
                    QAUseTabsAfter = Value
            End Select
        End Set
    End Property

    Property TabsAfterByType(ByVal Type As SCATRtfType) As Integer
        Get
            Dim iTemp As Integer

            Select Case Type
                Case SCATRtfType.Speaker
                    iTemp = SpeakerTabsAfter
                Case SCATRtfType.QA
                    iTemp = QATabsAfter
            End Select

            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerTabsAfter = Value
                Case SCATRtfType.QA
                    QATabsAfter = Value
            End Select
        End Set
    End Property
    Property UseSpacesAfterByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Dim bTemp As Boolean = 0

            Select Case Type
                Case SCATRtfType.Speaker
                    bTemp = SpeakerUseSpacesAfter
                Case SCATRtfType.QA
                    bTemp = QAUseSpacesAfter
            End Select

            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerUseSpacesAfter = Value
                Case SCATRtfType.QA
                    QAUseSpacesAfter = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The last ByType wrapper. The code strings and the spaces-before options have none and must
    ''' be read through their named properties.
    ''' </summary>
    Property SpacesAfterByType(ByVal Type As SCATRtfType) As Integer
        Get
            Dim iTemp As Integer

            Select Case Type
                Case SCATRtfType.Speaker
                    iTemp = SpeakerSpacesAfter
                Case SCATRtfType.QA
                    iTemp = QASpacesAfter
            End Select

            Return iTemp
        End Get
        Set(ByVal Value As Integer)
            Select Case Type
                Case SCATRtfType.Speaker
                    SpeakerSpacesAfter = Value
                Case SCATRtfType.QA
                    QASpacesAfter = Value
            End Select
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The path is kept under "General"/"DisplaySetFile", and TotalSize includes the size of that
    ''' file.
    ''' </summary>
    Property DisplaySetFile() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "General"
                .Key = "DisplaySetFile"
                .GetValue(sTemp, "", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "DisplaySetFile"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    ''' <summary>
    ''' The Present font values below are each read with their own defaults whether or not this flag
    ''' is set; only callers decide whether to apply them.
    ''' </summary>
    Property UsePresentFont() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "General"
                .Key = "UsePresentFont"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "UsePresentFont"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Returns "Courier New" when the key is missing, so an unset style still yields a font name.
    ''' </summary>
    Property PresentFontName() As String
        Get
            Dim sTemp As String = ""
            With mIni
                .Section = "General"
                .Key = "PresentFontName"
                .GetValue(sTemp, "Courier New", False)
            End With
            Return sTemp
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "PresentFontName"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    Property PresentBold() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PresentBold"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PresentBold"
                .SetValue(Value)
            End With
        End Set
    End Property
    Property PresentItalics() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PresentItalics"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PresentItalics"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property PresentUnderline() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PresentUnderline"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PresentUnderline"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property PresentAllCaps() As Boolean
        Get
            Dim bTemp As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PresentAllCaps"
                .GetValue(bTemp, False)
            End With
            Return bTemp
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PresentAllCaps"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' An Integer defaulting to 10 when absent; no range check is made on write.
    ''' </summary>
    Property PresentFontSize() As Integer
        Get
            Dim iSize As Integer
            With mIni
                .Section = "General"
                .Key = "PresentFontSize"
                .GetValue(iSize, 10)
            End With
            Return iSize
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "PresentFontSize"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' An Integer defaulting to 480 when absent, stored and returned without conversion.
    ''' </summary>
    Property PresentLineSpacing() As Integer
        Get
            Dim iSize As Integer
            With mIni
                .Section = "General"
                .Key = "PresentLineSpacing"
                .GetValue(iSize, 480)
            End With
            Return iSize
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "PresentLineSpacing"
                .SetValue(Value)
            End With
        End Set
    End Property
    'Summary: gets the name of the word processor software used to create this RTF
    'Purpose: A whole bunch of things can not be done if Word isn't installed.  This
    '   need is met by having a Product object create a whole bunch of RTFs with Word
    'Returns: the name of the word processor software used

    Property WordProcessor() As String
        Get
            ' Reads "Word Processor" in "General" (the key contains a space) and returns "Word"
            ' when absent. OtherWordProcessor is a separate key that this property never consults.
            Dim sProcessor As String = ""
            With mIni
                .Section = "General"
                .Key = "Word Processor"
                .GetValue(sProcessor, "Word", False)
            End With
            Return sProcessor
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Word Processor"
                .SetValue(Value, False)
            End With
        End Set
    End Property
    ''' <summary>
    ''' A flag for custom line spacing. PresentInchesPerLine is read with its own default
    ''' independently of it.
    ''' </summary>
    Property PresentUseCustomLineSpacingSize() As Boolean
        Get
            Dim bUse As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PresentUseCustomLineSpacingSize"
                .GetValue(bUse, False)
            End With
            Return bUse
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PresentUseCustomLineSpacingSize"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' A Double defaulting to 6.5 when the key is absent.
    ''' </summary>
    Property PresentInchesPerLine() As Double
        Get
            Dim dInches As Double
            With mIni
                .Section = "General"
                .Key = "PresentInchesPerLine"
                .GetValue(dInches, 6.5)
            End With
            Return dInches
        End Get
        Set(ByVal Value As Double)
            With mIni
                .Section = "General"
                .Key = "PresentInchesPerLine"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Kept as a string, returning the text "Unused" rather than an empty string when absent.
    ''' Callers testing for "not set" have to compare against that text.
    ''' </summary>
    Property PresentCharacterSpacing() As String
        Get
            Dim sSpacing As String = ""
            With mIni
                .Section = "General"
                .Key = "PresentCharacterSpacing"
                .GetValue(sSpacing, "Unused", False)
            End With
            Return sSpacing
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "PresentCharacterSpacing"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Property CaptioningAddsNewLineAfterSentence() As Boolean
        Get
            Dim bAdds As Boolean = False
            With mIni
                .Section = "General"
                .Key = "CaptioningAddsNewLineAfterSentence"
                .GetValue(bAdds, False)
            End With
            Return bAdds
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "CaptioningAddsNewLineAfterSentence"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property PrintDigitsAsWords() As Boolean
        Get
            Dim bPrint As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PrintDigitsAsWords"
                .GetValue(bPrint, False)
            End With
            Return bPrint
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PrintDigitsAsWords"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property NoLeadingZero() As Boolean
        Get
            Dim bPrint As Boolean = False
            With mIni
                .Section = "General"
                .Key = "NoLeadingZero"
                .GetValue(bPrint, False)
            End With
            Return bPrint
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "NoLeadingZero"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Unlike most flags in this class, this defaults to True, so a settings file without the key
    ''' reads as True.
    ''' </summary>
    Property ViaVoiceOnly() As Boolean
        Get
            Dim bVia As Boolean = False
            With mIni
                .Section = "General"
                .Key = "ViaVoiceOnly"
                .GetValue(bVia, True)
            End With
            Return bVia
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "ViaVoiceOnly"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property PrintOneAsWord() As Boolean
        Get
            Dim bPrint As Boolean = False
            With mIni
                .Section = "General"
                .Key = "PrintOneAsWord"
                .GetValue(bPrint, False)
            End With
            Return bPrint
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "PrintOneAsWord"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Also defaults to True when absent, as do ViaVoiceOnly and MarkersAddPunctuation; every other
    ''' flag here defaults to False.
    ''' </summary>
    Property AddCommasToNumbers() As Boolean
        Get
            Dim bPrint As Boolean = False
            With mIni
                .Section = "General"
                .Key = "AddCommasToNumbers"
                .GetValue(bPrint, True)
            End With
            Return bPrint
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "AddCommasToNumbers"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property MarkersAddPunctuation() As Boolean
        Get
            Dim bAddPunct As Boolean = False
            With mIni
                .Section = "General"
                .Key = "MarkersAddPunctuation"
                .GetValue(bAddPunct, True)
            End With
            Return bAddPunct
        End Get
        Set(ByVal Value As Boolean)
            With mIni
                .Section = "General"
                .Key = "MarkersAddPunctuation"
                .SetValue(Value)
            End With
        End Set
    End Property

    'Summary: Load all of the styles in the administrator software
    'Output: oStyles - an array of style objects.  It will be initialized to nothing and
    '           redimensioned to the number of styles found

    Public Shared Sub Gather(ByRef oStyles() As Style)
        ' Lists files in CMMain.gProduct.PathStyle matching "style" and builds one Style per path
        ' in list order; for example, three files give indexes 0 to 2. When GetFileList returns
        ' False, oStyles stays Nothing rather than becoming an empty array, so callers must check
        ' for Nothing before indexing or taking its length.
        Dim fGot As Boolean
        Dim sFilelist() As String = Nothing
        Dim iTemp As Integer
        ' Clearing first means any array the caller passed in ByRef is dropped, even when no files
        ' are found.
        oStyles = Nothing
        fGot = Utils.GetFileList(CMMain.gProduct.PathStyle, "style", sFilelist)
        If fGot Then
            For iTemp = 0 To sFilelist.GetUpperBound(0)
                ' ReDim Preserve grows the array by one each pass and keeps the Style objects
                ' already built, so after the loop its upper bound equals the file list's.
                ReDim Preserve oStyles(iTemp)
                oStyles(iTemp) = New Style(sFilelist(iTemp))
            Next
        End If
    End Sub

    'Summary: Set the layout of the Infragistics Grid used to display a list of Styles
    'Input: e - The Initialize Layout Event whose Grid layout is to be set
    Public Shared Sub SetLayout(ByVal e As InitializeLayoutEventArgs, Optional ByVal fShowSize As Boolean = False)
        ' The column keys are the bound property names, so renaming a public property means
        ' renaming its key here too. Only Title is always visible; TotalSize is visible only when
        ' fShowSize is True.
        With e.Layout.Bands(0)
            ' Width and caption are set only for Title, the one column that is never hidden.
            .Columns("Title").Width = 500
            .Columns("Title").Header.Caption = "Style Title"
            .Columns("MarkersAddPunctuation").Hidden = True
            .Columns("CaptioningAddsNewLineAfterSentence").Hidden = True
            .Columns("DisplaySetFile").Hidden = True
            .Columns("Modified").Hidden = True
            .Columns("PrintDigitsAsWords").Hidden = True
            .Columns("AddCommasToNumbers").Hidden = True
            .Columns("PrintOneAsWord").Hidden = True
            .Columns("NoLeadingZero").Hidden = True
            .Columns("ViaVoiceOnly").Hidden = True
            .Columns("Created").Hidden = True
            .Columns("Cert").Hidden = True
            .Columns("Cover").Hidden = True
            .Columns("Layout").Hidden = True

            ' The speaker and Q&A lists mirror the property pairs declared above. A property added
            ' to either group needs its column hidden here as well, or it shows in the grid.
            .Columns("SpeakerCodeStart").Hidden = True
            .Columns("SpeakerCodeStop").Hidden = True
            .Columns("SpeakerUseIndent").Hidden = True
            .Columns("SpeakerIndent").Hidden = True
            .Columns("SpeakerUseIndentHanging").Hidden = True
            .Columns("SpeakerIndentHanging").Hidden = True
            .Columns("SpeakerUseIndentRight").Hidden = True
            .Columns("SpeakerIndentRight").Hidden = True
            .Columns("SpeakerUseTabsBefore").Hidden = True
            .Columns("SpeakerTabsBefore").Hidden = True
            .Columns("SpeakerUseSpacesBefore").Hidden = True
            .Columns("SpeakerSpacesBefore").Hidden = True
            .Columns("SpeakerUseSymbolFollowing").Hidden = True
            .Columns("SpeakerSymbolFollowing").Hidden = True
            .Columns("SpeakerUseBold").Hidden = True
            .Columns("SpeakerUseUnderline").Hidden = True
            .Columns("SpeakerUseNewLineAfter").Hidden = True
            .Columns("SpeakerUseTabsAfter").Hidden = True
            .Columns("SpeakerTabsAfter").Hidden = True
            .Columns("SpeakerUseSpacesAfter").Hidden = True
            .Columns("SpeakerSpacesAfter").Hidden = True


            .Columns("QACodeStart").Hidden = True
            .Columns("QACodeStop").Hidden = True
            .Columns("QAUseIndent").Hidden = True
            .Columns("QAIndent").Hidden = True
            .Columns("QAUseIndentHanging").Hidden = True
            .Columns("QAIndentHanging").Hidden = True
            .Columns("QAUseIndentRight").Hidden = True
            .Columns("QAIndentRight").Hidden = True
            .Columns("QAUseTabsBefore").Hidden = True
            .Columns("QATabsBefore").Hidden = True
            .Columns("QAUseSpacesBefore").Hidden = True
            .Columns("QASpacesBefore").Hidden = True
            .Columns("QAUseSymbolFollowing").Hidden = True
            .Columns("QASymbolFollowing").Hidden = True
            .Columns("QAUseBold").Hidden = True
            .Columns("QAUseUnderline").Hidden = True
            .Columns("QAUseNewLineAfter").Hidden = True
            .Columns("QAUseTabsAfter").Hidden = True
            .Columns("QATabsAfter").Hidden = True

            .Columns("QAUseSpacesAfter").Hidden = True
            .Columns("QASpacesAfter").Hidden = True

            ' Only the count is hidden. The indexed properties such as ReplacementFieldName,
            ' Attachment and the ByType wrappers take an argument and have no key listed here.
            .Columns("ReplacementFieldCount").Hidden = True

            .Columns("NameWithExtension").Hidden = True
            .Columns("NameOnly").Hidden = True
            .Columns("Size").Hidden = True
            ' Not fShowSize ties visibility to the argument; its default of False hides the total.
            .Columns("TotalSize").Hidden = Not fShowSize
            .Columns("File").Hidden = True
            .Columns("UsePresentFont").Hidden = True
            .Columns("PresentFontName").Hidden = True
            .Columns("PresentUseCustomLineSpacingSize").Hidden = True
            .Columns("PresentFontSize").Hidden = True
            .Columns("PresentItalics").Hidden = True
            .Columns("PresentInchesPerLine").Hidden = True
            .Columns("PresentBold").Hidden = True
            .Columns("PresentAllCaps").Hidden = True
            .Columns("PresentUnderline").Hidden = True
            .Columns("PresentCharacterSpacing").Hidden = True
            .Columns("PresentLineSpacing").Hidden = True
            ' These keys name the General-section Integer indents, not the speaker or Q&A Double
            ' indents hidden earlier.
            .Columns("IndentLeft").Hidden = True
            .Columns("IndentRight").Hidden = True
            .Columns("IndentHanging").Hidden = True
            .Columns("WordProcessor").Hidden = True

            .Columns("OtherWordProcessor").Hidden = True
            .Columns("AttachmentCount").Hidden = True

        End With
    End Sub

    ''' <summary>
    ''' A free-text name under "General"/"OtherWordProcessor", empty when absent. It is stored apart
    ''' from WordProcessor, whose own default is "Word".
    ''' </summary>
    Public Property OtherWordProcessor() As String
        Get
            Dim sOther As String = ""
            With mIni
                .Section = "General"
                .Key = "OtherWordProcessor"
                .GetValue(sOther, "", False)
            End With
            Return sOther
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "OtherWordProcessor"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' The General left indent is an Integer defaulting to 0, unlike the Double indents in the
    ''' speaker and Q&amp;A groups.
    ''' </summary>
    Property IndentLeft() As Integer
        Get
            Dim iLeft As Integer = 0
            With mIni
                .Section = "General"
                .Key = "IndentLeft"
                .GetValue(iLeft, 0)
            End With
            Return iLeft
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "IndentLeft"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Integer, default 0, and distinct from the section-scoped SpeakerIndentRight and
    ''' QAIndentRight even though the key name matches.
    ''' </summary>
    Property IndentRight() As Integer
        Get
            Dim iRight As Integer = 0
            With mIni
                .Section = "General"
                .Key = "IndentRight"
                .GetValue(iRight, 0)
            End With
            Return iRight
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "IndentRight"
                .SetValue(Value)
            End With
        End Set
    End Property

    Property IndentHanging() As Integer
        Get
            Dim iHanging As Integer = 0
            With mIni
                .Section = "General"
                .Key = "IndentHanging"
                .GetValue(iHanging, 0)
            End With
            Return iHanging
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "IndentHanging"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' A numbered name keyed "ListName" plus the number. When absent it falls back to "Page " and
    ''' the number, so ListName(2) gives "Page 2". Any integer is accepted, and no count of list
    ''' names is kept.
    ''' </summary>
    Property ListName(ByVal iNumber As Integer) As String
        Get
            Dim sName As String = ""
            With mIni
                .Section = "General"
                .Key = "ListName" & iNumber.ToString()
                .GetValue(sName, "Page " & iNumber.ToString(), False)
            End With
            Return sName
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "ListName" & iNumber.ToString()
                .SetValue(Value, False)
            End With
        End Set
    End Property

    'Summary: Determine if any Styles include this one as a Cover, Cert or layout
    'Input: sFoundStyles - a string to add the Titles of the styles found (if any)
    'Purpose: Prevents the overwriting or deleting of a Cover, Cert or Layout
    'Notes: sFoundStyles is cleared from input value
    Public Function FindIncludesInOtherStyles(ByRef sFoundStyles As String) As Boolean
        ' Builds a Style for each other file in CMMain.gProduct.PathStyle and compares its Cert,
        ' Cover and Layout with this style's, ignoring case. Titles of matches are joined with ",
        ' "; for example, two other styles titled A and B sharing this Cover give "A, B". The
        ' result is True whenever that text is non-empty. If GetFileList returns False, the text
        ' stays empty and the result is False.
        Dim fGot As Boolean
        Dim sFilelist() As String = Nothing
        Dim iCounter As Integer
        ' The incoming text is discarded, so the parameter is output only and cannot be used to
        ' append to an existing list.
        sFoundStyles = ""
        fGot = Utils.GetFileList(CMMain.gProduct.PathStyle, "style", sFilelist)
        If fGot Then
            For iCounter = 0 To sFilelist.GetUpperBound(0)
                ' The comparison upper-cases both full path strings, so the style's own file is
                ' skipped however its letters are cased.
                If Me.msFile.ToUpper() <> sFilelist(iCounter).ToUpper() Then 'ignore this Style
                    Dim oStyle As New Style(sFilelist(iCounter))
                    ' Only the other style's value is checked for length, so an empty include
                    ' there never matches. An empty include here cannot equal a non-empty one
                    ' either, so two styles with no Cover are not counted as sharing. OrElse stops
                    ' at the first shared include, so a style sharing all three is still listed
                    ' once.
                    If (oStyle.Cert.Length > 0 AndAlso _
                            oStyle.Cert.ToUpper() = Me.Cert.ToUpper()) OrElse _
                            (oStyle.Cover.Length > 0 AndAlso _
                            oStyle.Cover.ToUpper() = Me.Cover.ToUpper()) OrElse _
                            (oStyle.Layout.Length > 0 AndAlso _
                            oStyle.Layout.ToUpper() = Me.Layout.ToUpper()) Then
                        ' The separator goes in only before the second and later titles, so the
                        ' text never starts with a comma.
                        If sFoundStyles.Length > 0 Then
                            sFoundStyles &= ", "
                        End If
                        sFoundStyles &= oStyle.Title
                    End If
                End If
            Next
        End If
        Return (sFoundStyles.Length > 0)
    End Function

    'Summary: Will return the number of attachments
    'Purpose: Can't use a list since the custom objects could not be handled
    'Returns: number of attachments
    'Notes: Stored in the ini file as AttachmentCount

    Property AttachmentCount() As Integer
        Get
            ' The count is stored under "General"/"AttachmentCount" and reads 0 when missing.
            ' TotalSize, AddAttachment and RemoveAttachment all treat attachments as the
            ' contiguous indexes 0 through this count minus one.
            Dim iNumber As Integer
            With mIni
                .Section = "General"
                .Key = "AttachmentCount"
                .GetValue(iNumber, 0)
            End With
            Return iNumber
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Section = "General"
                .Key = "AttachmentCount"
                .SetValue(Value)
            End With
        End Set
    End Property

    'Summary: Will return the name of the indexed attachment
    'Input: iIndex - the number of the attachment to be retrieved
    'Purpose: Can't use a list since the custom objects could not be handled
    'Returns: File in question
    'Notes: Stored in the ini file as AttachmentXXX where XXX is the number

    Property Attachment(ByVal iIndex As Integer) As String
        Get
            ' The index is not checked against AttachmentCount, so index 5 reads its own key even
            ' when fewer attachments are counted, and gives an empty string when that key is
            ' absent.
            Dim sFilename As String = ""
            With mIni
                .Section = "General"
                .Key = "Attachment" & iIndex.ToString()
                .GetValue(sFilename, "", False)
            End With
            Return sFilename
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Attachment" & iIndex.ToString()
                ' The setter stores the name upper-cased while the getter returns the stored text
                ' unchanged. A value read back can therefore differ in case from what was written,
                ' and entries shifted by RemoveAttachment are rewritten through this setter too.
                .SetValue(Value.ToUpper(), False)
            End With
        End Set
    End Property

    'Summary: Will add a new but blank attachment to the list
    'Input: name of file to be added
    'Notes: Stored in a Ini file 
    Public Sub AddAttachment(ByVal sFile As String)
        ' Writes the new name at index AttachmentCount before raising the count; with 2
        ' attachments it fills slot 2 and then stores 3. If the write throws, the count is left as
        ' it was.
        Try
            Attachment(AttachmentCount) = sFile
            ' Raising the count second means TotalSize and RemoveAttachment see the new entry only
            ' after its key has been written.
            AttachmentCount += 1
        Catch e As Exception
            ' Errors are logged through CMMain.gLogger and not rethrown, so callers get no signal
            ' that the add failed.
            CMMain.gLogger.WriteException(e, "Style", "AddAttachment")
        End Try
    End Sub

    'Summary: Remove the indexed Attachment
    'Input: iIndex - the number to be removed
    'Notes: Stored in a Ini file 
    Public Sub RemoveAttachment(ByVal iIndex As Integer)
        ' Only an index below AttachmentCount is acted on; anything else leaves the settings
        ' unchanged. Later entries are copied down one slot and the count is reduced. For example,
        ' with count 4, removing index 1 copies slot 2 to 1 and slot 3 to 2, then stores 3; slot 3
        ' keeps its old text but falls outside the counted range.
        If AttachmentCount > iIndex Then
            Dim iCount As Integer
            ' The upper bound AttachmentCount - 2 stops at the second-to-last slot, so iCount + 1
            ' never passes the last counted entry. Removing the last index runs no copies at all.
            For iCount = iIndex To AttachmentCount - 2
                Attachment(iCount) = Attachment(iCount + 1)
            Next
            ' Dropping the count is what removes the final slot from view; after the shift alone,
            ' the last two counted entries hold the same name.
            AttachmentCount -= 1
        End If
    End Sub

End Class
