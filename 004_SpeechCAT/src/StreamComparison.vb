Imports UtteranceStreamLib

''' <summary>
'''Compares two scripts for differences like changes to the language and stuff
''' </summary>
''' <remarks>Usually used during dictation verification</remarks>
Public Class StreamComparison

#Region "Member Variables"
    ''' <summary>
    ''' Stays True unless the durations differ or any step of loading or walking the streams throws.
    ''' </summary>
    Private mfCanCompare As Boolean = True
    ''' <summary>
    ''' Set only for the length mismatch, so after an exception CanCompare is False while Reason is
    ''' still empty.
    ''' </summary>
    Private msReason As String = ""
#End Region
#Region " Constructor, Destructor "
    ''' <summary>
    ''' All work happens here: both stream files are loaded and walked, and callers then read only
    ''' CanCompare and Reason.
    ''' </summary>
    Public Sub New(ByVal sStreamFileOld As String, ByVal sStreamFileNew As String)
        Try
            Dim oStreamOld As UtteranceStream = New UtteranceStream
            Dim oStreamNew As UtteranceStream = New UtteranceStream
            oStreamOld.Load(sStreamFileOld, Nothing)
            oStreamNew.Load(sStreamFileNew, Nothing)
            ' A mismatch ends construction at once, before any utterance is read.
            If oStreamOld.DurationInMinutes <> oStreamNew.DurationInMinutes Then
                mfCanCompare = False
                msReason = "The dictations are different lengths."
                Return
            End If
            Dim aOldTimes As Integer()
            ReDim aOldTimes(oStreamNew.DurationInMinutes)
            Dim iNewLineStart As Integer
            Dim iNewLineEnd As Integer
            Dim aNewWords As Array() = Nothing
            Dim lBigIndex As Integer
            Dim lNewIndex As Integer
            Dim state As state_t
            ' Walks the new stream one utterance at a time through lBigIndex until
            ' GetWordsByUtterance returns False.
            While oStreamNew.GetWordsByUtterance(lBigIndex, state, iNewLineStart, iNewLineEnd, aNewWords)
                'find the Utterance from Old.
                FindUtterance(oStreamOld, lNewIndex, state, iNewLineStart, iNewLineEnd, aNewWords)
                ' FindUtterance leaves lNewIndex at the old-stream index of the match, so this
                ' step starts the next search just past it and the search only moves forward. For
                ' example, if new utterance 0 matches old utterance 2, the next search begins at
                ' 3. With no match the index is unchanged and still advances by one.
                lNewIndex += 1
                lBigIndex += 1
            End While
        Catch ex As Exception
            mfCanCompare = False
            gLogger.WriteException(ex, "StreamComparison", "New")
        End Try
    End Sub
    Public ReadOnly Property CanCompare() As Boolean
        Get
            CanCompare = mfCanCompare
        End Get
    End Property
    Public ReadOnly Property Reason() As String
        Get
            Reason = msReason
        End Get
    End Property
#End Region


#Region "Private Methods"
    ''' <summary>
    ''' Scans forward from iIndex for the first old utterance whose start and end equal the given
    ''' values exactly. On a match it writes the index, state and words back through the ByRef
    ''' arguments. On no match or an exception it returns False and leaves them untouched.
    ''' </summary>
    Private Function FindUtterance(ByVal oStream As UtteranceStream, ByRef iIndex As Integer, ByRef state As UtteranceStreamLib.state_t, ByVal iTimeStart As Integer, ByVal iTimeEnd As Integer, ByRef words As Array()) As Boolean
        Try
            Dim lNewIndex As Integer = iIndex
            Dim iNewLineStart As Integer
            Dim iNewLineEnd As Integer
            Dim aNewWords As Array() = Nothing
            Dim newstate As state_t

            While oStream.GetWordsByUtterance(lNewIndex, newstate, iNewLineStart, iNewLineEnd, aNewWords)
                If iTimeStart = iNewLineStart AndAlso iTimeEnd = iNewLineEnd Then
                    iIndex = lNewIndex
                    state = newstate
                    words = aNewWords
                    Return True
                End If
                lNewIndex += 1
            End While
            Return False
        Catch ex As Exception
            gLogger.WriteException(ex, "StreamComparison", "FindUtterance")
            Return False
        End Try
    End Function
#End Region

End Class
