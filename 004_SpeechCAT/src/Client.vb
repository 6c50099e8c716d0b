''' <summary>
''' Holds one client's personal, spouse, dependant and legal-needs details, all kept as strings.
''' Clients sort and search by ShortName.
''' </summary>
Public Class Client
    Implements IComparable

    ''' <summary>
    ''' Every field is a plain String, dates and numbers included. No setter checks format or
    ''' emptiness.
    ''' </summary>
    Private msLegalName As String
    Private msDateBirth As String
    Private msSSN As String
    Private msPhoneCell As String
    Private msPhoneHome As String
    Private msPhoneWork As String
    Private msAddressPhysical As String
    Private msAddressPostOffice As String
    Private msCity As String
    Private msState As String
    Private msParish As String
    Private msMaritalStatus As String
    Private msDateMarriage As String
    Private msMarriagePlace As String
    Private msLegalNameSpouse As String
    Private msDateBirthSpouse As String
    Private msSSNSpouse As String
    ''' <summary>
    ''' Ten slots, indexes 0 to 9, for dependant names. The Dependants setter can replace this array
    ''' with one of another length.
    ''' </summary>
    Private msDependantLegalName(9) As String
    Private msLegalNeeds As String
    Private msLegalNeedsAdditional As String
    Private msShortName As String
    Private msCreated As String


    ''' <summary>
    ''' Compares ShortName values for client-to-client sorting. When given a string, it compares the
    ''' whole short name if gClients.MatchComplete is True; otherwise it compares only a prefix of
    ''' the string's length.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Try
            If TypeOf obj Is Client Then
                CompareTo = String.Compare(msShortName, CType(obj, Client).ShortName)
            ElseIf TypeOf obj Is String Then
                Dim s As String = CType(obj, String)
                If gClients.MatchComplete Then
                    CompareTo = String.Compare(msShortName, s)
                Else
                    ' Prefix match: "Smi" against "Smith" compares "Smi" with "Smi" and returns 0.
                    ' If the short name is shorter than s, Left returns it whole, so "Al" against
                    ' "Alan" is less than zero.
                    CompareTo = Left(msShortName, s.Length).CompareTo(s)
                End If
            Else
                Throw (New ArgumentException("object is not a client or a string"))
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerInformation", "CompareTo")
            Throw
        End Try
    End Function


    ''' <summary>
    ''' This is the only field CompareTo uses. Changing it changes where the client sorts and which
    ''' search strings match it.
    ''' </summary>
    Public Property ShortName() As String
        Get
            ShortName = msShortName
        End Get
        Set(ByVal Value As String)
            msShortName = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored exactly as set. Nothing here parses it or fills it automatically.
    ''' </summary>
    Public Property Created() As String
        Get
            Created = msCreated
        End Get
        Set(ByVal Value As String)
            msCreated = Value
        End Set
    End Property
    Public Property LegalName() As String
        Get
            LegalName = msLegalName
        End Get
        Set(ByVal Value As String)
            msLegalName = Value
        End Set
    End Property
    ''' <summary>
    ''' The birth date is free text, so any ordering or age logic has to parse it first.
    ''' </summary>
    Public Property DateBirth() As String
        Get
            DateBirth = msDateBirth
        End Get
        Set(ByVal Value As String)
            msDateBirth = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned unchanged, with no masking or validation.
    ''' </summary>
    Public Property SSN() As String
        Get
            SSN = msSSN
        End Get
        Set(ByVal Value As String)
            msSSN = Value
        End Set
    End Property
    ''' <summary>
    ''' The three phone fields are independent, and any of them may be Nothing.
    ''' </summary>
    Public Property PhoneCell() As String
        Get
            PhoneCell = msPhoneCell
        End Get
        Set(ByVal Value As String)
            msPhoneCell = Value
        End Set
    End Property
    Public Property PhoneHome() As String
        Get
            PhoneHome = msPhoneHome
        End Get
        Set(ByVal Value As String)
            msPhoneHome = Value
        End Set
    End Property
    Public Property PhoneWork() As String
        Get
            PhoneWork = msPhoneWork
        End Get
        Set(ByVal Value As String)
            msPhoneWork = Value
        End Set
    End Property
    ''' <summary>
    ''' The physical and post-office addresses are separate free-text fields, next to City, State
    ''' and Parish.
    ''' </summary>
    Public Property AddressPhysical() As String
        Get
            AddressPhysical = msAddressPhysical
        End Get
        Set(ByVal Value As String)
            msAddressPhysical = Value
        End Set
    End Property
    Public Property AddressPostOffice() As String
        Get
            AddressPostOffice = msAddressPostOffice
        End Get
        Set(ByVal Value As String)
            msAddressPostOffice = Value
        End Set
    End Property
    Public Property City() As String
        Get
            City = msCity
        End Get
        Set(ByVal Value As String)
            msCity = Value
        End Set
    End Property
    Public Property State() As String
        Get
            State = msState
        End Get
        Set(ByVal Value As String)
            msState = Value
        End Set
    End Property
    ''' <summary>
    ''' Parish is kept apart from City and State. Nothing here links or checks the three.
    ''' </summary>
    Public Property Parish() As String
        Get
            Parish = msParish
        End Get
        Set(ByVal Value As String)
            msParish = Value
        End Set
    End Property
    Public Property MaritalStatus() As String
        Get
            MaritalStatus = msMaritalStatus
        End Get
        Set(ByVal Value As String)
            msMaritalStatus = Value
        End Set
    End Property
    Public Property DateMarriage() As String
        Get
            DateMarriage = msDateMarriage
        End Get
        Set(ByVal Value As String)
            msDateMarriage = Value
        End Set
    End Property
    Public Property MarriagePlace() As String
        Get
            MarriagePlace = msMarriagePlace
        End Get
        Set(ByVal Value As String)
            msMarriagePlace = Value
        End Set
    End Property
    ''' <summary>
    ''' The spouse fields mirror the client's own name, birth date and SSN fields, and are filled
    ''' independently of MaritalStatus.
    ''' </summary>
    Public Property LegalNameSpouse() As String
        Get
            LegalNameSpouse = msLegalNameSpouse
        End Get
        Set(ByVal Value As String)
            msLegalNameSpouse = Value
        End Set
    End Property
    Public Property DateBirthSpouse() As String
        Get
            DateBirthSpouse = msDateBirthSpouse
        End Get
        Set(ByVal Value As String)
            msDateBirthSpouse = Value
        End Set
    End Property
    Public Property SSNSpouse() As String
        Get
            SSNSpouse = msSSNSpouse
        End Get
        Set(ByVal Value As String)
            msSSNSpouse = Value
        End Set
    End Property
    ''' <summary>
    ''' As the default property, client(i) reads or writes dependant i directly. An index outside
    ''' the current array's bounds throws IndexOutOfRangeException.
    ''' </summary>
    Default Public Property DependantLegalName(ByVal iIndex As Integer) As String
        Get
            DependantLegalName = msDependantLegalName(iIndex)
        End Get
        Set(ByVal Value As String)
            msDependantLegalName(iIndex) = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter hands out the internal array itself, so writes through it change this client. The
    ''' setter replaces the array, possibly with Nothing or a different length, and the default
    ''' indexer then follows that array.
    ''' </summary>
    Public Property Dependants() As String()
        Get
            Dependants = msDependantLegalName
        End Get
        Set(ByVal Value() As String)
            msDependantLegalName = Value
        End Set
    End Property
    ''' <summary>
    ''' LegalNeeds and LegalNeedsAdditional are two free-text fields stored side by side, with no
    ''' structure imposed.
    ''' </summary>
    Public Property LegalNeeds() As String
        Get
            LegalNeeds = msLegalNeeds
        End Get
        Set(ByVal Value As String)
            msLegalNeeds = Value
        End Set
    End Property
    Public Property LegalNeedsAdditional() As String
        Get
            LegalNeedsAdditional = msLegalNeedsAdditional
        End Get
        Set(ByVal Value As String)
            msLegalNeedsAdditional = Value
        End Set
    End Property
End Class
