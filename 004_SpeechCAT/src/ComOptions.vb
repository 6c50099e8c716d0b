Public Class ComOptions

    ''' <summary>
    ''' The one settings object that every property below reads and writes through. It holds a
    ''' single current key that each accessor changes, so property calls share this state and each
    ''' one sets Key itself before touching a value.
    ''' </summary>
    Dim mIni As Ini
    Dim DefinedSets() As String
    ''' <summary>
    ''' Runs once per ComOptions instance, so all the profile properties of one instance use the
    ''' same settings section.
    ''' </summary>
    Public Sub New()
        ' Binds the settings object to the application's settings file and the "ComSettings"
        ' section. Every key used below lives in that one section. Main.gProduct has to be set up
        ' before a ComOptions is created, because its settings file path is read here.
        mIni = New Ini(Main.gProduct.FileApplicationINI, "ComSettings", "")
    End Sub

    ''' <summary>
    ''' Display name of profile 1. Properties ending in the same digit (SettingName1, CommPort1,
    ''' LineSpeed1, Parity1, DataBit1, StopBit1, Handshaking1, PhoneNum1) together make up one
    ''' profile.
    ''' </summary>
    Public Property SettingName1() As String
        Get
            ' sValue starts empty, and the getter returns whatever GetValue leaves in it. The second
            ' argument to GetValue is the text used when the key is missing; for names it is an
            ' empty string.
            Dim sValue As String
            sValue = ""
            With mIni
                ' Key must be assigned before GetValue, because the lookup uses whatever key the
                ' shared object holds at that moment. Without this line the call would read the
                ' key the previous property left behind.
                .Key = "SettingName1"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            ' The setter also points the shared object at the key first, so SetValue writes to
            ' this profile's entry and not to the last key used.
            With mIni
                .Key = "SettingName1"
                ' The text goes to SetValue exactly as given, with no trimming or checks, so an
                ' empty or malformed string is written unchanged.
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Name of profile 2. Only the key text differs from SettingName1, so the getter and setter
    ''' must spell the key the same way to read back what was saved.
    ''' </summary>
    Public Property SettingName2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "SettingName2"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "SettingName2"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Name of profile 3, read and written the same way as the first two.
    ''' </summary>
    Public Property SettingName3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "SettingName3"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "SettingName3"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Name of profile 4.
    ''' </summary>
    Public Property SettingName4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "SettingName4"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "SettingName4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Name of profile 5. Only the digits 1 to 5 have properties, which is the whole limit on the
    ''' number of profiles; no count is kept anywhere.
    ''' </summary>
    Public Property SettingName5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "SettingName5"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "SettingName5"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Serial port of profile 1, kept as text. No profile's default depends on any other profile.
    ''' </summary>
    Public Property CommPort1() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "CommPort1"
                ' The default has a space between COM and the digit, so a profile with no saved
                ' port reads back exactly "COM 1". Until a port is saved, all five profiles report
                ' this same port.
                .GetValue(sValue, "COM 1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "CommPort1"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Port of profile 2. It falls back to the same "COM 1" default as profile 1, so two unsaved
    ''' profiles cannot be told apart by port.
    ''' </summary>
    Public Property CommPort2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "CommPort2"
                .GetValue(sValue, "COM 1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "CommPort2"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property CommPort3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "CommPort3"
                .GetValue(sValue, "COM 1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "CommPort3"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property CommPort4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "CommPort4"
                .GetValue(sValue, "COM 1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "CommPort4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Port of profile 5, the last port key.
    ''' </summary>
    Public Property CommPort5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "CommPort5"
                .GetValue(sValue, "COM 1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "CommPort5"
                .SetValue(Value)
            End With
        End Set
    End Property


    ''' <summary>
    ''' Line speed of profile 1, stored and returned as text rather than a number. Nothing here
    ''' checks that it parses, so a caller that needs a number has to convert it.
    ''' </summary>
    Public Property LineSpeed1() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "LineSpeed1"
                ' An unsaved profile reads "110". Whatever string was saved is returned instead,
                ' even one that is not a number.
                .GetValue(sValue, "110")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "LineSpeed1"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property LineSpeed2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "LineSpeed2"
                .GetValue(sValue, "110")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "LineSpeed2"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property LineSpeed3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "LineSpeed3"
                .GetValue(sValue, "110")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "LineSpeed3"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property LineSpeed4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "LineSpeed4"
                .GetValue(sValue, "110")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "LineSpeed4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Line speed of profile 5. It has the same "110" default and the same lack of checks as the
    ''' others.
    ''' </summary>
    Public Property LineSpeed5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "LineSpeed5"
                .GetValue(sValue, "110")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "LineSpeed5"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Parity of profile 1 as free text. The default is "None", and any other spelling saved
    ''' through the setter is returned as stored.
    ''' </summary>
    Public Property Parity1() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Parity1"
                ' The parity default "None" is the same text used as the handshaking default
                ' further down.
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Parity1"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property Parity2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Parity2"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Parity2"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property Parity3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Parity3"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Parity3"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property Parity4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Parity4"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Parity4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Parity of profile 5.
    ''' </summary>
    Public Property Parity5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Parity5"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Parity5"
                .SetValue(Value)
            End With
        End Set
    End Property

    '4 - 4 bits
    '8 - 8 bits
    Public Property DataBit1() As String
        Get
            Dim sValue As String
            sValue = ""
            ' The value stays text. Under the codes listed above, an unsaved profile reads "4".
            With mIni
                .Key = "DataBit1"
                ' Nothing limits the value to the two codes listed. A saved "7", for example, is
                ' returned as "7".
                .GetValue(sValue, "4")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Databit1"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property DataBit2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "DataBit2"
                .GetValue(sValue, "4")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "DataBit2"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property DataBit3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "DataBit3"
                .GetValue(sValue, "4")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "DataBit3"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property DataBit4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "DataBit4"
                .GetValue(sValue, "4")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "DataBit4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Data bits of profile 5, with the same "4" default.
    ''' </summary>
    Public Property DataBit5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "DataBit5"
                .GetValue(sValue, "4")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "DataBit5"
                .SetValue(Value)
            End With
        End Set
    End Property


    '1 - 1 Stop Bit
    '2 - 1.5 Stop Bits
    '3 - 2 Stop Bits
    Public Property StopBit1() As String
        Get
            Dim sValue As String
            sValue = ""
            ' Stop bits are stored as a code, not a count. A stored "2" stands for 1.5 stop bits
            ' and "3" for 2, so the string cannot be used directly as the number of stop bits.
            With mIni
                .Key = "StopBit1"
                ' The default "1" is the code for one stop bit, which an unsaved profile gets.
                .GetValue(sValue, "1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "StopBit1"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property StopBit2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "StopBit2"
                .GetValue(sValue, "1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "StopBit2"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property StopBit3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "StopBit3"
                .GetValue(sValue, "1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "StopBit3"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property StopBit4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "StopBit4"
                .GetValue(sValue, "1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "StopBit4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Stop bits of profile 5. The same code-to-count mapping applies.
    ''' </summary>
    Public Property StopBit5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "StopBit5"
                .GetValue(sValue, "1")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "StopBit5"
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Handshaking of profile 1 as free text. An unsaved profile reads "None".
    ''' </summary>
    Public Property Handshaking1() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Handshaking1"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Handshaking1"
                .SetValue(Value)
            End With
        End Set
    End Property


    ''' <summary>
    ''' Handshaking of profile 2. Apart from its key it works the same as profile 1.
    ''' </summary>
    Public Property Handshaking2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Handshaking2"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Handshaking2"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Handshaking3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Handshaking3"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Handshaking3"
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Handshaking4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Handshaking4"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Handshaking4"
                .SetValue(Value)
            End With
        End Set
    End Property


    ''' <summary>
    ''' Handshaking of profile 5.
    ''' </summary>
    Public Property Handshaking5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "Handshaking5"
                .GetValue(sValue, "None")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Handshaking5"
                .SetValue(Value)
            End With
        End Set
    End Property


    'phone numbers
    Public Property PhoneNum1() As String
        Get
            ' A profile with no saved number reads back an empty string rather than a placeholder,
            ' so callers can test for emptiness to see whether a number was ever saved through
            ' PhoneNum1.
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "PhoneNum1"
                ' The number is kept as typed, with any spaces or punctuation the setter was
                ' given.
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "PhoneNum1"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Phone number of profile 2.
    ''' </summary>
    Public Property PhoneNum2() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "PhoneNum2"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "PhoneNum2"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property PhoneNum3() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "PhoneNum3"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "PhoneNum3"
                .SetValue(Value)
            End With
        End Set
    End Property
    Public Property PhoneNum4() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "PhoneNum4"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "PhoneNum4"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Phone number of profile 5, the last key in the section.
    ''' </summary>
    Public Property PhoneNum5() As String
        Get
            Dim sValue As String
            sValue = ""
            With mIni
                .Key = "PhoneNum5"
                .GetValue(sValue, "")
            End With
            Return sValue
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "PhoneNum5"
                ' Like every setter here, this writes a single key. Saving a whole profile takes
                ' one set on each of its eight properties, and no step ties those writes together.
                .SetValue(Value)
            End With
        End Set
    End Property
End Class
