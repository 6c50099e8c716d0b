Imports System.Text
Imports PrimS.Telnet

''' <summary>
''' Sends caption text to the first configured receiver over a PrimS.Telnet client, writing encoded
''' bytes straight to the connection.
''' </summary>
Public Class RealTimeFeedSenderInternetLine21Telnet
    Inherits RealTimeFeedSenderInternetLine21

    Public Sub New(ByVal sStyleFile As String)
        MyBase.New(sStyleFile)
        ' ASCII encoding replaces any character outside the 7-bit range with '?', so accented text
        ' does not reach the receiver intact.
        mEncoding = Encoding.ASCII
    End Sub

    Private Const LOGIN_TIMEOUT As Integer = 1500
    Private mClient As PrimS.Telnet.Client
    Public Overrides Function Connect() As Boolean

        Try

            ' These flags mark the feed as a captioning feed and clear the other feed kinds before
            ' a connection is attempted.
            mfCaptioningFeed = True
            mfCaseView = False
            mfLiveNote = False
            mfSpeechCAT = False

            ' Only index 0 of the receiver address and port lists is used. A port that CInt cannot
            ' convert throws, and the catch returns False.
            mClient = New PrimS.Telnet.Client(mStyle.ReceiversIPAddress(0), CInt(mStyle.ReceiversIPPort(0)), Nothing)
            If mStyle.RealtimeHasUserPass Then
                Dim whoCares As New List(Of String)()
                ' The login result becomes the connected flag. It waits up to LOGIN_TIMEOUT
                ' milliseconds, and the collected list is never read afterwards.
                mfConnected = mClient.TryLogin(mStyle.UserName, mStyle.Password, LOGIN_TIMEOUT, whoCares, ">", vbCr)
            Else
                mfConnected = mClient.IsConnected
            End If

        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealTimeFeedSenderInternetLine21Telnet", "Connect")
            mfConnected = False
        End Try
        Return mfConnected
    End Function

    ''' <summary>
    ''' Needs mClient from a successful Connect. The bytes are written exactly as encoded, with no
    ''' line ending added.
    ''' </summary>
    Protected Overrides Sub EncodedSend(ByVal iIndex As Integer, ByVal sText As String)
        mClient.WriteRawBytes(mEncoding.GetBytes(sText))

    End Sub

    Public Overrides Sub Disconnect()

        Try
            ' The flag is cleared first, so it reads False even if the teardown below throws.
            mfConnected = False
            DisconnectLine21()
            ' Just close the socket
            If mClient IsNot Nothing Then
                mClient.Dispose()
                ' Clearing the field makes a second Disconnect skip the Dispose. Sending again
                ' needs a new Connect.
                mClient = Nothing
            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "RealtimeFeedSenderInternetLine21", "Disconnect")
        End Try

    End Sub

End Class
