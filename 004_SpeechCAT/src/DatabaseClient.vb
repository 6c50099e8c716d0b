Imports System.IO

''' <summary>
''' Maintains a database of Client objects.
''' </summary>
''' <remarks></remarks>
Public Class DatabaseClient
    Inherits Database

    Private mClients() As Client

    Public Sub New()
        'Change member variables as appropriate.
        Try
            ' As with speakers, both paths are set before Me.Load() runs, and any exception is
            ' only logged, leaving the client list possibly Nothing.
            msFile = gProduct.FileClient
            msFileBackup = gProduct.FileClientBackup

            Me.Load()
        Catch ex As Exception
            gLogger.WriteException(ex, "New", "SpeakerInformationDatabase")
        End Try
    End Sub

    ''' <summary>
    ''' Selected Client
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Client() As Client
        Get
            ' Returns the client at miIndex when Selected is true, otherwise the Nothing it starts
            ' with.
            Dim oClient As Client = Nothing
            If Me.Selected Then
                oClient = mClients(miIndex)
            End If
            Return oClient
        End Get
        Set(ByVal Value As Client)
            ' Replacing the selected client re-sorts the array so LocalFind's binary search keeps
            ' working. miIndex then follows the replaced client.
            If Selected = True Then
                mClients(miIndex) = Value
                Array.Sort(mClients)
                miIndex = Array.IndexOf(mClients, Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Collection of Clients.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Clients() As Client()
        Get
            ' The live array is returned, not a copy, so edits through it change this database.
            Return mClients
        End Get
        Set(ByVal Value As Client())
            ' A new array is stored unsorted, so Sort must run before LocalFind.
            mClients = Value
        End Set
    End Property

    ''' <summary>
    ''' Sorts the collection by short name.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Sort()
        Try

            ' Clients are ordered by their own comparison, and a list that is Nothing is skipped.
            If mClients Is Nothing = False Then
                Array.Sort(mClients)
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "SpeakerInformationDatabase", "Sort")

        End Try
    End Sub

    ''' <summary>
    ''' Adds a data object to the collection.
    ''' </summary>
    ''' <param name="oData">Data object to add.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub AddObject(ByVal oData As Object)
        Try
            Dim oObject As Client = DirectCast(oData, Client)
            Dim iCount As Integer

            If mClients Is Nothing Then
                iCount = 0
            Else
                ' The new client goes one past the current upper bound, and a list that is Nothing
                ' gives index 0.
                iCount = mClients.GetUpperBound(0) + 1
            End If

            ' The array grows by one slot per add and the client is appended unsorted.
            ReDim Preserve mClients(iCount)
            mClients(iCount) = oObject
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "AddObject", "AddData")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current number of data objects.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property Count() As Integer
        Get
            ' A list that is Nothing reaches the end without a Return, so Count is 0.
            If mClients Is Nothing = False Then
                Return mClients.GetLength(0)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Sets or returns the created of the data object at the
    ''' specified index.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Protected Overrides Property Created(ByVal iIndex As Integer) As String
        Get
            ' An index at or beyond Count gives Nothing here, and the setter ignores it.
            If Count > 0 AndAlso iIndex < Count Then
                Return mClients(iIndex).Created
            End If
        End Get
        Set(ByVal Value As String)
            If Count > 0 AndAlso iIndex < Count Then
                mClients(iIndex).Created = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Process a line from the configuration file.
    ''' </summary>
    ''' <param name="sFields"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ProcessLine(ByVal sFields() As String)
        Try
            ' Every client record must carry all 31 fields, numbered 0 to 30, in the order
            ' WriteData writes them. A shorter line throws, is logged and adds no client.
            Dim newClient As New Client
            With newClient
                .ShortName = sFields(0)
                .Created = sFields(1)
                .LegalName = sFields(2)
                .DateBirth = sFields(3)
                .SSN = sFields(4)
                .PhoneCell = sFields(5)
                .PhoneHome = sFields(6)
                .PhoneWork = sFields(7)
                ' <CR> tokens in the address and legal-needs fields are turned back into the line
                ' breaks WriteData replaced.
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
                ' Fields 19 to 28 fill the ten dependant slots 0 to 9 in order.
                .DependantLegalName(0) = sFields(19)
                .DependantLegalName(1) = sFields(20)
                .DependantLegalName(2) = sFields(21)
                .DependantLegalName(3) = sFields(22)
                .DependantLegalName(4) = sFields(23)
                .DependantLegalName(5) = sFields(24)
                .DependantLegalName(6) = sFields(25)
                .DependantLegalName(7) = sFields(26)
                .DependantLegalName(8) = sFields(27)
                .DependantLegalName(9) = sFields(28)
                .LegalNeeds = sFields(29).Replace("<CR>", vbCrLf)
                .LegalNeedsAdditional = sFields(30).Replace("<CR>", vbCrLf)
            End With
            'Add the newClient to the database
            Add(newClient, False)

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "ProcessLine")
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected data object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub RemoveSelected()
        Try
            ' Later clients shift left over the removed one, then the array shrinks by one. With
            ' two clients and miIndex 1, the loop runs from 1 to 0, so nothing is copied and only
            ' the first client remains.
            If Selected Then
                Dim iNewSize As Integer
                For i As Integer = miIndex To mClients.GetUpperBound(0) - 1
                    mClients(i) = mClients(i + 1)
                Next

                iNewSize = mClients.GetUpperBound(0) - 1
                ' Removing the only client leaves the array as Nothing.
                If iNewSize >= 0 Then
                    ReDim Preserve mClients(iNewSize)
                Else
                    mClients = Nothing
                End If
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "RemoveSelected")
        End Try
    End Sub

    ''' <summary>
    ''' Sets or returns the short name of the data object at the specified
    ''' index.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides Property ShortName(ByVal iIndex As Integer) As String
        Get
            If Count > 0 AndAlso iIndex < Count Then
                Return mClients(iIndex).ShortName
            End If
        End Get
        Set(ByVal Value As String)
            If Count > 0 AndAlso iIndex < Count Then
                mClients(iIndex).ShortName = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Finds an existing object based on its ShortName.
    ''' </summary>
    ''' <param name="sShortName">Short Name of the object to find.</param>
    ''' <remarks></remarks>
    Public Overrides Sub LocalFind(ByVal sShortName As String)
        Try
            If mClients Is Nothing = False Then
                ' The binary search needs the array sorted and compares each client with the
                ' string through the client's own comparison. A missing name yields a negative
                ' miIndex.
                If sShortName.Length > 0 Then
                    miIndex = Array.BinarySearch(mClients, sShortName)
                Else
                    miIndex = -1
                End If
            Else
                miIndex = -1
            End If
        Catch ex As Exception
            miIndex = -1

            gLogger.WriteException(ex, "DatabaseClientInformation", "LocalFind")
        End Try
    End Sub

    ''' <summary>
    ''' Writes data to a text file.
    ''' </summary>
    ''' <param name="sFile">File to write to.</param>
    ''' <remarks></remarks>
    Public Overrides Sub WriteData(ByVal sFile As String)
        Dim sw As StreamWriter = Nothing
        Try
            ' An empty list leaves the file empty, so Load doesn't take the backup Save has just
            ' made and bring the deleted clients back.
            If mClients Is Nothing = True Then
                IO.File.WriteAllText(sFile, "")    'Nothing to write
                Exit Sub
            End If

            ' The file is rewritten from the start rather than appended to.
            sw = New StreamWriter(sFile, False)
            Dim sRecord As String
            Dim c As Client
            For i As Integer = 0 To mClients.GetUpperBound(0)
                c = mClients(i)
                ' All 31 fields are written in ProcessLine's order, joined by "|". Line breaks in
                ' the addresses and legal needs become <CR> so each client stays on one line.
                sRecord = c.ShortName & "|" & c.Created & "|" & _
                    c.LegalName & "|" & c.DateBirth & "|" & c.SSN & "|" & _
                    c.PhoneCell & "|" & c.PhoneHome & "|" & c.PhoneWork & "|" & _
                    c.AddressPhysical.Replace(vbCrLf, "<CR>") & "|" & c.AddressPostOffice.Replace(vbCrLf, "<CR>") & "|" & _
                    c.City & "|" & c.State & "|" & c.Parish & "|" & c.MaritalStatus & "|" & _
                    c.DateMarriage & "|" & c.MarriagePlace & "|" & _
                    c.LegalNameSpouse & "|" & c.DateBirthSpouse & "|" & c.SSNSpouse & "|" & _
                    c.DependantLegalName(0) & "|" & c.DependantLegalName(1) & "|" & _
                    c.DependantLegalName(2) & "|" & c.DependantLegalName(3) & "|" & _
                    c.DependantLegalName(4) & "|" & c.DependantLegalName(5) & "|" & _
                    c.DependantLegalName(6) & "|" & c.DependantLegalName(7) & "|" & _
                    c.DependantLegalName(8) & "|" & c.DependantLegalName(9) & "|" & _
                    Replace(c.LegalNeeds, vbCrLf, "<CR>") & "|" & Replace(c.LegalNeedsAdditional, vbCrLf, "<CR>")

                c = Nothing
                sw.WriteLine(sRecord)
            Next

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "DatabaseSpeakerInformation", "WriteData")
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

End Class
