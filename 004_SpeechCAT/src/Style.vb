Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Each Style is a view over one style file reached through mIni. Every property sets
''' mIni.Section and mIni.Key and then calls GetValue or SetValue, so the class keeps no copies
''' of the values itself. Because each accessor picks its own section and key right before the
''' call, no accessor depends on what an earlier call left selected. The section and key strings
''' are what existing style files contain, so renaming one makes old files fall back to the
''' default written in the getter. Shared Gather builds the list of saved styles, SetLayout
''' prepares a grid bound to them, and CompareTo lets an array of them be sorted by Title.
''' </summary>
Public Class Style
    Inherits TitledFile
    Implements IComparable


#Region "INI Variables"
    ''' <summary>
    ''' This field is Shared and writable, not a constant. The SpeakerConfigName1 getter reads
    ''' it on every call, so assigning a new value changes the default that getter supplies for
    ''' every Style instance from then on, without touching any file.
    ''' </summary>
    Shared Public DefaultSpeakerConfigName1 As String = "COL"
    ''' <summary>
    ''' This is the counterpart of DefaultSpeakerConfigName1 for SpeakerConfigName2 and is read
    ''' the same way on every call. The two fields are independent, so changing one leaves the
    ''' other name's default alone.
    ''' </summary>
    Shared Public DefaultSpeakerConfigName2 As String = "BY"

    ''' <summary>
    ''' Passes sFile to TitledFile with False as the second argument and does nothing else.
    ''' Gather and FindIncludesInOtherStyles create their instances this way, one for each file
    ''' returned by the style file listing.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)

    End Sub

    ''' <summary>
    ''' The local is seeded with DefaultSpeakerConfigName1, and the same field is also passed to
    ''' GetValue as the default, so the shared field decides the result when the file supplies
    ''' nothing. The key lives in General, not in the Speaker section that holds the speaker
    ''' formatting keys.
    ''' </summary>
    Public Property SpeakerConfigName1() As String
        Get
            Dim sVal As String = DefaultSpeakerConfigName1
            Me.mIni.Section = "General"
            Me.mIni.Key = "SpeakerConfigName1"
            Me.mIni.GetValue(sVal, DefaultSpeakerConfigName1, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "SpeakerConfigName1"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as SpeakerConfigName1, with its own key and with
    ''' DefaultSpeakerConfigName2 as both seed and default. Both names sit in General beside the
    ''' UseSpeaker2Configuration flag, and SetLayout hides both columns.
    ''' </summary>
    Public Property SpeakerConfigName2() As String
        Get
            Dim sVal As String = DefaultSpeakerConfigName2
            Me.mIni.Section = "General"
            Me.mIni.Key = "SpeakerConfigName2"
            Me.mIni.GetValue(sVal, DefaultSpeakerConfigName2, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "SpeakerConfigName2"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Adds the size of every listed attachment to the sizes of the style file itself and its
    ''' five referenced files (Cover, Cert, Layout, DisplaySetFile and PrintSetFile), then
    ''' scales the sum by 1024. Each access re-reads AttachmentCount and every path and asks
    ''' Utils.FileSize again, so the cost grows with the number of attachments. SetLayout shows
    ''' this value as a column only when fShowSize is True.
    ''' </summary>
    Public ReadOnly Property TotalSize() As Double
        Get
            Dim iSize As Long
            ' Indices run from 0 to AttachmentCount - 1, the same range that AddAttachment
            ' fills and RemoveAttachment compacts. With a count of zero the loop body does not
            ' run, and only the six fixed files contribute.
            For i As Integer = 0 To Me.AttachmentCount - 1
                iSize += (Utils.FileSize(Me.Attachment(i)))
            Next
            ' VB's / operator yields a Double even for whole-number operands. A combined total
            ' of 1536 therefore gives 1.5, and 2048 gives 2. Integer division with a backslash
            ' would turn the first case into 1.
            Return (iSize + Utils.FileSize(Me.File) + Utils.FileSize(Me.Cover) + Utils.FileSize(Me.Cert) + Utils.FileSize(Me.Layout) + Utils.FileSize(Me.DisplaySetFile) + Utils.FileSize(Me.PrintSetFile)) / 1024
        End Get
    End Property
    ''' <summary>
    ''' Path of the cover include, kept in the Includes section. TotalSize adds its size.
    ''' FindIncludesInOtherStyles reports another style when that style's non-empty Cover equals
    ''' this one, ignoring case.
    ''' </summary>
    Public Property Cover() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "Cover"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "Cover"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Cert include path, also in Includes. Like Cover and Layout, it counts toward TotalSize
    ''' and is one of the three values FindIncludesInOtherStyles compares against every other
    ''' style.
    ''' </summary>
    Public Property Cert() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "Cert"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "Cert"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Layout include path in Includes. When FindIncludesInOtherStyles looks for shared files,
    ''' it compares this value only with another style's Layout, never with that style's Cover
    ''' or Cert.
    ''' </summary>
    Public Property Layout() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "Layout"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "Layout"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' The Speaker and Speaker2 sections use the same key names (UseCapitalize, CharacterCount,
    ''' UseIndent and the rest), so the two speaker blocks are stored independently. A new
    ''' speaker key has to be added to both sets of properties to keep them in step.
    ''' </summary>
    Public Property SpeakerCapitalize() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 when the key is absent. Unlike indent, tabs and spaces, this count has no
    ''' Use flag beside it, so the number alone carries the setting.
    ''' </summary>
    Public Property SpeakerCharacterCount() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Speaker2 copy of SpeakerCapitalize. It reads the same key name from the Speaker2
    ''' section, so the two flags occupy different entries and setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Public Property SpeakerCapitalize2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Speaker2 counterpart of SpeakerCharacterCount, defaulting to 0. SetLayout hides it along
    ''' with every other Speaker2 column.
    ''' </summary>
    Public Property SpeakerCharacterCount2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' This Q And A setting has no Speaker or Custom counterpart and no ByType accessor. The
    ''' section name contains spaces and appears in the same spelling in every Q And A accessor;
    ''' a different spelling would create a separate section.
    ''' </summary>
    Public Property QANewLineBeforeQ() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseNewLineBeforeQuestions"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseNewLineBeforeQuestions"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same key name as the speaker and custom capitalize flags and is told apart from
    ''' them only by the Q And A section.
    ''' </summary>
    Public Property QACapitalize() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A counterpart of the character-count settings, 0 when absent, and hidden from the
    ''' grid.
    ''' </summary>
    Public Property QACharacterCount() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Custom, Custom2 and Custom3 are three parallel blocks with identical key names. Each
    ''' property chooses its block by the section string alone, so copying a property from one
    ''' block to another means changing the section in both the getter and the setter.
    ''' </summary>
    Public Property CustomCapitalize() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0, like every character count in the class, and is stored in the first
    ''' custom block's section.
    ''' </summary>
    Public Property CustomCharacterCount() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Second custom block's capitalize flag. It reads UseCapitalize from Custom2, so it is
    ''' separate from CustomCapitalize even though the key name is the same.
    ''' </summary>
    Public Property CustomCapitalize2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Second custom block's count, 0 when absent.
    ''' </summary>
    Public Property CustomCharacterCount2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Third custom block's capitalize flag, in Custom3. Nothing links it to the first two
    ''' blocks' flags.
    ''' </summary>
    Public Property CustomCapitalize3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseCapitalize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Third custom block's count, defaulting to 0 like the others.
    ''' </summary>
    Public Property CustomCharacterCount3() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "CharacterCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Although this text belongs with the first custom block, it is stored under General as
    ''' CustomText, while that block's start and stop codes live in the Custom section.
    ''' CustomText2 and CustomText3 follow the same split.
    ''' </summary>
    Public Property CustomText() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "CustomText"
            ' Every custom text and every code-start and code-stop accessor passes True as the
            ' third argument on both the read and the write. The other string settings pass
            ' False. A new accessor modelled on these should copy the same True pair on both
            ' sides so its getter and setter match.
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "CustomText"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Start code for the first custom block, empty when absent. It is paired with
    ''' CustomCodeStop in the same section, and both use the True flag on read and write.
    ''' </summary>
    Public Property CustomCodeStart() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "CodeStart"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "CodeStart"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Stop code for the first custom block. It is read and written with the same True flag as
    ''' its start code, so the two are stored alike.
    ''' </summary>
    Public Property CustomCodeStop() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "CodeStop"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "CodeStop"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Text for the second custom block, stored in General under CustomText2 rather than in
    ''' Custom2, where that block's codes are kept.
    ''' </summary>
    Public Property CustomText2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "CustomText2"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "CustomText2"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Start code for the second custom block, from Custom2, using the True flag like the other
    ''' code accessors.
    ''' </summary>
    Public Property CustomCodeStart2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "CodeStart"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "CodeStart"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Stop code for the second custom block. It shares the Custom2 section and the CodeStop
    ''' key name with the other blocks and differs only by section.
    ''' </summary>
    Public Property CustomCodeStop2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "CodeStop"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "CodeStop"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Text for the third custom block, kept in General under CustomText3 while its codes sit
    ''' in Custom3.
    ''' </summary>
    Public Property CustomText3() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "CustomText3"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "CustomText3"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Start code for the third custom block, empty when absent and read with the True flag.
    ''' </summary>
    Public Property CustomCodeStart3() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "CodeStart"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "CodeStart"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Stop code for the third custom block, matching CustomCodeStart3 in section and flag.
    ''' </summary>
    Public Property CustomCodeStop3() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "CodeStop"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "CodeStop"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Start code for the second speaker block, from Speaker2. Like every code accessor, it
    ''' passes True on both GetValue and SetValue.
    ''' </summary>
    Public Property SpeakerCodeStart2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "CodeStart"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "CodeStart"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Stop code for the second speaker block, stored beside SpeakerCodeStart2 in Speaker2.
    ''' </summary>
    Public Property SpeakerCodeStop2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "CodeStop"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "CodeStop"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Start code for the first speaker block. It uses the same key name as the Speaker2, Q And
    ''' A and custom start codes, told apart by section.
    ''' </summary>
    Public Property SpeakerCodeStart() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "CodeStart"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "CodeStart"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Stop code for the first speaker block, read and written with the True flag like its
    ''' start code.
    ''' </summary>
    Public Property SpeakerCodeStop() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "CodeStop"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "CodeStop"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Q And A start code, stored in the Q And A section beside the other Q And A formatting
    ''' keys.
    ''' </summary>
    Public Property QACodeStart() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "CodeStart"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "CodeStart"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Q And A stop code, with the same flag pair as QACodeStart.
    ''' </summary>
    Public Property QACodeStop() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "CodeStop"
            Me.mIni.GetValue(sVal, "", True)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "CodeStop"
            Me.mIni.SetValue(value, True)
        End Set
    End Property

    ''' <summary>
    ''' Stored count of replacement fields. Setting it does not add or remove any Name or
    ''' UseReplacementField keys, and the indexed accessors below do not check an index against
    ''' it.
    ''' </summary>
    Public Property ReplacementFieldCount() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Replacement Field"
            Me.mIni.Key = "Count"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Replacement Field"
            Me.mIni.Key = "Count"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Declared Default, so an expression such as oStyle(2) reads or writes this name without
    ''' naming the property. Any other Default property added to the class would conflict with
    ''' it.
    ''' </summary>
    Default Public Property ReplacementField(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Replacement Field"
            ' The index is appended as text, so index 2 gives the key Name2 in the Replacement
            ' Field section and index 10 gives Name10.
            Me.mIni.Key = "Name" & iIndex.ToString
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Replacement Field"
            Me.mIni.Key = "Name" & iIndex.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' The flag for field iIndex is stored as UseReplacementField followed by the number, so
    ''' index 0 gives UseReplacementField0. It refers to the same field as ReplacementField
    ''' only when both are called with the same index.
    ''' </summary>
    Public Property UseReplacementField(ByVal iIndex As Integer) As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Replacement Field"
            Me.mIni.Key = "UseReplacementField" & iIndex.ToString
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal Value As Boolean)
            Me.mIni.Section = "Replacement Field"
            Me.mIni.Key = "UseReplacementField" & iIndex.ToString
            Me.mIni.SetValue(Value)
        End Set
    End Property

    ''' <summary>
    ''' The indent has a separate Use flag. Clearing SpeakerUseIndent leaves SpeakerIndent
    ''' stored, so turning the flag back on brings back the earlier amount. UseIndentByType
    ''' routes SCATRtfType.Speaker here.
    ''' </summary>
    Public Property SpeakerUseIndent() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseIndent"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseIndent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indent amount as a Double, 0.0 when absent. The General IndentLeft, IndentRight and
    ''' IndentHanging settings are Integers in another section and share no storage with it.
    ''' IndentByType reads it for the Speaker case.
    ''' </summary>
    Public Property SpeakerIndent() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "Indent"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "Indent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The flag and the amount for the hanging indent are separate keys, so the amount survives
    ''' while the flag is off. UseIndentHangingByType sends the Speaker case here.
    ''' </summary>
    Public Property SpeakerUseIndentHanging() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent amount for the first speaker block, a Double defaulting to 0.0 and
    ''' reached through IndentHangingByType as well.
    ''' </summary>
    Public Property SpeakerIndentHanging() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent switch for the first speaker block. Like the other Use flags, it does not
    ''' clear SpeakerIndentRight when set to False.
    ''' </summary>
    Public Property SpeakerUseIndentRight() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent amount for the first speaker block. It is stored under the key IndentRight
    ''' in Speaker, which is a different entry from the General IndentRight behind the Integer
    ''' property of that name.
    ''' </summary>
    Public Property SpeakerIndentRight() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for inserting tabs before the speaker text. The count lives in SpeakerTabsBefore,
    ''' and both are reachable through the ByType pair for the Speaker case.
    ''' </summary>
    Public Property SpeakerUseTabsBefore() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count before the speaker text, 0 when absent, reached by TabsBeforeByType for
    ''' SCATRtfType.Speaker.
    ''' </summary>
    Public Property SpeakerTabsBefore() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for the symbol after the speaker text. The symbol itself is a separate string
    ''' key, so it is kept while this flag is off.
    ''' </summary>
    Public Property SpeakerUseSymbolFollowing() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The symbol string is read with False as the third argument, unlike the code strings.
    ''' SymbolFollowingByType returns this value for the Speaker case.
    ''' </summary>
    Public Property SpeakerSymbolFollowing() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bold switch for the first speaker block, one of the flags UseBoldByType routes for the
    ''' Speaker case.
    ''' </summary>
    Public Property SpeakerUseBold() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Underline switch for the first speaker block, reached by UseUnderlineByType as well.
    ''' </summary>
    Public Property SpeakerUseUnderline() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' New line switch for the first speaker block. UseNewLineAfterByType reads and writes it
    ''' for SCATRtfType.Speaker.
    ''' </summary>
    Public Property SpeakerUseNewLineAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after the speaker text. The count is kept in SpeakerTabsAfter under its
    ''' own key.
    ''' </summary>
    Public Property SpeakerUseTabsAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count after the speaker text, 0 when absent, reached through TabsAfterByType.
    ''' </summary>
    Public Property SpeakerTabsAfter() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after the speaker text, with the count kept separately in
    ''' SpeakerSpacesAfter.
    ''' </summary>
    Public Property SpeakerUseSpacesAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count after the speaker text, defaulting to 0 and reachable by SpacesAfterByType.
    ''' </summary>
    Public Property SpeakerSpacesAfter() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces before the speaker text. The ByType family has accessors for spaces
    ''' after but none for spaces before, so callers reach this one only by name.
    ''' </summary>
    Public Property SpeakerUseSpacesBefore() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count before the speaker text, 0 when absent, read by name only.
    ''' </summary>
    Public Property SpeakerSpacesBefore() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A counterpart of SpeakerUseIndent. UseIndentByType reads and writes it when Type
    ''' is SCATRtfType.QA, so the two blocks can be handled by one code path.
    ''' </summary>
    Public Property QAUseIndent() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseIndent"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseIndent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A indent amount, a Double defaulting to 0.0 and reached by IndentByType for the QA
    ''' case.
    ''' </summary>
    Public Property QAIndent() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "Indent"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "Indent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A hanging indent switch, kept apart from its amount so the amount is preserved
    ''' while the switch is off.
    ''' </summary>
    Public Property QAUseIndentHanging() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A hanging indent amount, 0.0 when absent, routed by IndentHangingByType.
    ''' </summary>
    Public Property QAIndentHanging() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A right indent switch. UseIndentRightByType reaches it for SCATRtfType.QA.
    ''' </summary>
    Public Property QAUseIndentRight() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A right indent amount, stored under IndentRight in the Q And A section and
    ''' separate from the General Integer IndentRight.
    ''' </summary>
    Public Property QAIndentRight() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs before Q And A text, paired with QATabsBefore and reachable through
    ''' UseTabsBeforeByType.
    ''' </summary>
    Public Property QAUseTabsBefore() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count before Q And A text, 0 when absent.
    ''' </summary>
    Public Property QATabsBefore() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces before Q And A text. Like its speaker equivalent, it has no ByType
    ''' accessor.
    ''' </summary>
    Public Property QAUseSpacesBefore() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count before Q And A text, read by name only and defaulting to 0.
    ''' </summary>
    Public Property QASpacesBefore() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property


    ''' <summary>
    ''' Q And A symbol switch, routed by UseSymbolFollowingByType for the QA case.
    ''' </summary>
    Public Property QAUseSymbolFollowing() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A symbol string, read and written with False as the third argument, and the value
    ''' SymbolFollowingByType returns for SCATRtfType.QA.
    ''' </summary>
    Public Property QASymbolFollowing() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Q And A bold switch, one of the two cases UseBoldByType handles.
    ''' </summary>
    Public Property QAUseBold() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A underline switch, reached through UseUnderlineByType as well as by name.
    ''' </summary>
    Public Property QAUseUnderline() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Q And A new line switch. It is a different key from UseNewLineBeforeQuestions in the
    ''' same section, so the two settings are independent.
    ''' </summary>
    Public Property QAUseNewLineAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after Q And A text, paired with QATabsAfter.
    ''' </summary>
    Public Property QAUseTabsAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count after Q And A text, 0 when absent, reached by TabsAfterByType.
    ''' </summary>
    Public Property QATabsAfter() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after Q And A text, with its count in QASpacesAfter.
    ''' </summary>
    Public Property QAUseSpacesAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count after Q And A text, defaulting to 0 and routed by SpacesAfterByType.
    ''' </summary>
    Public Property QASpacesAfter() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Q And A"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The custom blocks have no ByType routing: SCATRtfType has no custom member, so this and
    ''' the other Custom formatting properties are reached only by name.
    ''' </summary>
    Public Property CustomUseIndent() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseIndent"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseIndent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indent amount for the first custom block, a Double defaulting to 0.0, kept while
    ''' CustomUseIndent is off.
    ''' </summary>
    Public Property CustomIndent() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "Indent"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "Indent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent switch for the first custom block, stored apart from its amount.
    ''' </summary>
    Public Property CustomUseIndentHanging() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent amount for the first custom block, 0.0 when absent.
    ''' </summary>
    Public Property CustomIndentHanging() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent switch for the first custom block.
    ''' </summary>
    Public Property CustomUseIndentRight() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent amount for the first custom block, stored as IndentRight in the Custom
    ''' section.
    ''' </summary>
    Public Property CustomIndentRight() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs before text in the first custom block, paired with CustomTabsBefore.
    ''' </summary>
    Public Property CustomUseTabsBefore() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count before text in the first custom block, 0 when absent.
    ''' </summary>
    Public Property CustomTabsBefore() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces before text in the first custom block.
    ''' </summary>
    Public Property CustomUseSpacesBefore() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count before text in the first custom block, defaulting to 0.
    ''' </summary>
    Public Property CustomSpacesBefore() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol switch for the first custom block. The symbol string below is kept while this is
    ''' off.
    ''' </summary>
    Public Property CustomUseSymbolFollowing() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol string for the first custom block, read with the False flag like the speaker and
    ''' Q And A symbols.
    ''' </summary>
    Public Property CustomSymbolFollowing() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bold switch for the first custom block.
    ''' </summary>
    Public Property CustomUseBold() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Underline switch for the first custom block.
    ''' </summary>
    Public Property CustomUseUnderline() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' New line switch for the first custom block.
    ''' </summary>
    Public Property CustomUseNewLineAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after text in the first custom block, with the count in CustomTabsAfter.
    ''' </summary>
    Public Property CustomUseTabsAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count after text in the first custom block, 0 when absent.
    ''' </summary>
    Public Property CustomTabsAfter() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after text in the first custom block.
    ''' </summary>
    Public Property CustomUseSpacesAfter() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count after text in the first custom block, defaulting to 0.
    ''' </summary>
    Public Property CustomSpacesAfter() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The second custom block repeats the first block's key names under the Custom2 section. A
    ''' setting added to one block needs a matching property for each of the other two if the
    ''' blocks are to stay alike.
    ''' </summary>
    Public Property CustomUseIndent2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseIndent"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseIndent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indent amount for the second custom block, 0.0 when absent.
    ''' </summary>
    Public Property CustomIndent2() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "Indent"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "Indent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent switch for the second custom block.
    ''' </summary>
    Public Property CustomUseIndentHanging2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent amount for the second custom block, a Double read from Custom2.
    ''' </summary>
    Public Property CustomIndentHanging2() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent switch for the second custom block.
    ''' </summary>
    Public Property CustomUseIndentRight2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent amount for the second custom block.
    ''' </summary>
    Public Property CustomIndentRight2() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs before text in the second custom block.
    ''' </summary>
    Public Property CustomUseTabsBefore2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count before text in the second custom block, 0 when absent.
    ''' </summary>
    Public Property CustomTabsBefore2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces before text in the second custom block.
    ''' </summary>
    Public Property CustomUseSpacesBefore2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count before text in the second custom block.
    ''' </summary>
    Public Property CustomSpacesBefore2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol switch for the second custom block, separate from the symbol string.
    ''' </summary>
    Public Property CustomUseSymbolFollowing2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol string for the second custom block, read with the False flag.
    ''' </summary>
    Public Property CustomSymbolFollowing2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bold switch for the second custom block.
    ''' </summary>
    Public Property CustomUseBold2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Underline switch for the second custom block.
    ''' </summary>
    Public Property CustomUseUnderline2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' New line switch for the second custom block.
    ''' </summary>
    Public Property CustomUseNewLineAfter2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after text in the second custom block.
    ''' </summary>
    Public Property CustomUseTabsAfter2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count after text in the second custom block, 0 when absent.
    ''' </summary>
    Public Property CustomTabsAfter2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after text in the second custom block.
    ''' </summary>
    Public Property CustomUseSpacesAfter2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count after text in the second custom block.
    ''' </summary>
    Public Property CustomSpacesAfter2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom2"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The third custom block uses the same key names again, in the Custom3 section. It is
    ''' reached only by name, like the other two custom blocks.
    ''' </summary>
    Public Property CustomUseIndent3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseIndent"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseIndent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indent amount for the third custom block, 0.0 when absent.
    ''' </summary>
    Public Property CustomIndent3() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "Indent"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "Indent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent switch for the third custom block.
    ''' </summary>
    Public Property CustomUseIndentHanging3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent amount for the third custom block.
    ''' </summary>
    Public Property CustomIndentHanging3() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent switch for the third custom block.
    ''' </summary>
    Public Property CustomUseIndentRight3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent amount for the third custom block, a Double in Custom3.
    ''' </summary>
    Public Property CustomIndentRight3() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs before text in the third custom block.
    ''' </summary>
    Public Property CustomUseTabsBefore3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count before text in the third custom block, 0 when absent.
    ''' </summary>
    Public Property CustomTabsBefore3() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces before text in the third custom block.
    ''' </summary>
    Public Property CustomUseSpacesBefore3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count before text in the third custom block.
    ''' </summary>
    Public Property CustomSpacesBefore3() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol switch for the third custom block.
    ''' </summary>
    Public Property CustomUseSymbolFollowing3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol string for the third custom block, read and written with the False flag.
    ''' </summary>
    Public Property CustomSymbolFollowing3() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bold switch for the third custom block.
    ''' </summary>
    Public Property CustomUseBold3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Underline switch for the third custom block.
    ''' </summary>
    Public Property CustomUseUnderline3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' New line switch for the third custom block.
    ''' </summary>
    Public Property CustomUseNewLineAfter3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after text in the third custom block.
    ''' </summary>
    Public Property CustomUseTabsAfter3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count after text in the third custom block, 0 when absent.
    ''' </summary>
    Public Property CustomTabsAfter3() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after text in the third custom block.
    ''' </summary>
    Public Property CustomUseSpacesAfter3() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count after text in the third custom block, the last of the Custom3 formatting
    ''' keys.
    ''' </summary>
    Public Property CustomSpacesAfter3() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Custom3"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The Speaker2 block mirrors the Speaker block key for key, but SCATRtfType has no member
    ''' for it. The ByType accessors therefore reach only the first speaker block, and these
    ''' properties are used by name.
    ''' </summary>
    Public Property SpeakerUseIndent2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseIndent"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseIndent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indent amount for the second speaker block, 0.0 when absent.
    ''' </summary>
    Public Property SpeakerIndent2() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "Indent"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "Indent"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent switch for the second speaker block.
    ''' </summary>
    Public Property SpeakerUseIndentHanging2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseIndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent amount for the second speaker block.
    ''' </summary>
    Public Property SpeakerIndentHanging2() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent switch for the second speaker block.
    ''' </summary>
    Public Property SpeakerUseIndentRight2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseIndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Right indent amount for the second speaker block, stored as IndentRight in Speaker2.
    ''' </summary>
    Public Property SpeakerIndentRight2() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(dVal, 0.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs before text in the second speaker block.
    ''' </summary>
    Public Property SpeakerUseTabsBefore2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseTabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count before text in the second speaker block, 0 when absent.
    ''' </summary>
    Public Property SpeakerTabsBefore2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "TabsBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces before text in the second speaker block.
    ''' </summary>
    Public Property SpeakerUseSpacesBefore2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseSpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count before text in the second speaker block.
    ''' </summary>
    Public Property SpeakerSpacesBefore2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "SpacesBefore"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol switch for the second speaker block.
    ''' </summary>
    Public Property SpeakerUseSymbolFollowing2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseSymbolFollowing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Symbol string for the second speaker block, read with the False flag like
    ''' SpeakerSymbolFollowing.
    ''' </summary>
    Public Property SpeakerSymbolFollowing2() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "SymbolFollowing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Bold switch for the second speaker block.
    ''' </summary>
    Public Property SpeakerUseBold2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Underline switch for the second speaker block.
    ''' </summary>
    Public Property SpeakerUseUnderline2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' New line switch for the second speaker block.
    ''' </summary>
    Public Property SpeakerUseNewLineAfter2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseNewLineAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after text in the second speaker block.
    ''' </summary>
    Public Property SpeakerUseTabsAfter2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseTabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Tab count after text in the second speaker block, 0 when absent.
    ''' </summary>
    Public Property SpeakerTabsAfter2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "TabsAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after text in the second speaker block.
    ''' </summary>
    Public Property SpeakerUseSpacesAfter2() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "UseSpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Space count after text in the second speaker block, the last Speaker2 formatting key.
    ''' </summary>
    Public Property SpeakerSpacesAfter2() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Speaker2"
            Me.mIni.Key = "SpacesAfter"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Chooses which block the ByType properties read and write. Only Speaker and QA exist, so
    ''' Speaker2 and the three custom blocks can be reached only through their named properties.
    ''' </summary>
    Public Enum SCATRtfType
        Speaker
        QA
    End Enum

    ''' <summary>
    ''' Get and Set dispatch on Type to SpeakerUseIndent or QAUseIndent. A Type value outside
    ''' the two members matches no case, so the getter ends without a Return, which in VB gives
    ''' False, and the setter stores nothing.
    ''' </summary>
    Public Property UseIndentByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseIndent
                Case SCATRtfType.QA
                    Return Me.QAUseIndent
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseIndent = Value
                Case SCATRtfType.QA
                    Me.QAUseIndent = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Routes to SpeakerIndent or QAIndent. For a value outside the enum, the getter's implicit
    ''' result is 0.0 and the setter writes no key.
    ''' </summary>
    Public Property IndentByType(ByVal Type As SCATRtfType) As Double
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerIndent
                Case SCATRtfType.QA
                    Return Me.QAIndent
            End Select
        End Get
        Set(ByVal Value As Double)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerIndent = Value
                Case SCATRtfType.QA
                    Me.QAIndent = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Routes the hanging indent switch to the Speaker or Q And A section. The two sides of the
    ''' property are separate Select blocks, so a new enum member has to be added to both.
    ''' </summary>
    Public Property UseIndentHangingByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseIndentHanging
                Case SCATRtfType.QA
                    Return Me.QAUseIndentHanging
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseIndentHanging = Value
                Case SCATRtfType.QA
                    Me.QAUseIndentHanging = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Hanging indent amount by block; an unmatched Type gives 0.0 on read.
    ''' </summary>
    Public Property IndentHangingByType(ByVal Type As SCATRtfType) As Double
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerIndentHanging
                Case SCATRtfType.QA
                    Return Me.QAIndentHanging
            End Select
        End Get
        Set(ByVal Value As Double)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerIndentHanging = Value
                Case SCATRtfType.QA
                    Me.QAIndentHanging = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Right indent switch by block, dispatching to SpeakerUseIndentRight or QAUseIndentRight.
    ''' </summary>
    Public Property UseIndentRightByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseIndentRight
                Case SCATRtfType.QA
                    Return Me.QAUseIndentRight
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseIndentRight = Value
                Case SCATRtfType.QA
                    Me.QAUseIndentRight = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Right indent amount by block, returning SpeakerIndentRight or QAIndentRight.
    ''' </summary>
    Public Property IndentRightByType(ByVal Type As SCATRtfType) As Double
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerIndentRight
                Case SCATRtfType.QA
                    Return Me.QAIndentRight
            End Select
        End Get
        Set(ByVal Value As Double)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerIndentRight = Value
                Case SCATRtfType.QA
                    Me.QAIndentRight = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs before, by block. There is no ByType accessor for spaces before, so
    ''' callers use the named properties for that setting.
    ''' </summary>
    Public Property UseTabsBeforeByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseTabsBefore
                Case SCATRtfType.QA
                    Return Me.QAUseTabsBefore
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseTabsBefore = Value
                Case SCATRtfType.QA
                    Me.QAUseTabsBefore = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Tab count before, by block; an unmatched Type yields 0 on read.
    ''' </summary>
    Public Property TabsBeforeByType(ByVal Type As SCATRtfType) As Integer
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerTabsBefore
                Case SCATRtfType.QA
                    Return Me.QATabsBefore
            End Select
        End Get
        Set(ByVal Value As Integer)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerTabsBefore = Value
                Case SCATRtfType.QA
                    Me.QATabsBefore = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Symbol switch by block, dispatching to the Speaker or Q And A flag.
    ''' </summary>
    Public Property UseSymbolFollowingByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseSymbolFollowing
                Case SCATRtfType.QA
                    Return Me.QAUseSymbolFollowing
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseSymbolFollowing = Value
                Case SCATRtfType.QA
                    Me.QAUseSymbolFollowing = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Symbol string by block. For Speaker, the returned value is SpeakerSymbolFollowing, and
    ''' for QA it is QASymbolFollowing.
    ''' </summary>
    Public Property SymbolFollowingByType(ByVal Type As SCATRtfType) As String
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerSymbolFollowing
                Case SCATRtfType.QA
                    Return Me.QASymbolFollowing
            End Select
            ' Because of this explicit Return, an unmatched Type gives an empty string; a
            ' String property that ended without a Return would give Nothing instead.
            Return ""
        End Get
        Set(ByVal Value As String)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerSymbolFollowing = Value
                Case SCATRtfType.QA
                    Me.QASymbolFollowing = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Bold switch by block, returning SpeakerUseBold or QAUseBold.
    ''' </summary>
    Public Property UseBoldByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseBold
                Case SCATRtfType.QA
                    Return Me.QAUseBold
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseBold = Value
                Case SCATRtfType.QA
                    Me.QAUseBold = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Underline switch by block.
    ''' </summary>
    Public Property UseUnderlineByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseUnderline
                Case SCATRtfType.QA
                    Return Me.QAUseUnderline
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseUnderline = Value
                Case SCATRtfType.QA
                    Me.QAUseUnderline = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' New line switch by block. It does not cover QANewLineBeforeQ, which is read only by
    ''' name.
    ''' </summary>
    Public Property UseNewLineAfterByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseNewLineAfter
                Case SCATRtfType.QA
                    Return Me.QAUseNewLineAfter
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseNewLineAfter = Value
                Case SCATRtfType.QA
                    Me.QAUseNewLineAfter = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Switch for tabs after, by block.
    ''' </summary>
    Public Property UseTabsAfterByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseTabsAfter
                Case SCATRtfType.QA
                    Return Me.QAUseTabsAfter
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseTabsAfter = Value
                Case SCATRtfType.QA
                    Me.QAUseTabsAfter = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Tab count after, by block; an unmatched Type yields 0.
    ''' </summary>
    Public Property TabsAfterByType(ByVal Type As SCATRtfType) As Integer
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerTabsAfter
                Case SCATRtfType.QA
                    Return Me.QATabsAfter
            End Select
        End Get
        Set(ByVal Value As Integer)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerTabsAfter = Value
                Case SCATRtfType.QA
                    Me.QATabsAfter = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Switch for spaces after, by block.
    ''' </summary>
    Public Property UseSpacesAfterByType(ByVal Type As SCATRtfType) As Boolean
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerUseSpacesAfter
                Case SCATRtfType.QA
                    Return Me.QAUseSpacesAfter
            End Select
        End Get
        Set(ByVal Value As Boolean)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerUseSpacesAfter = Value
                Case SCATRtfType.QA
                    Me.QAUseSpacesAfter = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Space count after, by block, dispatching to SpeakerSpacesAfter or QASpacesAfter.
    ''' </summary>
    Public Property SpacesAfterByType(ByVal Type As SCATRtfType) As Integer
        Get
            Select Case Type
                Case SCATRtfType.Speaker
                    Return Me.SpeakerSpacesAfter
                Case SCATRtfType.QA
                    Return Me.QASpacesAfter
            End Select
        End Get
        Set(ByVal Value As Integer)
            Select Case Type
                Case SCATRtfType.Speaker
                    Me.SpeakerSpacesAfter = Value
                Case SCATRtfType.QA
                    Me.QASpacesAfter = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Path stored in General. TotalSize includes its file size, and SetLayout hides its
    ''' column.
    ''' </summary>
    Public Property DisplaySetFile() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "DisplaySetFile"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "DisplaySetFile"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Second path in General that TotalSize counts. Like DisplaySetFile, it is read and
    ''' written with the False flag.
    ''' </summary>
    Public Property PrintSetFile() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "PrintSetFile"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PrintSetFile"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Presentation font switch. The name, size and style flags below keep their values whether
    ''' this is on or off.
    ''' </summary>
    Public Property UsePresentFont() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "UsePresentFont"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "UsePresentFont"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' GetPresentFont builds its Font from this name together with PresentFontSize.
    ''' </summary>
    Public Property PresentFontName() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentFontName"
            'Mod for TS3-55 Set the default font name to Courier New to insure a monospace font
            Me.mIni.GetValue(sVal, "Courier New", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentFontName"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Stored flag only. GetPresentFont passes FontStyle.Regular and does not apply it.
    ''' </summary>
    Public Property PresentBold() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentBold"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentBold"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Italic flag, also not applied by GetPresentFont, which ignores the style flags.
    ''' </summary>
    Public Property PresentItalics() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentItalics"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentItalics"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Underline flag for the presentation font, stored in General beside the other Present
    ''' keys.
    ''' </summary>
    Public Property PresentUnderline() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentUnderline"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentUnderline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' All-caps flag for the presentation text, defaulting to False.
    ''' </summary>
    Public Property PresentAllCaps() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentAllCaps"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentAllCaps"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 10 when absent. GetPresentFont converts it with CSng and uses it as a point
    ''' size, so a stored 0 or negative value makes the Font constructor throw and
    ''' GetPresentFont return Nothing.
    ''' </summary>
    Public Property PresentFontSize() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentFontSize"
            Me.mIni.GetValue(iVal, 10)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentFontSize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    'Changed default behavior to 480 for RTF. This breaks text file layouts but since they are deprecated 10/6/10
    Public Property PresentLineSpacing() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentLineSpacing"
            Me.mIni.GetValue(iVal, 480)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentLineSpacing"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The key is stored as "Word Processor", with a space, while the property and its grid
    ''' column are named WordProcessor. Searching the style file for the property name will not
    ''' find the entry.
    ''' </summary>
    Public Property WordProcessor() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "Word Processor"
            Me.mIni.GetValue(sVal, "Word", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "Word Processor"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Switch stored in General that decides nothing within this class; its column is hidden by
    ''' SetLayout.
    ''' </summary>
    Public Property PresentUseCustomLineSpacingSize() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentUseCustomLineSpacingSize"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentUseCustomLineSpacingSize"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Its getter defaults to the literal string "Unused" rather than to an empty string, so
    ''' callers see that text when the key is absent.
    ''' </summary>
    Public Property PresentCharacterSpacing() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentCharacterSpacing"
            Me.mIni.GetValue(sVal, "Unused", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "PresentCharacterSpacing"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Captioning flag kept in General rather than in the Captioning section used by the feed
    ''' governor settings.
    ''' </summary>
    Public Property CaptioningAddsNewLineAfterSentence() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "CaptioningAddsNewLineAfterSentence"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "CaptioningAddsNewLineAfterSentence"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General flag, default False, hidden from the grid.
    ''' </summary>
    Public Property AddCommasToNumbers() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "AddCommasToNumbers"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "AddCommasToNumbers"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General flag, default False, and one of the columns SetLayout hides.
    ''' </summary>
    Public Property LowerDotOrg() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "LowerDotOrg"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "LowerDotOrg"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike most flags here, this one defaults to True, so a style file without the key
    ''' behaves as if it were switched on.
    ''' </summary>
    Public Property MarkersAddPunctuation() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "MarkersAddPunctuation"
            Me.mIni.GetValue(bVal, True)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "MarkersAddPunctuation"
            Me.mIni.SetValue(value)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Replaces whatever oStyles held with one new Style for each file that
    ''' Sharp.FileUtils.GetFileList reports under gProduct.PathStyle for "style". When the
    ''' listing returns False, oStyles is left as Nothing rather than an empty array, so callers
    ''' must test for Nothing before reading its length.
    ''' </summary>
    Public Shared Sub Gather(ByRef oStyles() As Style)
        Try
            Dim sFiles() As String = Nothing
            Dim iCount As Integer
            Dim i As Integer
            ' Clearing first means a failed listing or an early exception leaves no styles
            ' from a previous call in the caller's variable.
            oStyles = Nothing
            ' The return value of the listing call decides whether the list is built at all;
            ' on True, sFiles is read up to its upper bound.
            If Sharp.FileUtils.GetFileList(gProduct.PathStyle, "style", sFiles, 0) Then
                For i = 0 To sFiles.GetUpperBound(0)
                    ' The array grows by one element per file with its contents kept, so three
                    ' files give sizes 1, 2 and 3. If a Style constructor throws, the slot
                    ' just added stays Nothing and the loop stops there.
                    ReDim Preserve oStyles(iCount)
                    oStyles(iCount) = New Style(sFiles(i))
                    iCount += 1
                Next
            End If
        Catch exExc As Exception
            ' Exceptions are logged and not rethrown, so the caller gets whatever oStyles held
            ' at that point.
            gLogger.WriteException(exExc, "Style", "Gather")
        End Try
    End Sub

    ''' <summary>
    ''' Runs from a grid's InitializeLayout event and hides nearly every column of the top band,
    ''' leaving Title and, when fShowSize is True, TotalSize as the columns this method shows.
    ''' The keys are property names, so renaming a property requires renaming its key here, and
    ''' a new property needs its own line if it is to be hidden like the rest.
    ''' </summary>
    Public Shared Sub SetLayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs, Optional ByVal fShowSize As Boolean = False)
        Try
            ' ExtendLastColumn stretches the last visible column to fill the width of the
            ' grid.
            e.Layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn
            ' Only Bands(0) is set up, so any child band keeps its default layout.
            With e.Layout.Bands(0)
                .Columns("ForceAsciiEncoding").Hidden = True
                .Columns("Encoder3ComPort").Hidden = True
                .Columns("Encoder1IPAddress").Hidden = True
                .Columns("Encoder2IPAddress").Hidden = True
                .Columns("Encoder1Port").Hidden = True
                .Columns("Encoder2Port").Hidden = True
                .Columns("Encoder1UserName").Hidden = True
                .Columns("Encoder2UserName").Hidden = True
                .Columns("Encoder1Password").Hidden = True
                .Columns("Encoder2Password").Hidden = True
                .Columns("MultipleEncoderOutput").Hidden = True
                .Columns("IncludeInsertStripsTrailingNewline").Hidden = True
                .Columns("OpenMic").Hidden = True
                .Columns("HardDisconnect").Hidden = True
                .Columns("LowerDotOrg").Hidden = True
                .Columns("UseTimeStamps").Hidden = True
                ' Title is the main visible column. Its fixed width is applied before the
                ' caption is changed.
                .Columns("Title").Width = 500
                ' The caption is built at run time from gOptions.StyleIsCalled(), so the
                ' header follows that option rather than a fixed word.
                .Columns("Title").Header.Caption = gOptions.StyleIsCalled() & " Title"
                .Columns("SendIntervalSeconds").Hidden = True
                .Columns("UseFeedGovernor").Hidden = True
                .Columns("AverageCharsPerSend").Hidden = True
                .Columns("UseDictationCursor").Hidden = True
                .Columns("TildaMovesDictationCursor").Hidden = True
                .Columns("QANewLineBeforeQ").Hidden = True
                .Columns("MarkersAddPunctuation").Hidden = True
                .Columns("TimeStampsAreTimeOfDay").Hidden = True
                .Columns("TimeStampsAre24Hour").Hidden = True
                .Columns("CapAllWithExceptions").Hidden = True
                .Columns("CaptioningAddsNewLineAfterSentence").Hidden = True
                .Columns("DisplaySetFile").Hidden = True
                .Columns("PrintSetFile").Hidden = True
                .Columns("SpeakerConfigName1").Hidden = True
                .Columns("SpeakerConfigName2").Hidden = True
                ' Some keys, such as Modified, Created, Size, NameWithExtension, NameOnly and
                ' File, are not properties of this class. A lookup for any key that the grid
                ' lacks is caught below, and the lines after it are skipped.
                .Columns("Modified").Hidden = True
                .Columns("ConnectionMethodSender").Hidden = True
                .Columns("ConnectionMethodReceiver").Hidden = True
                .Columns("UseSpeaker2Configuration").Hidden = True
                .Columns("Viewer").Hidden = True
                .Columns("CommPortSender").Hidden = True
                .Columns("CommPortReceiver").Hidden = True
                .Columns("LineSpeedSender").Hidden = True
                .Columns("ParitySender").Hidden = True
                .Columns("DataBitSender").Hidden = True
                .Columns("StopBitSender").Hidden = True
                .Columns("HandShakingSender").Hidden = True
                .Columns("LineSpeedReceiver").Hidden = True
                .Columns("ParityReceiver").Hidden = True
                .Columns("DataBitReceiver").Hidden = True
                .Columns("StopBitReceiver").Hidden = True
                .Columns("HandShakingReceiver").Hidden = True
                .Columns("DataService").Hidden = True
                .Columns("CharactersPerLine").Hidden = True
                .Columns("DisplayRow").Hidden = True
                .Columns("RollupRows").Hidden = True
                .Columns("Password").Hidden = True
                .Columns("UserName").Hidden = True
                .Columns("RealtimeHasUserPass").Hidden = True
                .Columns("RealtimeFile").Hidden = True
                .Columns("PhoneNumber").Hidden = True
                .Columns("AddCommasToNumbers").Hidden = True
                .Columns("Created").Hidden = True
                .Columns("Cert").Hidden = True
                .Columns("Cover").Hidden = True
                .Columns("Layout").Hidden = True
                .Columns("CustomCharacterCount").Hidden = True
                .Columns("CustomText").Hidden = True
                .Columns("CustomCodeStart").Hidden = True
                .Columns("CustomCodeStop").Hidden = True
                .Columns("CustomText2").Hidden = True
                .Columns("CustomCodeStart2").Hidden = True
                .Columns("CustomCodeStop2").Hidden = True
                .Columns("CustomText3").Hidden = True
                .Columns("CustomCodeStart3").Hidden = True
                .Columns("CustomCodeStop3").Hidden = True
                .Columns("SpeakerCodeStart").Hidden = True
                .Columns("SpeakerCharacterCount").Hidden = True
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
                .Columns("SpeakerCapitalize").Hidden = True
                .Columns("SpeakerCapitalize2").Hidden = True
                .Columns("QACharacterCount").Hidden = True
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
                .Columns("QACapitalize").Hidden = True
                .Columns("CustomUseIndent").Hidden = True
                .Columns("CustomIndent").Hidden = True
                .Columns("CustomUseIndentHanging").Hidden = True
                .Columns("CustomIndentHanging").Hidden = True
                .Columns("CustomUseIndentRight").Hidden = True
                .Columns("CustomIndentRight").Hidden = True
                .Columns("CustomUseTabsBefore").Hidden = True
                .Columns("CustomTabsBefore").Hidden = True
                .Columns("CustomUseSpacesBefore").Hidden = True
                .Columns("CustomSpacesBefore").Hidden = True
                .Columns("CustomUseSymbolFollowing").Hidden = True
                .Columns("CustomSymbolFollowing").Hidden = True
                .Columns("CustomUseBold").Hidden = True
                .Columns("CustomUseUnderline").Hidden = True
                .Columns("CustomUseNewLineAfter").Hidden = True
                .Columns("CustomUseTabsAfter").Hidden = True
                .Columns("CustomTabsAfter").Hidden = True
                .Columns("CustomUseSpacesAfter").Hidden = True
                .Columns("CustomSpacesAfter").Hidden = True
                .Columns("CustomCapitalize").Hidden = True
                .Columns("CustomCharacterCount2").Hidden = True
                .Columns("CustomUseIndent2").Hidden = True
                .Columns("CustomIndent2").Hidden = True
                .Columns("CustomUseIndentHanging2").Hidden = True
                .Columns("CustomIndentHanging2").Hidden = True
                .Columns("CustomUseIndentRight2").Hidden = True
                .Columns("CustomIndentRight2").Hidden = True
                .Columns("CustomUseTabsBefore2").Hidden = True
                .Columns("CustomTabsBefore2").Hidden = True
                .Columns("CustomUseSpacesBefore2").Hidden = True
                .Columns("CustomSpacesBefore2").Hidden = True
                .Columns("CustomUseSymbolFollowing2").Hidden = True
                .Columns("CustomSymbolFollowing2").Hidden = True
                .Columns("CustomUseBold2").Hidden = True
                .Columns("CustomUseUnderline2").Hidden = True
                .Columns("CustomUseNewLineAfter2").Hidden = True
                .Columns("CustomUseTabsAfter2").Hidden = True
                .Columns("CustomTabsAfter2").Hidden = True
                .Columns("CustomUseSpacesAfter2").Hidden = True
                .Columns("CustomSpacesAfter2").Hidden = True
                .Columns("CustomCapitalize2").Hidden = True
                .Columns("CustomCharacterCount3").Hidden = True
                .Columns("CustomUseIndent3").Hidden = True
                .Columns("CustomIndent3").Hidden = True
                .Columns("CustomUseIndentHanging3").Hidden = True
                .Columns("CustomIndentHanging3").Hidden = True
                .Columns("CustomUseIndentRight3").Hidden = True
                .Columns("CustomIndentRight3").Hidden = True
                .Columns("CustomUseTabsBefore3").Hidden = True
                .Columns("CustomTabsBefore3").Hidden = True
                .Columns("CustomUseSpacesBefore3").Hidden = True
                .Columns("CustomSpacesBefore3").Hidden = True
                .Columns("CustomUseSymbolFollowing3").Hidden = True
                .Columns("CustomSymbolFollowing3").Hidden = True
                .Columns("CustomUseBold3").Hidden = True
                .Columns("CustomUseUnderline3").Hidden = True
                .Columns("CustomUseNewLineAfter3").Hidden = True
                .Columns("CustomUseTabsAfter3").Hidden = True
                .Columns("CustomTabsAfter3").Hidden = True
                .Columns("CustomUseSpacesAfter3").Hidden = True
                .Columns("CustomSpacesAfter3").Hidden = True
                .Columns("CustomCapitalize3").Hidden = True
                .Columns("ReplacementFieldCount").Hidden = True
                .Columns("NameWithExtension").Hidden = True
                .Columns("NameOnly").Hidden = True
                .Columns("Size").Hidden = True
                ' The one column whose visibility depends on the argument: with fShowSize
                ' False it is hidden like the rest, and with True it shows the TotalSize
                ' result.
                .Columns("TotalSize").Hidden = Not fShowSize
                .Columns("File").Hidden = True
                .Columns("UsePresentFont").Hidden = True
                .Columns("PresentFontName").Hidden = True
                .Columns("PresentUseCustomLineSpacingSize").Hidden = True
                .Columns("PresentFontSize").Hidden = True
                .Columns("PresentItalics").Hidden = True
                .Columns("PresentBold").Hidden = True
                .Columns("PresentAllCaps").Hidden = True
                .Columns("PresentUnderline").Hidden = True
                .Columns("PresentCharacterSpacing").Hidden = True
                .Columns("PresentLineSpacing").Hidden = True
                .Columns("IndentLeft").Hidden = True
                .Columns("IndentRight").Hidden = True
                .Columns("IndentHanging").Hidden = True
                .Columns("WordProcessor").Hidden = True
                .Columns("OtherWordProcessor").Hidden = True
                .Columns("AttachmentCount").Hidden = True
                .Columns("BlockBadWords").Hidden = True
                .Columns("SpeakerCharacterCount2").Hidden = True
                .Columns("SpeakerCodeStart2").Hidden = True
                .Columns("SpeakerCodeStop2").Hidden = True
                .Columns("SpeakerUseIndent2").Hidden = True
                .Columns("SpeakerIndent2").Hidden = True
                .Columns("SpeakerUseIndentHanging2").Hidden = True
                .Columns("SpeakerIndentHanging2").Hidden = True
                .Columns("SpeakerUseIndentRight2").Hidden = True
                .Columns("SpeakerIndentRight2").Hidden = True
                .Columns("SpeakerUseTabsBefore2").Hidden = True
                .Columns("SpeakerTabsBefore2").Hidden = True
                .Columns("SpeakerUseSpacesBefore2").Hidden = True
                .Columns("SpeakerSpacesBefore2").Hidden = True
                .Columns("SpeakerUseSymbolFollowing2").Hidden = True
                .Columns("SpeakerSymbolFollowing2").Hidden = True
                .Columns("SpeakerUseBold2").Hidden = True
                .Columns("SpeakerUseUnderline2").Hidden = True
                .Columns("SpeakerUseNewLineAfter2").Hidden = True
                .Columns("SpeakerUseTabsAfter2").Hidden = True
                .Columns("SpeakerTabsAfter2").Hidden = True
                .Columns("SpeakerUseSpacesAfter2").Hidden = True
                .Columns("SpeakerSpacesAfter2").Hidden = True
            End With
        Catch exExc As Exception
            ' Any exception is logged and swallowed, so a failed lookup partway through leaves
            ' every later column with its earlier setting.
            gLogger.WriteException(exExc, "Style", "SetLayout")
        End Try
    End Sub

    ''' <summary>
    ''' Free-text word processor entry in General, empty when absent, kept separate from the
    ''' WordProcessor key.
    ''' </summary>
    Public Property OtherWordProcessor() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "OtherWordProcessor"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "OtherWordProcessor"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' General left indent as an Integer, 0 when absent. It has no Use flag and is unrelated to
    ''' the Double indents of the speaker, Q And A and custom blocks.
    ''' </summary>
    Public Property IndentLeft() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "General"
            Me.mIni.Key = "IndentLeft"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "General"
            Me.mIni.Key = "IndentLeft"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General right indent. The class has a property of the same name as a key inside each
    ''' block section, but this one reads General and is an Integer.
    ''' </summary>
    Public Property IndentRight() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "General"
            Me.mIni.Key = "IndentRight"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "General"
            Me.mIni.Key = "IndentRight"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General hanging indent, an Integer defaulting to 0.
    ''' </summary>
    Public Property IndentHanging() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "General"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "General"
            Me.mIni.Key = "IndentHanging"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indexed name stored as ListName followed by the number in General.
    ''' </summary>
    Public Property ListName(ByVal iNumber As Integer) As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "ListName" & iNumber.ToString
            ' The default is built from the index, so ListName(2) returns "Page 2" when no
            ' ListName2 key exists.
            Me.mIni.GetValue(sVal, "Page " & iNumber.ToString, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "ListName" & iNumber.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property


    ''' <summary>
    ''' Loads every other saved style and collects the titles of those that share a non-empty
    ''' Cert, Cover or Layout with this one, comparing each include only with the same include
    ''' of the other style and ignoring case. For example, if this Cover is "a.rtf" and styles
    ''' titled Hearing and Trial both use "A.RTF" as their Cover, sFoundStyles becomes "Hearing,
    ''' Trial" and the function returns True.
    ''' </summary>
    Public Function FindIncludesInOtherStyles(ByRef sFoundStyles As String) As Boolean
        Try
            Dim sFiles() As String = Nothing
            Dim tmpStyle As Style
            ' Cleared before the scan, so the result never carries titles from an earlier
            ' call.
            sFoundStyles = ""
            ' Uses the same listing call as Gather, so the set of styles checked matches the
            ' set Gather would build.
            If Sharp.FileUtils.GetFileList(gProduct.PathStyle, "style", sFiles, 0) Then
                For i As Integer = 0 To sFiles.GetUpperBound(0)
                    ' Skips this style by comparing file strings after upper-casing. The check
                    ' works only when msFile has the same form as the entries the listing
                    ' returns.
                    If Me.msFile.ToUpper <> sFiles(i).ToUpper Then
                        tmpStyle = New Style(sFiles(i))
                        ' The Length check is on the other style's value, so an empty include
                        ' on that side never counts as a match, even when this style's include
                        ' is empty too.
                        If (tmpStyle.Cert.Length > 0 AndAlso tmpStyle.Cert.ToUpper = Me.Cert.ToUpper) OrElse _
                           (tmpStyle.Cover.Length > 0 AndAlso tmpStyle.Cover.ToUpper = Me.Cover.ToUpper) OrElse _
                           (tmpStyle.Layout.Length > 0 AndAlso tmpStyle.Layout.ToUpper = Me.Layout.ToUpper) Then
                            ' The separator is added before every title except the first,
                            ' which gives "A, B, C" with no leading or trailing comma.
                            If sFoundStyles.Length > 0 Then
                                sFoundStyles &= ", "
                            End If
                            sFoundStyles = sFoundStyles & tmpStyle.Title
                        End If
                    End If
                Next
            End If
            ' The result depends only on whether any title was appended, so a matching style
            ' whose Title is empty would not make it True.
            Return sFoundStyles.Length > 0
        Catch exExc As Exception
            ' On an exception, the error is logged and False is returned, but sFoundStyles
            ' keeps the titles gathered before the failure.
            gLogger.WriteException(exExc, "Style", "FindIncludesInOtherStyles")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Number of attachment entries in use. AddAttachment and RemoveAttachment keep it in step
    ''' with the Attachment keys, and TotalSize loops up to it.
    ''' </summary>
    Public Property AttachmentCount() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "General"
            Me.mIni.Key = "AttachmentCount"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "General"
            Me.mIni.Key = "AttachmentCount"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' The index is appended to the key, so index 0 is Attachment0. Reads return the stored
    ''' text unchanged.
    ''' </summary>
    Public Property Attachment(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "General"
            Me.mIni.Key = "Attachment" & iIndex.ToString
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "General"
            Me.mIni.Key = "Attachment" & iIndex.ToString
            ' Paths are stored upper-cased, so a later read returns "C:\DOCS\A.RTF" for a path
            ' written in mixed case. Comparisons against attachment values should therefore
            ' ignore case.
            Me.mIni.SetValue(value.ToUpper, False)
        End Set
    End Property
    ''' <summary>
    ''' Appends sFile after the existing entries and then raises the count. There is no check
    ''' for duplicates, so adding the same file twice gives two entries.
    ''' </summary>
    Public Sub AddAttachment(ByVal sFile As String)
        Try
            ' The write happens first, at the index equal to the current count: with a count
            ' of 2 it writes Attachment2. If the write throws, the count is left unchanged.
            Me.Attachment(Me.AttachmentCount) = sFile
            ' Raising the count afterwards makes the new entry visible to TotalSize and to
            ' callers that loop up to AttachmentCount.
            Me.AttachmentCount = Me.AttachmentCount + 1
        Catch exExc As Exception
            gLogger.WriteException(exExc, "Style", "AddAttachment")
        End Try

    End Sub

    ''' <summary>
    ''' Removes the entry at iIndex by shifting the later ones down one place and lowering the
    ''' count. Order is preserved.
    ''' </summary>
    Public Sub RemoveAttachment(ByVal iIndex As Integer)
        Try
            Dim i As Integer
            ' Indexes equal to or above the count return without any change.
            If Me.AttachmentCount <= iIndex Then Exit Sub
            ' With a count of 4 and iIndex 1, Attachment1 takes Attachment2 and Attachment2
            ' takes Attachment3. Removing the last entry runs no iterations.
            For i = iIndex To Me.AttachmentCount - 2
                Me.Attachment(i) = Me.Attachment(i + 1)
            Next
            ' The old last key stays in the file but falls outside the count, and the next
            ' AddAttachment overwrites it.
            Me.AttachmentCount = Me.AttachmentCount - 1
        Catch exExc As Exception
            gLogger.WriteException(exExc, "Stlye", "RemoveAttachment")
        End Try

    End Sub

    ''' <summary>
    ''' Sender connection method in the Feed section. Both the seed and the default are
    ''' "Serial", so the getter returns that text when the key is absent.
    ''' </summary>
    Public Property ConnectionMethodSender() As String

        Get
            Dim sVal As String = "Serial"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ConnectionMethodSender"
            Me.mIni.GetValue(sVal, "Serial", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ConnectionMethodSender"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Receiver connection method, with the same "Serial" default as the sender and stored
    ''' under its own key.
    ''' </summary>
    Public Property ConnectionMethodReceiver() As String

        Get
            Dim sVal As String = "Serial"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ConnectionMethodReceiver"
            Me.mIni.GetValue(sVal, "Serial", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ConnectionMethodReceiver"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Feed viewer name. Both the local seed and the GetValue default are the same literal
    ''' string.
    ''' </summary>
    Public Property Viewer() As String
        Get
            Dim sVal As String = "SpeechCAT"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "Viewer"
            Me.mIni.GetValue(sVal, "SpeechCAT", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "Viewer"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Sender port number, defaulting to 1 rather than 0 like most integers here.
    ''' </summary>
    Public Property CommPortSender() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "CommPortSender"
            Me.mIni.GetValue(iVal, 1)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "CommPortSender"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Receiver port number, also defaulting to 1.
    ''' </summary>
    Public Property CommPortReceiver() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "CommPortReceiver"
            Me.mIni.GetValue(iVal, 1)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "CommPortReceiver"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Sender line speed, defaulting to 9600.
    ''' </summary>
    Public Property LineSpeedSender() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "LineSpeedSender"
            Me.mIni.GetValue(iVal, 9600)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "LineSpeedSender"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Sender parity is a String, with "None" as the default, not an enum or integer.
    ''' </summary>
    Public Property ParitySender() As String
        Get
            Dim iVal As String = "None"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ParitySender"
            Me.mIni.GetValue(iVal, "None", False)
            Return iVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ParitySender"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Sender data bits, defaulting to 8.
    ''' </summary>
    Public Property DataBitSender() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DataBitSender"
            Me.mIni.GetValue(iVal, 8)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DataBitSender"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Sender stop bits, defaulting to 1.
    ''' </summary>
    Public Property StopBitSender() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "StopBitSender"
            Me.mIni.GetValue(iVal, 1)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "StopBitSender"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Sender handshaking as an Integer, 0 when absent.
    ''' </summary>
    Public Property HandShakingSender() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "HandShakingSender"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "HandShakingSender"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Receiver line speed, with the same 9600 default as the sender.
    ''' </summary>
    Public Property LineSpeedReceiver() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "LineSpeedReceiver"
            Me.mIni.GetValue(iVal, 9600)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "LineSpeedReceiver"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Receiver parity, a String defaulting to "None" like the sender's.
    ''' </summary>
    Public Property ParityReceiver() As String
        Get
            Dim iVal As String = "None"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ParityReceiver"
            Me.mIni.GetValue(iVal, "None", False)
            Return iVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ParityReceiver"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Receiver data bits, defaulting to 8.
    ''' </summary>
    Public Property DataBitReceiver() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DataBitReceiver"
            Me.mIni.GetValue(iVal, 8)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DataBitReceiver"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Receiver stop bits, defaulting to 1.
    ''' </summary>
    Public Property StopBitReceiver() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "StopBitReceiver"
            Me.mIni.GetValue(iVal, 1)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "StopBitReceiver"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Receiver handshaking, 0 when absent.
    ''' </summary>
    Public Property HandShakingReceiver() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "HandShakingReceiver"
            Me.mIni.GetValue(iVal, 0)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "HandShakingReceiver"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indexed by receiver number, with the index appended to the key name. Each index gets the
    ''' same fixed default string when its key is missing.
    ''' </summary>
    Public Property ReceiversIPAddress(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = "192.168.0.1"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ReceiversIPAddress" & iIndex.ToString
            Me.mIni.GetValue(sVal, "192.168.0.1", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ReceiversIPAddress" & iIndex.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' The port is kept as a String, with a numeric-looking default, so callers have to convert
    ''' it before using it as a number.
    ''' </summary>
    Public Property ReceiversIPPort(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = "999"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ReceiversIPPort" & iIndex.ToString
            Me.mIni.GetValue(sVal, "999", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "ReceiversIPPort" & iIndex.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Feed data service as a String, with the same literal as both seed and default.
    ''' </summary>
    Public Property DataService() As String
        Get
            Dim iVal As String = "C1"
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DataService"
            Me.mIni.GetValue(iVal, "C1", False)
            Return iVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DataService"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Feed line width, defaulting to 32.
    ''' </summary>
    Public Property CharactersPerLine() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "CharactersPerLine"
            Me.mIni.GetValue(iVal, 32)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "CharactersPerLine"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Feed display row, defaulting to 15.
    ''' </summary>
    Public Property DisplayRow() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DisplayRow"
            Me.mIni.GetValue(iVal, 15)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "DisplayRow"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Feed rollup row count, defaulting to 3.
    ''' </summary>
    Public Property RollupRows() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "RollupRows"
            Me.mIni.GetValue(iVal, 3)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "RollupRows"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Stored in the Feed section as a plain string through the same GetValue and SetValue
    ''' calls as the other settings, and hidden from the grid.
    ''' </summary>
    Public Property Password() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "Password"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "Password"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Feed user name, read from the Feed section and empty when absent.
    ''' </summary>
    Public Property UserName() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Key = "UserName"
            Me.mIni.Section = "Feed"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "UserName"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Feed flag stored beside Password and UserName, default False.
    ''' </summary>
    Public Property RealtimeHasUserPass() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "RealtimeHasUserPass"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "RealtimeHasUserPass"
            Me.mIni.SetValue(value)
        End Set
    End Property
    ''' <summary>
    ''' The local is seeded with an empty string, but the default passed to GetValue is a fixed
    ''' file path, so that path is what callers see when the key is absent.
    ''' </summary>
    Public Property RealtimeFile() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "RealtimeFile"
            Me.mIni.GetValue(sVal, "C:\captioning.txt", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "RealtimeFile"
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' Feed phone number string, empty when absent.
    ''' </summary>
    Public Property PhoneNumber() As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "PhoneNumber"
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Feed"
            Me.mIni.Key = "PhoneNumber"
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' General flag, default False, hidden by SetLayout.
    ''' </summary>
    Public Property BlockBadWords() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "BlockBadWords"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "BlockBadWords"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General switch stored apart from the Speaker2 formatting keys. Setting it changes none
    ''' of those values.
    ''' </summary>
    Public Property UseSpeaker2Configuration() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "UseSpeaker2Configuration"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "UseSpeaker2Configuration"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General flag, default False.
    ''' </summary>
    Public Property CapAllWithExceptions() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "CapAllWithExceptions"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "CapAllWithExceptions"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Time stamp format flag in General, independent of TimeStampsAreTimeOfDay and
    ''' UseTimeStamps.
    ''' </summary>
    Public Property TimeStampsAre24Hour() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "TimeStampsAre24Hour"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "TimeStampsAre24Hour"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Second time stamp flag, default False, hidden from the grid.
    ''' </summary>
    Public Property TimeStampsAreTimeOfDay() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "TimeStampsAreTimeOfDay"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "TimeStampsAreTimeOfDay"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Builds a new Font from PresentFontName and PresentFontSize in points with
    ''' FontStyle.Regular. The caller owns the returned Font and should dispose of it. On
    ''' failure, the exception is logged and Nothing is returned.
    ''' </summary>
    Public Function GetPresentFont() As Font
        Try
            ' CSng converts the Integer size for the Font constructor, so a size of 12 becomes
            ' 12.0 points.
            Return New Font(Me.PresentFontName, CSng(Me.PresentFontSize), FontStyle.Regular, GraphicsUnit.Point)
        Catch exExc As Exception
            gLogger.WriteException(exExc, "Style", "GetFont")
        End Try
        ' Reached only after the Catch, so callers must be ready for Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' General flag, default False.
    ''' </summary>
    Public Property UseDictationCursor() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "UseDictationCursor"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "UseDictationCursor"
            Me.mIni.SetValue(value)
        End Set
    End Property

    Public Property TildaMovesDictationCursor() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "TildaMovesDictationCursor"
            ' The default comes from gProduct.Transcriptionist when the key is absent, so two
            ' installations can read different values from the same file until the key is
            ' written.
            Me.mIni.GetValue(bVal, gProduct.Transcriptionist)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "TildaMovesDictationCursor"
            Me.mIni.SetValue(value)
        End Set
    End Property
    ''' <summary>
    ''' Orders styles by Title, so Array.Sort on the result of Gather gives a title order. Any
    ''' argument that is not a Style, including Nothing, is logged and raises ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is Style Then
            ' Uses String.CompareTo, which follows the current culture's rules rather than an
            ' ordinal comparison.
            Return Me.Title.CompareTo(CType(obj, Style).Title)
        Else
            ' The exception is logged before it is thrown, so a sort that fails this way
            ' leaves a log entry.
            gLogger.WriteException(New ArgumentException("object is not a style"), "Style", "CompareTo")
            Throw New ArgumentException("object is not a style")
        End If
    End Function
    ''' <summary>
    ''' The first of three settings in the Captioning section, default False.
    ''' </summary>
    Public Property UseFeedGovernor() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "Captioning"
            Me.mIni.Key = "UseFeedGovernor"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Captioning"
            Me.mIni.Key = "UseFeedGovernor"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Send interval as a Double, defaulting to 1.0, in the Captioning section.
    ''' </summary>
    Public Property SendIntervalSeconds() As Double
        Get
            Dim dVal As Double
            Me.mIni.Section = "Captioning"
            Me.mIni.Key = "SendIntervalSeconds"
            Me.mIni.GetValue(dVal, 1.0)
            Return dVal
        End Get
        Set(ByVal value As Double)
            Me.mIni.Section = "Captioning"
            Me.mIni.Key = "SendIntervalSeconds"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Average characters per send, defaulting to 20, stored beside SendIntervalSeconds.
    ''' </summary>
    Public Property AverageCharsPerSend() As Integer
        Get
            Dim iVal As Integer
            Me.mIni.Section = "Captioning"
            Me.mIni.Key = "AverageCharsPerSend"
            Me.mIni.GetValue(iVal, 20)
            Return iVal
        End Get
        Set(ByVal value As Integer)
            Me.mIni.Section = "Captioning"
            Me.mIni.Key = "AverageCharsPerSend"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General flag, default False, hidden from the grid.
    ''' </summary>
    Public Property HardDisconnect() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "HardDisconnect"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "HardDisconnect"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' General flag that switches time stamps; its two format flags are stored separately.
    ''' </summary>
    Public Property UseTimeStamps() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "UseTimeStamps"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "UseTimeStamps"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Indexed speaker entries stored as Speaker followed by the number, inside the Speaker
    ''' section that also holds the speaker formatting keys. New formatting keys there must not
    ''' take a name of this form.
    ''' </summary>
    Public Property Speakers(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "Speaker" & iIndex.ToString
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "Speaker" & iIndex.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Indexed entries in their own Untranslate section, keyed Untranslate followed by the
    ''' number. No count key in this class records how many exist.
    ''' </summary>
    Public Property Untranslates(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Untranslate"
            Me.mIni.Key = "Untranslate" & iIndex.ToString
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Untranslate"
            Me.mIni.Key = "Untranslate" & iIndex.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Indexed entries stored as Config followed by the number, also in the Speaker section, so
    ''' they share that section with the Speaker entries and the formatting keys.
    ''' </summary>
    Public Property Config(ByVal iIndex As Integer) As String
        Get
            Dim sVal As String = ""
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "Config" & iIndex.ToString
            Me.mIni.GetValue(sVal, "", False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Speaker"
            Me.mIni.Key = "Config" & iIndex.ToString
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' General flag, default False.
    ''' </summary>
    Public Property OpenMic() As Boolean
        Get
            Dim bVal As Boolean
            Me.mIni.Section = "General"
            Me.mIni.Key = "OpenMic"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "General"
            Me.mIni.Key = "OpenMic"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, both in the local seed and in the GetValue default, so files without
    ''' the key get True.
    ''' </summary>
    Public Property IncludeInsertStripsTrailingNewline() As Boolean
        Get
            Dim bVal As Boolean = True
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "IncludeInsertStripsTrailingNewline"
            Me.mIni.GetValue(bVal, True)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Includes"
            Me.mIni.Key = "IncludeInsertStripsTrailingNewline"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' First of the Encoders section settings; the default passed to GetValue is False.
    ''' </summary>
    Public Property ForceAsciiEncoding() As Boolean
        Get
            Dim bVal As Boolean = True
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "ForceAsciiEncoding"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "ForceAsciiEncoding"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Encoders flag with False as its GetValue default, hidden by SetLayout.
    ''' </summary>
    Public Property MultipleEncoderOutput() As Boolean
        Get
            Dim bVal As Boolean = True
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "MultipleEncoderOutput"
            Me.mIni.GetValue(bVal, False)
            Return bVal
        End Get
        Set(ByVal value As Boolean)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "MultipleEncoderOutput"
            Me.mIni.SetValue(value)
        End Set
    End Property

    ''' <summary>
    ''' First encoder address as a String, empty when absent.
    ''' </summary>
    Public Property Encoder1IPAddress() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1IPAddress"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1IPAddress"
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' First encoder port kept as a String, empty when absent, so it has to be converted before
    ''' use as a number.
    ''' </summary>
    Public Property Encoder1Port() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1Port"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1Port"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Second encoder address, stored alongside the first in the Encoders section.
    ''' </summary>
    Public Property Encoder2IPAddress() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2IPAddress"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2IPAddress"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Second encoder port, a String like the first.
    ''' </summary>
    Public Property Encoder2Port() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2Port"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2Port"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Third encoder's port value, stored as a String in the Encoders section and empty when
    ''' absent.
    ''' </summary>
    Public Property Encoder3ComPort() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder3ComPort"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder3ComPort"
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' User name for the first encoder, empty when absent.
    ''' </summary>
    Public Property Encoder1UserName() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1UserName"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1UserName"
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' Password for the first encoder, stored through the same SetValue call as the other
    ''' strings and hidden from the grid.
    ''' </summary>
    Public Property Encoder1Password() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1Password"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder1Password"
            Me.mIni.SetValue(value, False)
        End Set
    End Property
    ''' <summary>
    ''' User name for the second encoder.
    ''' </summary>
    Public Property Encoder2UserName() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2UserName"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2UserName"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

    ''' <summary>
    ''' Password for the second encoder, the last Encoders key, hidden by SetLayout like the
    ''' rest.
    ''' </summary>
    Public Property Encoder2Password() As String

        Get
            Dim sVal As String = String.Empty
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2Password"
            Me.mIni.GetValue(sVal, String.Empty, False)
            Return sVal
        End Get
        Set(ByVal value As String)
            Me.mIni.Section = "Encoders"
            Me.mIni.Key = "Encoder2Password"
            Me.mIni.SetValue(value, False)
        End Set
    End Property

End Class
