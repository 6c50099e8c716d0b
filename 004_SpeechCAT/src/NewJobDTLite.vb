Public Class NewJobDTLite
    Inherits DTLiteJobInformation

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub NewJobDTLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    
    ''' <summary>
    ''' Path of the job's file, used by Cancel. Only the file-taking constructor or the File
    ''' property sets it, so it stays Nothing after the parameterless constructor.
    ''' </summary>
    Private msFile As String

    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, True)
        InitializeComponent()
        Try
            msFile = sFile

            ' Only with login enabled are the saved user, division, room and judge copied onto the
            ' job; otherwise the job keeps whatever values it already had.
            If gOptions.UseLogin Then
                mJob.UserName = gOptions.User
                mJob.Division = gOptions.Division
                mJob.Room = gOptions.Room
                mJob.Judge = gOptions.Judge
            End If
        Catch oEX As Exception
            gLogger.WriteException(oEX, "NewJobDTLite", "New")
        End Try
    End Sub

    Public Property File() As String
        Get
            Return msFile
        End Get
        Set(ByVal Value As String)
            msFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Deletes the job's file if it exists, logging any failure instead of throwing. When msFile is
    ''' Nothing, File.Exists returns False, so nothing is deleted.
    ''' </summary>
    Public Overrides Sub Cancel()
        Try
            If IO.File.Exists(msFile) Then
                IO.File.Delete(msFile)
            End If
        Catch oEx As Exception
            gLogger.WriteException(oEx, "NewJobDTLite", "Cancel")
        End Try
    End Sub
End Class
