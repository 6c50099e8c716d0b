Option Explicit On
Option Strict On

Imports System.IO

''' <summary>
''' Keeps client records in an array searched by short name and overrides the Database members.
''' ProcessLine builds a Client from one line's 31 fields and adds it. WriteData writes the same 31
''' fields back, joined by "|". LocalFind binary-searches the array to set the miIndex selection
''' that Client, RemoveSelected and the selection checks use.
''' </summary>
Public Class DatabaseClient
	Inherits Database

	''' <summary>
	''' Nothing when there are no clients.
	''' </summary>
	Private mClients() As Client

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Sub New()

		Try

			' Both paths are set before Load runs.
			msFile = Main.gProduct.FileClient
			msFileBackup = Main.gProduct.FileClientBackup

			Load()

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "New", "SpeakerInformationDatabase")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Property Client() As Client

		Get

			Dim dataReturn As Client

			dataReturn = Nothing

			If (Selected) Then
				' Returns the stored object itself; Nothing when nothing is selected.
				dataReturn = mClients(miIndex)
			End If

			Return (dataReturn)

		End Get

		Set(ByVal Value As Client)

			If (Selected) Then
				mClients(miIndex) = Value

				' Re-sorts after the replacement; miIndex then follows the replaced client.
				Array.Sort(mClients)
				miIndex = Array.IndexOf(mClients, Value)

			End If

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Property Clients() As Client()

		Get

			Dim dataReturn As Client()

			dataReturn = mClients

			Return (dataReturn)

		End Get

		Set(ByVal Value As Client())

			' Assigned as given, without sorting; call Sort before relying on LocalFind.
			mClients = Value

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Overrides Sub Sort()

		Try

			If (mClients IsNot Nothing) Then
				Array.Sort(mClients)
			End If

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "SpeakerInformationDatabase", "Sort")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Protected Overrides Sub AddObject(ByVal oData As Object)

		Dim iIndex As Integer

		Try

			Dim data As Client

			' A value that is not a Client throws here; the error is logged and nothing is added.
			data = CType(oData, Client)

			If (mClients Is Nothing) Then
				iIndex = 0
			Else
				' Appends at the end without sorting: with 2 clients, the new one goes into index
				' 2.
				iIndex = mClients.GetUpperBound(0) + 1
			End If

			ReDim Preserve mClients(iIndex)

			mClients(iIndex) = data

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "AddObject", "AddData")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Protected Overrides ReadOnly Property Count() As Integer

		Get
			' Falls through to 0 when the array is Nothing.
			If (mClients IsNot Nothing) Then
				Return (mClients.GetLength(0))
			End If
		End Get

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Protected Overrides Default Property Created(ByVal iIndex As Integer) As String

		Get

			' Indexes at or beyond Count read as Nothing, and writes to them are dropped.
			If ((Count > 0) AndAlso (iIndex < Count)) Then

				Return (mClients(iIndex).Created)

			End If

		End Get

		Set(ByVal Value As String)

			If ((Count > 0) AndAlso (iIndex < Count)) Then

				mClients(iIndex).Created = Value

			End If

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Overloads Overrides Sub ProcessLine(ByVal sFields As String())

		Dim data As Client

		Try

			data = New Client()

			With data

				' Field order must match WriteData exactly; a line with fewer than 31 fields
				' throws, is logged, and adds no client.
				.ShortName = sFields(0)

				.Created = sFields(1)

				.LegalName = sFields(2)
				.DateBirth = sFields(3)
				.SSN = sFields(4)
				.PhoneCell = sFields(5)
				.PhoneHome = sFields(6)
				.PhoneWork = sFields(7)
				' "<CR>" restores the line breaks that WriteData encodes in the multi-line fields.
				.AddressPhysical = sFields(8).Replace("<CR>", vbCrLf)
				.AddressPostOffice = sFields(9).Replace("<CR>", vbCrLf)
				.City = sFields(10)
				.State = sFields(11)
				.Parish = sFields(12)
				.MaritalStatus = sFields(13)
				.DateMarriage = sFields(14)
				.MarriagePlace = sFields(15)
				.LegalNameSpouse = sFields(16)
				.DateBirthSpouse = sFields(17)
				.SSNSpouse = sFields(18)

				' Fields 19 to 28 fill Discovery(0) to Discovery(9).
				.Discovery(0) = sFields(19)
				.Discovery(1) = sFields(20)
				.Discovery(2) = sFields(21)
				.Discovery(3) = sFields(22)
				.Discovery(4) = sFields(23)
				.Discovery(5) = sFields(24)
				.Discovery(6) = sFields(25)
				.Discovery(7) = sFields(26)
				.Discovery(8) = sFields(27)
				.Discovery(9) = sFields(28)

				.LegalNeeds = sFields(29).Replace("<CR>", vbCrLf)
				.LegalNeedsAdditional = sFields(30).Replace("<CR>", vbCrLf)

			End With

			Add(data, False)

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "DatabaseSpeakerInformation", "ProcessLine")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Overrides Sub RemoveSelected()

		Dim iCount As Integer
		Dim iIndex As Integer

		Try

			If (Selected = True) Then

				' Shifts later clients down one place; with 3 clients and index 0 selected,
				' clients 1 and 2 move to 0 and 1.
				For iIndex = miIndex To mClients.GetUpperBound(0) - 1
					mClients(iIndex) = mClients(iIndex + 1)
				Next

				iCount = mClients.GetUpperBound(0) - 1

				' Removing the last client leaves Nothing, not an empty array.
				If (iCount >= 0) Then
					ReDim Preserve mClients(iCount)
				Else
					mClients = Nothing
				End If

			End If

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "DatabaseSpeakerInformation", "RemoveSelected")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

	Protected Overrides Property ShortName(ByVal iIndex As Integer) As String

		Get

			If ((Count > 0) AndAlso (iIndex < Count)) Then

				Return (mClients(iIndex).ShortName)

			End If

		End Get

		Set(ByVal Value As String)

			If ((Count > 0) AndAlso (iIndex < Count)) Then

				mClients(iIndex).ShortName = Value

			End If

		End Set

	End Property

	'////////////////////////////////////////////////////////////////////////////////////////

	Public Overrides Sub LocalFind(ByVal sShortName As String)

		Try

			If ((mClients IsNot Nothing) AndAlso (sShortName.Length > 0)) Then

				' Needs the array sorted in the order the Client comparison against a string uses;
				' a miss leaves a negative index.
				miIndex = Array.BinarySearch(mClients, sShortName)

			Else

				' An empty name or no clients clears the selection to -1.
				miIndex = -1

			End If

		Catch excp As Exception

			miIndex = -1

			Main.gLogger.WriteException(excp, "DatabaseClientInformation", "LocalFind")

		End Try

	End Sub


	'////////////////////////////////////////////////////////////////////////////////////////

	Public Overrides Sub WriteData(ByVal sFile As String)

		Dim srWriter As StreamWriter

		Dim iSpeaker As Integer
		Dim sLine As String

		Try

			' With no clients, the file is emptied and the method returns.
			If (mClients Is Nothing) Then
				srWriter = New StreamWriter(sFile, False)
				srWriter.Close()
				Exit Try
			End If

			' Overwrites the file rather than appending to it.
			srWriter = New StreamWriter(sFile, False)

			For iSpeaker = 0 To mClients.GetUpperBound(0)
				With mClients(iSpeaker)

					' Fields are joined with "|" in ProcessLine's order; only CrLf is encoded, as
					' "<CR>", and nothing else is escaped.
					sLine = .ShortName + "|" + .Created + "|" + .LegalName + "|" + .DateBirth + "|" + .SSN + "|" + .PhoneCell + "|" + .PhoneHome + "|" + .PhoneWork + "|" + _
		        .AddressPhysical.Replace(vbCrLf, "<CR>") + "|" + .AddressPostOffice.Replace(vbCrLf, "<CR>") + "|" + .City + "|" + .State + "|" + .Parish + "|" + _
		        .MaritalStatus + "|" + .DateMarriage + "|" + .MarriagePlace + "|" + .LegalNameSpouse + "|" + .DateBirthSpouse + "|" + .SSNSpouse + "|" + _
		        .Discovery(0) + "|" + .Discovery(1) + "|" + .Discovery(2) + "|" + .Discovery(3) + "|" + .Discovery(4) + "|" + .Discovery(5) + "|" + .Discovery(6) + "|" + .Discovery(7) + "|" + .Discovery(8) + "|" + .Discovery(9) + "|" + _
		        .LegalNeeds.Replace(vbCrLf, "<CR>") + "|" + .LegalNeedsAdditional.Replace(vbCrLf, "<CR>")
				End With

				srWriter.WriteLine(sLine)
			Next

			srWriter.Close()

		Catch excp As Exception

			Main.gLogger.WriteException(excp, "DatabaseSpeakerInformation", "WriteData")

		End Try

	End Sub

	'////////////////////////////////////////////////////////////////////////////////////////

End Class
