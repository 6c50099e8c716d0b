''' <summary>
''' Runs the whole licence check from the constructor, so a caller only reads Registered, the
''' edition properties and ProductName afterwards. Each edition is one index shared by msName,
''' miRegisterOptions, mfCheckOnly and the Product enum. The four must stay in the same order: index
''' 0 pairs the first name with option 19 and Product.SpeechCatPro.
''' </summary>
Public Class Registration

    ''' <summary>
    ''' Comes from RegistrationHelper.GetActiveKeys; when it is Nothing, both checks return False at
    ''' once without reading anything.
    ''' </summary>
    Private ASkeys As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' These option numbers are used as registry value names. An edition's stored registration is
    ''' the value named by its number, for example "20" for the remote scopist edition.
    ''' </summary>
    Const mkiRegisterOptionRemoteScopist As Integer = 20
    Const mkiRegisterOptionTranscriptionist As Integer = 17
    Const mkiRegisterOptionWriter As Integer = 16
    Const mkiRegisterOptionSpeechCATPro As Integer = 19
    Const mkiRegisterOptionGarrozoPro As Integer = 7
    Const mkiRegisterOptionMediaController As Integer = 12
    Const mkiRegisterOptionLegalPro As Integer = 13
    Const mkiRegisterOptionGarrozoLite As Integer = 14
    ''' <summary>
    ''' Same order as the Product enum, so msName(mProduct) gives the edition's display name.
    ''' </summary>
    Private msName() As String = {"SpeechCAT Pro", "Remote Scopist", "Transcriptionist", "GarroZo Pro", "Media Controller", "Legal Pro", "GarroZo Lite", _
                                "SpeechCART"}
    ''' <summary>
    ''' Same order as the Product enum, so index 7 (Product.CART) reads the value named 16
    ''' (mkiRegisterOptionWriter).
    ''' </summary>
    Private miRegisterOptions() As Integer = {mkiRegisterOptionSpeechCATPro, mkiRegisterOptionRemoteScopist, mkiRegisterOptionTranscriptionist, mkiRegisterOptionGarrozoPro, _
                                                mkiRegisterOptionMediaController, mkiRegisterOptionLegalPro, mkiRegisterOptionGarrozoLite, mkiRegisterOptionWriter}
    ''' <summary>
    ''' One flag per Product member below Count (eight). The constructor never sets the LegalPro or
    ''' CART flags, so they stay False.
    ''' </summary>
    Private mfCheckOnly(7) As Boolean
    ''' <summary>
    ''' Count stands for no edition; Registered stays False until SetRegistered stores a real member
    ''' here.
    ''' </summary>
    Private mProduct As Product = Product.Count
    Private mfRegistered As Boolean
    Private mfSilentMode As Boolean

    ''' <summary>
    ''' Either checks only the editions flagged by the fOnly arguments, or, when none is flagged,
    ''' scans every edition with DoZENREMEXSecurity2. Any success exits early. Otherwise a non-silent run
    ''' ends at TerminateNotRegistered. An exception is logged and leaves the object unregistered
    ''' without any prompt.
    ''' </summary>
    Public Sub New(ByVal fSilentMode As Boolean, ByVal fOnlySpeechCAT As Boolean, ByVal fOnlyRemoteScopist As Boolean, ByVal fOnlyTranscriptionist As Boolean, ByVal fOnlyGarrozoPro As Boolean, _
        ByVal fOnlyMediaController As Boolean, ByVal fOnlyGarrozoLite As Boolean)

        Dim i As Integer
        Dim fSpecialCheck As Boolean

        Try
            ASkeys = RegistrationHelper.GetActiveKeys()
            mfSilentMode = fSilentMode
            mfCheckOnly(Product.SpeechCatPro) = fOnlySpeechCAT
            mfCheckOnly(Product.RemoteScopist) = fOnlyRemoteScopist
            mfCheckOnly(Product.Transcriptionist) = fOnlyTranscriptionist
            mfCheckOnly(Product.GarrozoPro) = fOnlyGarrozoPro
            mfCheckOnly(Product.MediaController) = fOnlyMediaController
            mfCheckOnly(Product.GarrozoLite) = fOnlyGarrozoLite

            For i = 0 To Product.Count - 1
                If mfCheckOnly(i) Then
                    fSpecialCheck = True
                    gLogger.Write("Checking only: " & msName(i))
                    ' When not silent, only the first flagged edition is tried. A failure there
                    ' has usually already prompted inside DoZENREMEXSecurity. In silent mode every
                    ' flagged edition is tried in enum order.
                    If DoZENREMEXSecurity(i) Then Exit Sub 'If all is good then just leave here
                    If Not fSilentMode Then
                        Exit For
                    End If
                End If
            Next i
            ' The general scan runs only when no edition was flagged, so a failed flagged check
            ' goes straight to the not-registered prompt.
            If fSpecialCheck = False Then
                If DoZENREMEXSecurity2() Then
                    gLogger.Write("Valid Registry via Security method 2")
                    Exit Sub 'If all is good then just leave here
                End If
            End If

            If Not mfSilentMode Then
                TerminateNotRegistered()
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Registration", "New")
        End Try
    End Sub

    ''' <summary>
    ''' Decrypts the machine serial held in value "X" and then this edition's value. It accepts the
    ''' edition only if the plain text begins with "PASS". It returns True only after SetRegistered;
    ''' every other path falls out with the default False or ends the process.
    ''' </summary>
    Private Function DoZENREMEXSecurity(ByVal iOption As Integer) As Boolean
        Dim sEncryptionSerialNumber As String, sHDSerial As String, sUnEncryptionSerialNumber As String, sRegistration As String, sNotExpired As String
        Dim sProduct() As String
        Try
            If ASkeys Is Nothing Then
                Return False
            Else
                sEncryptionSerialNumber = CType(ASkeys.GetValue("X", ""), String)
                If sEncryptionSerialNumber = "" Then
                    Return False
                End If
                sHDSerial = Utils.GetHDSerial()
                ' The key includes this machine's disk serial, so value X only decrypts under the
                ' disk serial it was made with.
                sUnEncryptionSerialNumber = Security.Cryptography.DecryptString(sEncryptionSerialNumber, sHDSerial & "KEY_SUFFIX_PLACEHOLDER", "SALT_PLACEHOLDER")
                ' Logs against the upper bound (7), not the number of editions (8).
                gLogger.Write("Checking " & iOption.ToString & " of " & miRegisterOptions.GetUpperBound(0).ToString)
                sRegistration = CType(ASkeys.GetValue(miRegisterOptions(iOption), ""), String)
                ' A missing value prompts when not silent, yet the function still returns False.
                If sRegistration = "" Then
                    If Not mfSilentMode Then
                        TerminateNotRegistered()
                    End If
                Else
                    ' The key starts with the option number, so each edition's value only decrypts
                    ' under its own number, for example "19" followed by the serial.
                    sNotExpired = Security.Cryptography.DecryptString(sRegistration, miRegisterOptions(iOption) & sUnEncryptionSerialNumber & "KEY_SUFFIX_PLACEHOLDER", "SALT_PLACEHOLDER")
                    If Microsoft.VisualBasic.Left(sNotExpired, "PASS".Length) = "PASS" Then
                        ' Fields after "PASS": 1 is the support end date, 2 the limited day count,
                        ' 3 the limited start date and 4 the expiry date. With fewer than five
                        ' fields, sProduct(4) throws, which is logged and returns False.
                        sProduct = Split(sNotExpired, "|")
                        If Not sProduct(4) = "" Then
                            ' Past the expiry date the process ends. Otherwise it warns while
                            ' fewer than 30 calendar days remain, so an expiry 10 days ahead shows
                            ' "10 Days".
                            If Now > CDate(sProduct(4)) Then 'See if registration has ended on the Year you registered
                                MsgBox("This Product has Expired!!!")
                                End
                            ElseIf DateDiff(DateInterval.Day, Now, CDate(sProduct(4))) < 30 Then
                                MsgBox("This Product key will expire in " & DateDiff(DateInterval.Day, Now, CDate(sProduct(4))).ToString & " Days!!")
                            End If
                        End If
                        If Not sProduct(2) = "" Then 'If a limited registry is on the way...
                            ' The limited end is the field 3 date plus field 2 days. With 90 days,
                            ' the warning starts once fewer than 30 days remain, roughly from day
                            ' 61, and the key stops working after day 90.
                            If Now > DateAdd(DateInterval.Day, CDbl(sProduct(2)), CDate(sProduct(3))) Then 'If the limit has been met then...
                                If MessageBox.Show("This LIMITED Product Key has Expired!  Would you like to run the registration utility?", "No Longer Registered, Please Re-Register", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                    ' Returning False with ShowRegForm already True makes the
                                    ' later TerminateNotRegistered call skip its own prompt.
                                    ' Answering No ends the process.
                                    ShowRegForm = True
                                    Return False
                                Else
                                    End
                                End If
                            ElseIf DateDiff(DateInterval.Day, Now, DateAdd(DateInterval.Day, CDbl(sProduct(2)), CDate(sProduct(3)))) < 30 Then
                                MessageBox.Show("This LIMITED Product key will expire in " & DateDiff(DateInterval.Day, Now, DateAdd(DateInterval.Day, CDbl(sProduct(2)), CDate(sProduct(3)))).ToString & " Days!", "Limited Registration Will Expire")
                            End If
                        End If
                        ' The end of support only warns; registration still succeeds below.
                        If Not sProduct(1) = "" AndAlso Now > CDate(sProduct(1)) Then
                            MsgBox("Support has ended for this Product! Please call BririZo to Renew Today!")
                        End If
                        SetRegistered(CType(iOption, Product))
                        Return True
                    ElseIf Not mfSilentMode Then
                        TerminateNotRegistered()
                    End If
                End If
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Registration", "DoZENREMEXSecutiry")
        End Try
    End Function

    ''' <summary>
    ''' Swaps the first two slash-separated parts, so "a/b/c" becomes "b/a/c". An empty string is
    ''' returned unchanged; input with fewer than three parts throws here, since there is no
    ''' handler.
    ''' </summary>
    Private Function convertToInternational(ByVal sDate As String) As String
        Dim sParts() As String
        If sDate = "" Then
            Return sDate
        Else
            sParts = sDate.Split("/")
            sDate = sParts(1) & "/" & sParts(0) & "/" & sParts(2)
            Return sDate
        End If
    End Function

    ''' <summary>
    ''' Applies the same checks as DoZENREMEXSecurity, but tries every option in array order. The first
    ''' value that decrypts to "PASS" wins. Missing or non-PASS values are skipped without
    ''' prompting, so when nothing matches the loop ends and the default False is returned.
    ''' </summary>
    Private Function DoZENREMEXSecurity2() As Boolean
        Dim sEncryptionSerialNumber As String, sHDSerial As String, sUnEncryptionSerialNumber As String, sRegistration As String, sNotExpired As String
        Dim sProduct() As String
        Dim i As Int32
        Try
            If ASkeys Is Nothing Then
                Return False
            Else
                sEncryptionSerialNumber = CType(ASkeys.GetValue("X", ""), String)
                If sEncryptionSerialNumber = "" Then
                    Return False
                End If
                sHDSerial = Utils.GetHDSerial()
                sUnEncryptionSerialNumber = Security.Cryptography.DecryptString(sEncryptionSerialNumber, sHDSerial & "KEY_SUFFIX_PLACEHOLDER", "SALT_PLACEHOLDER")
                For i = 0 To miRegisterOptions.Length - 1
                    sRegistration = CType(ASkeys.GetValue(miRegisterOptions(i), ""), String)
                    If sRegistration <> "" Then
                        sNotExpired = Security.Cryptography.DecryptString(sRegistration, miRegisterOptions(i) & sUnEncryptionSerialNumber & "KEY_SUFFIX_PLACEHOLDER", "SALT_PLACEHOLDER")
                        If Microsoft.VisualBasic.Left(sNotExpired, "PASS".Length) = "PASS" Then
                            sProduct = Split(sNotExpired, "|")
                            If Not sProduct(4) = "" Then
                                If Now > CDate(sProduct(4)) Then 'See if registration has ended on the Year you registered
                                    MsgBox("This Product has Expired!!!")
                                    End
                                ElseIf DateDiff(DateInterval.Day, Now, CDate(sProduct(4))) < 30 Then
                                    MsgBox("This Product key will expire in " & DateDiff(DateInterval.Day, Now, CDate(sProduct(4))).ToString & " Days!!")
                                End If
                            End If
                            If Not sProduct(2) = "" Then 'If a limited registry is on the way...
                                If Now > DateAdd(DateInterval.Day, CDbl(sProduct(2)), CDate(sProduct(3))) Then 'If the limit has been met then...
                                    If MessageBox.Show("This LIMITED Product Key has Expired!!!  Would you like to run the registration utility?", "No Longer Registered, Please Re-Register", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                        ShowRegForm = True
                                        Return False
                                    Else
                                        End
                                    End If
                                ElseIf DateDiff(DateInterval.Day, Now, DateAdd(DateInterval.Day, CDbl(sProduct(2)), CDate(sProduct(3)))) < 30 Then
                                    MessageBox.Show("This LIMITED Product key will expire in " & DateDiff(DateInterval.Day, Now, DateAdd(DateInterval.Day, CDbl(sProduct(2)), CDate(sProduct(3)))).ToString & " Days!!", "Limited Registration Will Expire")
                                End If
                            End If
                            If Not sProduct(1) = "" AndAlso Now > CDate(sProduct(1)) Then
                                MsgBox("Support has ended for this Product! Please call BririZo to Renew Today!")
                            End If
                            ' The loop index doubles as the Product member because the arrays
                            ' follow enum order.
                            SetRegistered(CType(i, Product))
                            Return True
                        End If
                    End If
                Next
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Registration", "DoZENREMEXSecutiry2")
        End Try
    End Function


    Public ReadOnly Property Registered() As Boolean
        Get
            Return mfRegistered
        End Get
    End Property

    ''' <summary>
    ''' At most one edition property is True, because mProduct holds a single edition once
    ''' registered.
    ''' </summary>
    Public ReadOnly Property SpeechCATPro() As Boolean
        Get
            Return Registered AndAlso mProduct = Product.SpeechCatPro
        End Get
    End Property

    Public ReadOnly Property Transcriptionist() As Boolean
        Get
            Return Registered AndAlso mProduct = Product.Transcriptionist
        End Get
    End Property

    Public ReadOnly Property RemoteScopist() As Boolean
        Get
            Return Registered AndAlso mProduct = Product.RemoteScopist
        End Get
    End Property

    Public ReadOnly Property GarrozoPro() As Boolean
        Get
            Return Registered AndAlso mProduct = Product.GarrozoPro
        End Get
    End Property

    Public ReadOnly Property MediaController() As Boolean
        Get
            Return Registered AndAlso mProduct = Product.MediaController
        End Get
    End Property

    Public ReadOnly Property GarrozoLite() As Boolean
        Get
            Return Registered AndAlso mProduct = Product.GarrozoLite
        End Get
    End Property

    ''' <summary>
    ''' Clears TermApp and ShowRegForm, so a registered run neither terminates nor opens the
    ''' registration form.
    ''' </summary>
    Private Sub SetRegistered(ByVal Product As Product)
        mProduct = Product
        mfRegistered = True
        TermApp = False
        ShowRegForm = False
        gLogger.Write("Registered User, " & msName(mProduct))
    End Sub

    ''' <summary>
    ''' Closes the splash screen first so the prompt is visible. If ShowRegForm is already set it
    ''' does nothing, so the two possible calls in one check ask only once. Answering No ends the
    ''' process; Yes sets ShowRegForm.
    ''' </summary>
    Private Sub TerminateNotRegistered()
        Try
            CloseSplashScreen(False)
            If ShowRegForm Then
            ElseIf MsgBox("This product is not registered.  Would you like to run the registration utility?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Not Registered") = MsgBoxResult.No Then
                End
            Else
                ShowRegForm = True
            End If
        Catch oException As Exception
            gLogger.WriteException(oException, "Registration", "TerminateNotRegistered")
        End Try
    End Sub

    ''' <summary>
    ''' Count is not an edition: it gives the number of editions for the loops and marks "none" in
    ''' mProduct.
    ''' </summary>
    Private Enum Product
        SpeechCatPro
        RemoteScopist
        Transcriptionist
        GarrozoPro
        MediaController
        LegalPro
        GarrozoLite
        CART
        Count
    End Enum

    ''' <summary>
    ''' Falls back to a fixed name when no edition is registered.
    ''' </summary>
    Public ReadOnly Property ProductName() As String
        Get
            If mfRegistered Then
                ProductName = msName(mProduct)
            Else
                ProductName = "BririZo"
            End If
        End Get
    End Property

End Class
