''' <summary>
''' Captioning form that calls CartHideCaptioning once its components exist and sets
''' mfCaptioningOutput to True on load. SetSize builds a FormSizeSaver with "CART", and SaveSize
''' saves through it, so SetSize must run first or SaveSize throws and only logs.
''' </summary>
Public Class Cart

    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.CartHideCaptioning()

    End Sub

    Private mSizeSaver As FormSizeSaver
    Public Overrides Sub SetSize()
        Try
            mSizeSaver = New FormSizeSaver(Me, "CART", 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "CART", "SetSize")
        End Try

    End Sub
    Public Overrides Sub SaveSize()
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "CART", "SaveSize")
        End Try
    End Sub

    Protected Overrides Sub CaptioningLoad()
        Try
            Me.mfCaptioningOutput = True

        Catch ex As Exception
            gLogger.WriteException(ex, "CART", "CaptioningLoad")
        End Try

    End Sub

End Class
