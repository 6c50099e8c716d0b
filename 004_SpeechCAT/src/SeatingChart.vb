''' <summary>
''' A list of seats plus a transparency value. It records when unsaved changes exist, saves and
''' loads the chart as settings keys, finds the seat under a point, and fills seat labels from
''' speaker lists.
''' </summary>
Public Class SeatingChart

#Region " Fields and Properties "

    ''' <summary>
    ''' An untyped list that must contain only Seat objects, because Save, GetSeat and Paint cast or
    ''' enumerate each entry as Seat.
    ''' </summary>
    Private _seats As New ArrayList
    ''' <summary>
    ''' Set by Transparency, Add and Remove, and cleared by Save or the NeedsSave setter. Editing a
    ''' seat's own properties does not set it.
    ''' </summary>
    Private _needsSave As Boolean
    Private _transparency As Integer

    Public Sub New()
    End Sub

    Public Property Transparency() As Integer
        Get
            Return _transparency
        End Get
        Set(ByVal Value As Integer)
            _transparency = Value
            _needsSave = True
        End Set
    End Property

#End Region

#Region " Add, Remove "

    Public Sub Add(ByVal seat As Seat)
        Try
            _seats.Add(seat)
            _needsSave = True
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "Add")
        End Try
    End Sub

    ''' <summary>
    ''' Always returns True, even when the seat was not in the list.
    ''' </summary>
    Public Function Remove(ByVal seatRemove As Seat) As Boolean
        _seats.Remove(seatRemove)
        _needsSave = True
        Return True
    End Function

#End Region

#Region " NeedsSave, Saving to file "

    Public Property NeedsSave() As Boolean
        Get
            Return _needsSave
        End Get
        Set(ByVal Value As Boolean)
            _needsSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes Transparency and Count, then each seat's keys with suffixes 0 to Count-1. Keys left
    ''' from a longer earlier chart stay in the file, but Load reads only up to Count. The flag is
    ''' cleared only if every write succeeds.
    ''' </summary>
    Public Sub Save(ByVal sFile As String)
        Try
            Dim iniFile As New Ini(sFile, "SeatingChart", "")
            iniFile.Key = "Transparency"
            iniFile.SetValue(_transparency)
            iniFile.Key = "Count"
            iniFile.SetValue(_seats.Count)
            For i As Integer = 0 To _seats.Count - 1
                CType(_seats.Item(i), Seat).Save(i, iniFile)
            Next
            _needsSave = False
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "Save")
        End Try
    End Sub

#End Region

#Region " GetSeat - return the Seat at a Point "

    ''' <summary>
    ''' The first labelled seat in list order that contains the point wins. If only ShapeOnly seats
    ''' match, the last matching one is returned. If none match, the result is Nothing.
    ''' </summary>
    Public Function GetSeat(ByVal point As Point) As Seat
        Try
            Dim drawingObject As Seat = Nothing
            Dim drawingObjectShapeOnly As Seat = Nothing
            For Each drawingObject In _seats
                If drawingObject.Contains(point) Then
                    If drawingObject.Type <> Seat.SeatType.ShapeOnly Then
                        'return seats with actors first
                        Return drawingObject
                    Else
                        'seats that are just shapes only
                        drawingObjectShapeOnly = drawingObject
                    End If
                End If
            Next
            'the shapes only may be return here if no other seats
            '    where found
            Return drawingObjectShapeOnly
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "GetSeat")
        End Try
        Return Nothing
    End Function

#End Region

#Region " Load, Paint, UpdateText "

    ''' <summary>
    ''' Appends to the existing seats without clearing them, so loading twice duplicates the seats.
    ''' Each new seat first takes the defaults and then has them overwritten by index i. NeedsSave
    ''' is not changed.
    ''' </summary>
    Public Sub Load(ByVal sFile As String)
        Try
            Dim iniFile As New Ini(sFile, "SeatingChart", "")
            iniFile.Key = "Transparency"
            iniFile.GetValue(_transparency, 0)
            iniFile.Key = "Count"
            Dim iCount As Integer
            iniFile.GetValue(iCount, 0)
            Dim newSeat As Seat
            For i As Integer = 0 To iCount - 1
                newSeat = New Seat
                newSeat.Load(i, iniFile)
                _seats.Add(newSeat)
            Next
        Catch ex As Exception
            ' A failure here is logged under the name "Save".
            gLogger.WriteException(ex, "SeatingChart", "Save")
        End Try
    End Sub

    ''' <summary>
    ''' Seats are painted at their actual positions in list order, so later seats cover earlier
    ''' ones.
    ''' </summary>
    Public Sub Paint(ByVal g As Graphics)
        Try
            For Each s As Seat In _seats
                s.Paint(False, g)
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "Add")
        End Try
    End Sub

    ''' <summary>
    ''' A speaker seat with Number 3 takes speakers(2). Every other type, including ShapeOnly, takes
    ''' its text from untrans. A failed lookup is logged, the seat keeps its old text, and the loop
    ''' continues.
    ''' </summary>
    Public Sub UpdateText(ByVal speakers As Speakers, ByVal untrans As SpeakerUntrans)
        Try
            Dim currentSeat As Seat
            For Each currentSeat In _seats
                If currentSeat.Type = Seat.SeatType.Speaker Then
                    Try
                        ' The speaker list's own item (Speakers' default property is its configuration names).
                        currentSeat.Text = CType(speakers, SpeakerUntrans)(currentSeat.Number - 1)
                    Catch
                        gLogger.Write("ech")
                    End Try
                Else
                    Try
                        currentSeat.Text = untrans(currentSeat.Number - 1)
                    Catch
                        gLogger.Write("ech2")
                    End Try
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "UpdateText")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike UpdateText, a lookup failure here ends the loop, and the remaining seats keep their
    ''' old text.
    ''' </summary>
    Public Sub UpdateTextFromJob(ByVal job As SpeechCAT.Job)
        Try
            Dim currentSeat As Seat
            For Each currentSeat In _seats
                If currentSeat.Type = Seat.SeatType.Speaker Then
                    currentSeat.Text = job.Speakers(currentSeat.Number - 1)
                Else
                    currentSeat.Text = job.Untranslates(currentSeat.Number - 1)
                End If

            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "UpdateTextFromJob")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the first seat whose Number minus one equals index and whose type matches isSpeaker.
    ''' For example, isSpeaker True with index 0 updates the first "Spkr 1" seat. ShapeOnly seats
    ''' are never matched. Returns False when no seat matches or an exception occurs.
    ''' </summary>
    Public Function CheckUpdateText(ByVal isSpeaker As Boolean, ByVal index As Integer, ByVal value As String) As Boolean
        Try
            Dim currentSeat As Seat
            For Each currentSeat In _seats
                If currentSeat.Number - 1 = index Then
                    If currentSeat.Type = Seat.SeatType.Speaker Then
                        If isSpeaker Then
                            currentSeat.Text = value
                            Return True
                        End If
                    ElseIf currentSeat.Type = Seat.SeatType.Untranslate Then ' untranslates
                        If Not isSpeaker Then
                            currentSeat.Text = value
                            Return True
                        End If
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            gLogger.WriteException(ex, "SeatingChart", "UpdateText")
        End Try
    End Function

#End Region

End Class
