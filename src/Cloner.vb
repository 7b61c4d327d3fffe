Option Explicit On

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Deep copies through binary serialization, so every field of the copied object must be
''' serializable.
''' </summary>
Public Class Cloner
    Private Sub New()
    End Sub

    Public Shared Function CreateClone(Of T)(ByVal source As T) As T
        Using stream As New MemoryStream()
            Dim formatter As New BinaryFormatter()
            formatter.Serialize(stream, source)
            stream.Position = 0
            Return DirectCast(formatter.Deserialize(stream), T)
        End Using
    End Function
End Class
