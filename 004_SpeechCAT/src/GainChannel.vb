''' <summary>
''' Holds one channel's display name, device and starting gain value.
''' </summary>
Public Class GainChannel
  Public Name As String
  Public Device As String
  Public InitialValue As Integer
End Class
