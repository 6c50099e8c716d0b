' Reads the format and the position of the sound data in a RIFF/WAVE file, and cuts a time span of
' that sound into a new WAVE file. WaveCrop owns a WaveHeader. Setting bstrFileName makes the
' header walk the file's chunks. Extract then uses the header's fmt bytes, data offset and data
' length to turn the two times into byte offsets and write the clip. bstrFileName must be set
' before Extract: until then Format is Nothing and Extract returns False.
Imports System.IO

Namespace Global.SPEECHCATWAVEUTILLib

    ''' <summary>
    ''' The format of a RIFF/WAVE file, read from its "fmt " chunk when SourceFileName is set; a file
    ''' that can't be read as WAVE leaves every value 0.
    ''' </summary>
    Public Class WaveHeader
        Private msFile As String = ""
        ''' <summary>
        ''' The fmt chunk's body is kept whole so that Extract can copy it unchanged into the clip.
        ''' </summary>
        Friend Format() As Byte = Nothing
        Friend DataStart As Long
        Friend DataLength As Long

        Public Property SourceFileName() As String
            Get
                Return msFile
            End Get
            Set(ByVal Value As String)
                ' Every value is cleared before reading, so a file that stops early never keeps
                ' values from the previous file.
                msFile = Value
                Format = Nothing
                DataStart = 0
                DataLength = 0
                Try
                    Using br As New BinaryReader(IO.File.OpenRead(Value))
                        If Chunk(br) <> "RIFF" Then Exit Property
                        br.ReadUInt32()
                        If Chunk(br) <> "WAVE" Then Exit Property
                        ' A chunk header takes 8 bytes, a four-character ID and a 32-bit size, so
                        ' fewer bytes left end the walk.
                        Do While br.BaseStream.Position + 8 <= br.BaseStream.Length
                            Dim sId As String = Chunk(br)
                            Dim lSize As Long = br.ReadUInt32()
                            If sId = "fmt " Then
                                Format = br.ReadBytes(CInt(lSize))
                            ElseIf sId = "data" Then
                                DataStart = br.BaseStream.Position
                                ' A size larger than the bytes that remain is capped: data
                                ' declared as 4000 bytes with only 1000 left in the file gives
                                ' DataLength 1000.
                                DataLength = Math.Min(lSize, br.BaseStream.Length - DataStart)
                                Exit Do
                            Else
                                br.BaseStream.Seek(lSize, SeekOrigin.Current)
                            End If
                            ' Chunk bodies are padded to an even length, so the pad byte after a
                            ' 17-byte body is skipped here.
                            If (lSize And 1) = 1 Then br.BaseStream.Seek(1, SeekOrigin.Current)
                        Loop
                    End Using
                Catch ex As Exception
                    Format = Nothing
                End Try
            End Set
        End Property

        Private Shared Function Chunk(ByVal br As BinaryReader) As String
            Return Text.Encoding.ASCII.GetString(br.ReadBytes(4))
        End Function

        ''' <summary>
        ''' A missing fmt chunk, or one too short for the field, gives 0 instead of throwing, so the
        ''' properties below read 0.
        ''' </summary>
        Private Function FormatValue(ByVal iOffset As Integer, ByVal iBytes As Integer) As Integer
            If Format Is Nothing OrElse Format.Length < iOffset + iBytes Then Return 0
            If iBytes = 2 Then Return BitConverter.ToUInt16(Format, iOffset)
            Return BitConverter.ToInt32(Format, iOffset)
        End Function

        ''' <summary>
        ''' Channels, bytes per second and block align sit at offsets 2, 8 and 12 of the standard
        ''' fmt layout.
        ''' </summary>
        Public ReadOnly Property Channels() As Integer
            Get
                Return FormatValue(2, 2)
            End Get
        End Property

        Public ReadOnly Property BytesPerSecond() As Integer
            Get
                Return FormatValue(8, 4)
            End Get
        End Property

        Public ReadOnly Property BlockAlign() As Integer
            Get
                Return FormatValue(12, 2)
            End Get
        End Property

        ''' <summary>
        ''' The length of the sound in seconds.
        ''' </summary>
        Public ReadOnly Property TotalTime() As Double
            Get
                If BytesPerSecond = 0 Then Return 0
                ' A DataLength of 529200 bytes at 176400 bytes per second gives 3 seconds.
                Return DataLength / BytesPerSecond
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Copies the span dStartTime to dEndTime (seconds) of the WAVE file bstrFileName into a new
    ''' WAVE file bstrClipFileName of the same format.
    ''' </summary>
    Public Class WaveCrop
        Private mHeader As New WaveHeader
        Public bstrClipFileName As String = ""
        Public dStartTime As Double
        Public dEndTime As Double

        Public Property bstrFileName() As String
            Get
                Return mHeader.SourceFileName
            End Get
            Set(ByVal Value As String)
                mHeader.SourceFileName = Value
            End Set
        End Property

        Public ReadOnly Property dTotalTime() As Double
            Get
                Return mHeader.TotalTime
            End Get
        End Property

        ''' <summary>
        ''' False when the source isn't a WAVE file, the span is empty or the clip can't be written.
        ''' </summary>
        Public Function Extract() As Boolean
            With mHeader
                If .Format Is Nothing OrElse .BlockAlign = 0 Then Return False
                ' Both ends are rounded down to whole frames, so the clip never splits a frame. At
                ' 176400 bytes per second with BlockAlign 4, a start of 0.00001 s gives 1.764,
                ' CLng makes that 2, and 2 \ 4 * 4 is 0. A negative start counts as 0.
                Dim lStart As Long = (CLng(Math.Max(0, dStartTime) * .BytesPerSecond) \ .BlockAlign) * .BlockAlign
                Dim lEnd As Long = Math.Min(.DataLength, (CLng(dEndTime * .BytesPerSecond) \ .BlockAlign) * .BlockAlign)
                ' An end at or before the start, such as a negative end time, gives no clip.
                If lEnd <= lStart Then Return False
                Try
                    Dim abData(CInt(lEnd - lStart) - 1) As Byte
                    Using fs As FileStream = IO.File.OpenRead(.SourceFileName)
                        fs.Seek(.DataStart + lStart, SeekOrigin.Begin)
                        fs.Read(abData, 0, abData.Length)
                    End Using
                    Using bw As New BinaryWriter(IO.File.Create(bstrClipFileName))
                        bw.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
                        ' The RIFF size counts everything after this field: 4 bytes for WAVE, 8
                        ' for the fmt header, the fmt body, 8 for the data header, and the data.
                        ' That is 20 plus the two bodies, so a 16-byte fmt and 1000 data bytes
                        ' give 1036.
                        bw.Write(CUInt(20 + .Format.Length + abData.Length))
                        bw.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
                        bw.Write(CUInt(.Format.Length))
                        bw.Write(.Format)
                        bw.Write(Text.Encoding.ASCII.GetBytes("data"))
                        bw.Write(CUInt(abData.Length))
                        bw.Write(abData)
                    End Using
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End With
        End Function
    End Class

End Namespace
