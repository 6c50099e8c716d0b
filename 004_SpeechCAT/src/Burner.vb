Option Strict On
Option Explicit On

''' <summary>
''' The app talks only to this base type; a subclass wires its device library's events to the
''' protected Raise helpers below.
''' </summary>
Public MustInherit Class Burner

   ' abstract interface that must be implemented by any specific
   ' implements of a Burner.  Used by the App through
   ' this common interface

   ' events that call back to the app
   Public Event Progress As ProgressEventHandler
   Public Event PreparingBurn As PreparingBurnEventHandler
   Public Event ClosingDisc As ClosingDiscEventHandler
   Public Event BurnComplete As BurnCompleteEventHandler
   Public Event AfterBurnComplete As AfterBurnCompleteEventHandler
   Public Event GoodMessage As GoodMessageEventHandler
   Public Event WarningMessage As WarningMessageEventHandler
   Public Event ErrorMessage As ErrorMessageEventHandler

   ' common data
   Protected mDevices As SpeechCAT.CdRomDevices
   ''' <summary>
   ''' Counts the entries added since the last Reset; mFiles can hold more slots than this, so the
   ''' lookups below check against the count.
   ''' </summary>
   Protected miFileCount As Integer
   Protected mFiles As MemoryTextPair()
   Protected WithEvents mtimerOneShot As System.Windows.Forms.Timer
   ''' <summary>
   ''' Implementations clear this at the start of a burn and set it when the burn reports a file too
   ''' large; the app reads it through IsFileToBig.
   ''' </summary>
   Protected mfIsFileToBig As Boolean

   Public MustOverride ReadOnly Property BadMedia() As Boolean
   Public MustOverride Sub Cancel()
   Public MustOverride ReadOnly Property IsBurning() As Boolean
   Public MustOverride ReadOnly Property TotalKB() As Integer
   Public MustOverride ReadOnly Property AvailableKB() As Integer
   Public MustOverride Function Burn() As Boolean
   Public MustOverride Function SelectDrive(ByVal sDrive As String) As Boolean
   Public MustOverride Function SupportsDVD() As Boolean
   Public MustOverride Sub SetCDDVD(ByVal fCD As Boolean)
   Public MustOverride Sub Eject()
   Public MustOverride Function IsError() As Boolean
   Public MustOverride Sub Disconnect()
   Public MustOverride Sub DisconnectAndReconnect()

   ''' <summary>
   ''' Creates the device list that FoundDrive and FirstDrive read; the timer is only stored for
   ''' implementations to use.
   ''' </summary>
   Public Sub New(ByVal timerOneShot As System.Windows.Forms.Timer)
      MyBase.New()
      mDevices = New SpeechCAT.CdRomDevices
      mtimerOneShot = timerOneShot
   End Sub

   Public ReadOnly Property IsFileToBig() As Boolean
      Get
         Return mfIsFileToBig
      End Get
   End Property

   Public ReadOnly Property FoundDrive() As Boolean
      Get
         Try
            ' When FirstBurner is Nothing no Return runs, so the property yields False, the
            ' Boolean default; an empty drive name also gives False.
            If mDevices.FirstBurner Is Nothing = False Then
               Return (mDevices.FirstBurner.Length <> 0)
            End If
         Catch ex As Exception
            Main.gLogger.WriteException(ex, "Burner", "FoundDrive")
            Return (False)
         End Try
      End Get
   End Property

   ''' <summary>
   ''' Can return Nothing or an empty string when no burner was found, so check FoundDrive first.
   ''' </summary>
   Public ReadOnly Property FirstDrive() As String
      Get
         Return (mDevices.FirstBurner)
      End Get
   End Property

   ''' <summary>
   ''' Default property that returns the destination name, the second argument to Add; any index at
   ''' or past FileCount gives Nothing.
   ''' </summary>
   Default ReadOnly Property Files(ByVal iIndex As Integer) As String
      Get
         Dim sResult As String
         sResult = Nothing
         If iIndex < miFileCount Then
            sResult = mFiles(iIndex).Text2
         End If

         Return sResult
      End Get
   End Property
   ''' <summary>
   ''' Same lookup as the default property, but returns the source path that was given first to Add.
   ''' </summary>
   ReadOnly Property FilesOriginal(ByVal iIndex As Integer) As String
      Get
         Dim sResult As String
         sResult = Nothing
         If iIndex < miFileCount Then
            sResult = mFiles(iIndex).Text1
         End If

         Return sResult
      End Get
   End Property

   Public ReadOnly Property FileCount() As Integer
      Get
         Return miFileCount
      End Get
   End Property

   ''' <summary>
   ''' Only the count is cleared; the array keeps its old entries until the next Add resizes it.
   ''' </summary>
   Public Overridable Sub Reset()
      miFileCount = 0
   End Sub

   Public Function Add(ByVal sFileSrc As String, ByVal sFileDest As String) As Boolean
      Try
         ' Resizes the array to FileCount + 1 slots and keeps existing entries. With 2 files it
         ' gets upper bound 2 and the new pair lands at index 2; right after Reset it shrinks back
         ' to a single slot.
         ReDim Preserve mFiles(miFileCount)

         SetAttribute(sFileSrc)
         mFiles(miFileCount) = New MemoryTextPair(sFileSrc, sFileDest)

         ' The file is counted only after the pair is stored, so a failure above leaves FileCount
         ' unchanged; the exception is logged and not rethrown.
         miFileCount += 1
         Return True
      Catch ex As Exception
         Main.gLogger.WriteException(ex, "Burner", "Add")
      End Try
   End Function

   ' events that the burners are going to get then raise
   ' as public events to the app

   Public Delegate Sub ProgressEventHandler(ByVal iPercent As Integer)
   Public Delegate Sub PreparingBurnEventHandler(ByVal iSecondsRemaining As Integer)
   Public Delegate Sub ClosingDiscEventHandler(ByVal iSecondsRemaining As Integer)
   Public Delegate Sub BurnCompleteEventHandler(ByVal fError As Boolean)
   Public Delegate Sub AfterBurnCompleteEventHandler()
   Public Delegate Sub GoodMessageEventHandler(ByVal sMessage As String)
   Public Delegate Sub WarningMessageEventHandler(ByVal sMessage As String)
   Public Delegate Sub ErrorMessageEventHandler(ByVal sMessage As String)

   ''' <summary>
   ''' Subclasses call these Raise helpers to fire the events declared here, because Visual Basic
   ''' only lets the declaring class raise its own events.
   ''' </summary>
   Protected Sub RaiseProgress(ByVal iPercent As Integer)
      RaiseEvent Progress(iPercent)
   End Sub

   Protected Sub RaisePreparingBurn(ByVal iSecondsRemaining As Integer)
      RaiseEvent PreparingBurn(iSecondsRemaining)
   End Sub

   Protected Sub RaiseClosingDisc(ByVal iSecondsRemaining As Integer)
      RaiseEvent ClosingDisc(iSecondsRemaining)
   End Sub

   Protected Sub RaiseBurnComplete(ByVal fError As Boolean)
      RaiseEvent BurnComplete(fError)
   End Sub

   Protected Sub RaiseAfterBurnComplete()
      RaiseEvent AfterBurnComplete()
   End Sub

   Protected Sub RaiseGoodMessage(ByVal sMessage As String)
      Try
         ' Handlers run before the log write, so a handler that throws skips the log line and its
         ' exception is logged instead.
         RaiseEvent GoodMessage(sMessage)
         Main.gLogger.Write("Burn Message: " & sMessage)
      Catch ex As Exception
         Main.gLogger.WriteException(ex, "Burner", "RaiseGoodMessage")
      End Try
   End Sub

   Protected Sub RaiseWarningMessage(ByVal sMessage As String)
      Try
         RaiseEvent WarningMessage(sMessage)
         Main.gLogger.Write("Warning Message: " & sMessage)
      Catch ex As Exception
         Main.gLogger.WriteException(ex, "Burner", "RaiseWarningMessage")
      End Try
   End Sub

   Protected Sub RaiseErrorMessage(ByVal sMessage As String)
      Try
         RaiseEvent ErrorMessage(sMessage)
         Main.gLogger.Write("Error Message: " & sMessage)
      Catch ex As Exception
         Main.gLogger.WriteException(ex, "Burner", "RaiseErrorMessage")
      End Try
   End Sub

End Class
