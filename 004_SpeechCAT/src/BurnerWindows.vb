Imports AudioScribeBurner

Public Class BurnerWindows
   Inherits Burner

#Region "Framework to build a Burner"

   ''' <summary>
   ''' The device library object; its events are forwarded to the base events in the Sink Events
   ''' region.
   ''' </summary>
   Dim WithEvents _burner As AudioScribeBurner.AudioScribeBurner


   Public Sub New(ByVal timerOneShot As System.Windows.Forms.Timer)
      MyBase.New(timerOneShot)
      _burner = New AudioScribeBurner.AudioScribeBurner
   End Sub

   Public Overrides Sub Cancel()
      _burner.cancel()
   End Sub

   Public Overrides Function IsError() As Boolean
      Return (_burner.isError())
   End Function

   Public Overrides Function Burn() As Boolean
      ' Cleared before each burn so a too-large result from an earlier burn does not linger; the
      ' LogMessage handler sets it again.
      mfIsFileToBig = False
      ' Passes the application-wide eject option to the library before burning.
      _burner.setEject(gOptions.EjectMedia)

      ' Builds an array the size of every slot in mFiles and fills it with the source paths
      ' (Text1), not the destination names; these go to the library together with the temp folder.
      Dim sFiles(mFiles.GetUpperBound(0)) As String
      Dim i As Integer
      For i = 0 To sFiles.GetUpperBound(0)
         sFiles(i) = mFiles(i).Text1
      Next
      Return _burner.burn(sFiles, gProduct.PathTemp)

   End Function

   Public Overrides Sub Disconnect()

   End Sub

   Public Overrides Sub DisconnectAndReconnect()

   End Sub

   Public Overrides Sub Eject()
      _burner.eject()
   End Sub

   Public Overrides ReadOnly Property IsBurning() As Boolean
      Get
         Return (_burner.isBurning())
      End Get
   End Property

   Public Overrides Function SelectDrive(ByVal sDrive As String) As Boolean
      Return (_burner.setDrive(sDrive))
   End Function

   Public Overrides Sub SetCDDVD(ByVal fCD As Boolean)

   End Sub

   ''' <summary>
   ''' Reports DVD support unconditionally, without asking the drive.
   ''' </summary>
   Public Overrides Function SupportsDVD() As Boolean
      Return True
   End Function

   Public Overrides ReadOnly Property BadMedia() As Boolean
      Get
         ' The media counts as bad whenever the library reports zero free space.
         Return (_burner.totalSizeFree() = 0)
      End Get
   End Property

   Public Overrides ReadOnly Property TotalKB() As Integer
      Get
         ' Divides the free size by 1024, and CInt rounds to the nearest whole number with ties
         ' going to even, so 1536 gives 2; TotalKB and AvailableKB return the same value.
         Return CInt(_burner.totalSizeFree() / 1024)
      End Get
   End Property

   Public Overrides ReadOnly Property AvailableKB() As Integer
      Get
         Return CInt(_burner.totalSizeFree() / 1024)
      End Get
   End Property

#End Region

#Region "Sink Events"

   Private Sub _burner_ErrorBurningDisc(ByVal sender As Object, ByVal e As EventArgs) Handles _burner.ErrorBurningDisc
      ' A failed burn and a finished burn both end in BurnComplete, with True marking the error.
      RaiseBurnComplete(True)
   End Sub

   Private Sub _burner_ErrorMessage(ByVal sender As Object, ByVal e As MessageEventArgs) Handles _burner.ErrorMessage
      RaiseErrorMessage(e.Message)
   End Sub

   Private Sub _burner_GoodMessage(ByVal sender As Object, ByVal e As MessageEventArgs) Handles _burner.GoodMessage
      RaiseGoodMessage(e.Message)
   End Sub

   Private Sub _burner_Progress(ByVal sender As Object, ByVal e As ProgressEventArgs) Handles _burner.Progress
      RaiseProgress(e.Percent)
   End Sub

   Private Sub _burner_StartedBurning(ByVal sender As Object, ByVal e As EventArgs) Handles _burner.StartedBurning
      RaiseGoodMessage("Burning " & Now.ToString)
   End Sub

   Private Sub _burner_StartedFinalizing(ByVal sender As Object, ByVal e As EventArgs) Handles _burner.StartedFinalizing
      ' No time estimate is available here, so zero seconds is passed.
      RaiseClosingDisc(0)
   End Sub

   Private Sub _burner_BurningComplete(ByVal sender As Object, ByVal e As EventArgs) Handles _burner.BurningComplete
      RaiseBurnComplete(False)
   End Sub

   Private Sub _burner_LogMessage(ByVal sender As Object, ByVal e As MessageEventArgs) Handles _burner.LogMessage
      ' A log line starting with this file-system error is how an oversized file is detected; the
      ' line is still written to the log.
      If e.Message.StartsWith("Create File System Error: Data file is too large for 'ISO9660/Joliet' file system.") Then
         mfIsFileToBig = True
      End If
      gLogger.Write(e.Message)
   End Sub

   Private Sub _burner_LogErrorMessage(ByVal sender As Object, ByVal e As AudioScribeBurner.ErrorMessageEventArgs) Handles _burner.LogErrorMessage
      gLogger.WriteException(e.ex, "From Burner", e.Message)
   End Sub

#End Region
End Class
