' Defines the SpeakerInformation class.  This class provides the object
' for the persistence of the speaker information values.

Public Class SpeakerInformation
	Implements IComparable
	' These member variables hold the values for their corresponding
	' properties.
	Private msShortName, msTitle, msFirst, msMiddle, msLast, msRepresents, _
	msAddress, msNotes, msCreated, msDate As String
	Private mfCopy, mfAscii, mfCondensed As Boolean
	''' <summary>
	''' Compared by FullComparison like the other strings, but not part of FullName.
	''' </summary>
	Private msJudiciaryFirm As String


	' This function implements IComparable.CompareTo.
	'
	' This function allows you to use the default .Sort method provided by the
	' system.
	'
	' If you give it a speaker information object or a string it does the
	' right thing.  Also, when you give it a string and the Match Complete
	' member of the global speaker info object is false, then it compares
	' only the left side of the strings.  Said another way, it ignores the
	' state of the MatchComplete member variable if you give it a speaker info
	' object.
	'
	' This function is the one used in sorting of the array list of speakerinfo data.
	Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
		' Example with MatchComplete False: ShortName SMITH against the string SM compares
		' Left(SMITH, 2) = SM with SM and returns 0, so a prefix search finds SMITH; with
		' MatchComplete True the same call compares SMITH with SM and returns a positive value.
		Try
			If TypeOf obj Is SpeakerInformation Then
				' String.CompareTo is culture-sensitive, so the sort order follows the current
				' culture.
				Return String.Compare(Me.msShortName, CType(obj, SpeakerInformation).ShortName)
			ElseIf TypeOf obj Is String Then
				Dim sObject As String = CType(obj, String)
				' The matching mode is read from the global on every call, so it must not change
				' while a sort or search is running.
				If gSpeakerInfo.MatchComplete Then
					Return String.Compare(Me.msShortName, sObject)
				Else
					' Left returns the whole name when it is shorter than the search string, so
					' BOB against BOBBY compares BOB with BOBBY and returns a negative value.
					Return Microsoft.VisualBasic.Left(Me.msShortName, sObject.Length).CompareTo(sObject)
				End If
			Else
				Throw New ArgumentException("object is not a speaker information or a string")
			End If
		Catch ex As Exception
			gLogger.WriteException(ex, "SpeakerInformation", "CompareTo")
			Throw
		End Try
	End Function

	''' <summary>
	''' This function over-rides the = operator.
	''' Looks at the Short Name address to determine if the record is a unique instance
	''' when comparing one speaker to another.
	''' </summary>
	Public Shared Operator =(ByVal firstSPInfo As SpeakerInformation, ByVal secondSPInfo As SpeakerInformation) As Boolean

		' Equality is by ShortName alone, so two records that differ only in address or notes are
		' equal; FullComparison compares every field. VB string equality treats a Nothing
		' ShortName and an empty one as equal.
		Return firstSPInfo.ShortName = secondSPInfo.ShortName

	End Operator

	''' <summary>
	''' This function over-rides the <> operator.
	''' Looks at the Short Name address to determine if the record is a unique instance
	''' when comparing one speaker to another.
	''' </summary>
	Public Shared Operator <>(ByVal firstSPInfo As SpeakerInformation, ByVal secondSPInfo As SpeakerInformation) As Boolean

		' Always the negation of = for the same pair of records.
		Return firstSPInfo.ShortName <> secondSPInfo.ShortName

	End Operator

    ''' <summary>
    ''' This function returns whether
    ''' all the items in the record are exactly the same.
    ''' </summary>
    Public Function FullComparison(ByVal secondSPInfo As SpeakerInformation) As Boolean

        ' Compares field by field with AndAlso and stops at the first difference. String fields
        ' use VB equality, so Nothing and empty strings match, and DateField and Created are
        ' compared as plain text.
        Return Me.ShortName = secondSPInfo.ShortName AndAlso _
             Me.Title = secondSPInfo.Title AndAlso _
             Me.First = secondSPInfo.First AndAlso _
             Me.Middle = secondSPInfo.Middle AndAlso _
             Me.Last = secondSPInfo.Last AndAlso _
             JudiciaryFirm = secondSPInfo.JudiciaryFirm AndAlso _
                                                      Me.Address = secondSPInfo.Address AndAlso _
                                                      Me.Notes = secondSPInfo.Notes AndAlso _
                                                      Me.Copy = secondSPInfo.Copy AndAlso _
                                                      Me.Ascii = secondSPInfo.Ascii AndAlso _
                                                      Me.Condensed = secondSPInfo.Condensed AndAlso _
             Me.Represents = secondSPInfo.Represents AndAlso _
             Me.Created = secondSPInfo.Created AndAlso _
             Me.DateField = secondSPInfo.DateField

    End Function

	' This is the Short Name property.  It gets and sets Short Name.

	Public Property ShortName() As String
		Get
			' ShortName is the key for CompareTo, = and <>, so changing it on a record already in
			' a sorted list leaves that list out of order.
			Return msShortName
		End Get
		Set(ByVal Value As String)
			msShortName = Value
		End Set
	End Property


	' This is the Title property.  It gets and sets Title.
	Public Property Title() As String
		Get
			Return msTitle
		End Get
		Set(ByVal Value As String)
			msTitle = Value
		End Set
	End Property


	' This is the Date property.  It gets and sets Date.
	Public Property DateField() As String
		Get
			' Held as a string; nothing here parses or validates it.
			Return msDate
		End Get
		Set(ByVal Value As String)
			msDate = Value
		End Set
	End Property


	' This is the First Name property.  It gets and sets First Name.
	Public Property First() As String
		Get
			Return msFirst
		End Get
		Set(ByVal Value As String)
			msFirst = Value
		End Set
	End Property


	' This is the Middle Name property.  It gets and sets Middle Name.
	Public Property Middle() As String
		Get
			Return msMiddle
		End Get
		Set(ByVal Value As String)
			msMiddle = Value
		End Set
	End Property


	' This is the Last Name property.  It gets and sets Last Name.
	Public Property Last() As String
		Get
			Return msLast
		End Get
		Set(ByVal Value As String)
			msLast = Value
		End Set
	End Property


	' This is the ASCII property.  It gets and sets ASCII.
	Public Property Ascii() As Boolean
		Get
			Return mfAscii
		End Get
		Set(ByVal Value As Boolean)
			mfAscii = Value
		End Set
	End Property

   ' This is the Condensed property.  It gets and sets Condensed.
   Public Property Condensed() As Boolean
      Get
         Return mfCondensed
      End Get
      Set(ByVal Value As Boolean)
         Me.mfCondensed = Value
      End Set
   End Property

   ' This is the Copy property.  It gets and sets Copy.
	Public Property Copy() As Boolean
		Get
			Return mfCopy
		End Get
		Set(ByVal Value As Boolean)
			mfCopy = Value
		End Set
	End Property


	''' <summary>
	''' Judiciary Firm property. Gets or Sets the value. Optional value.
	''' </summary>
	Public Property JudiciaryFirm() As String
		Get
			Return Me.msJudiciaryFirm
		End Get
		Set(ByVal value As String)
			Me.msJudiciaryFirm = value
		End Set
	End Property


	' Address property.  It gets and sets Address.
	''' <summary>
	''' This is the street address of the firm or the judge. Property gets or sets its value.
	''' </summary>
	Public Property Address() As String
		Get
			Return msAddress
		End Get
		Set(ByVal Value As String)
			msAddress = Value
		End Set
	End Property


	' Notes property.  It gets and sets Notes.
	Public Property Notes() As String
		Get
			Return msNotes
		End Get
		Set(ByVal Value As String)
			msNotes = Value
		End Set
	End Property


	' RepresentsEventID property.  It gets and sets the EventID of
	' and event which represents this speaker.  This is used for
	' the extractor.
	Public Property Represents() As String
		Get
			Return msRepresents
		End Get
		Set(ByVal Value As String)
			msRepresents = Value
		End Set
	End Property

	''' <summary>
	''' This gets or sets the value indicating which parameter in this speaker was created by.
	''' </summary>
	Public Property Created() As String
		Get
			Return msCreated
		End Get
		Set(ByVal Value As String)
			msCreated = Value
		End Set
	End Property

	' This read-only property is provided to let you return a name
	' from the Speaker Information object.  It builds a name for you
	' string from the title, first, middle, and last names stored.
	' If you don't like their format, just create your own.
	Public ReadOnly Property FullName() As String
		Get
			' Joins the four name parts with single spaces even when a part is empty, then adds a
			' CRLF and the address. Example: Title Dr., First Ann, an empty Middle and Last Lee
			' give "Dr. Ann  Lee" with two spaces, followed by the address on the next line.
			Return msTitle + " " + msFirst + " " + msMiddle + " " + msLast + vbCrLf + _
			 msAddress
		End Get
	End Property
End Class
