Option Explicit On

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' State shared by the whole program: the saved charge configurations.
''' </summary>
Public Class ApplicationState
    Private Shared _current As New ApplicationState()

    ''' <summary>
    ''' The one instance that the program uses.
    ''' </summary>
    Public Shared ReadOnly Property Current() As ApplicationState
        Get
            Return _current
        End Get
    End Property

    Public Property ChargeConfigs() As List(Of ChargeConfig)
        Get
            Return _chargeConfigs
        End Get
        Set(ByVal value As List(Of ChargeConfig))
            _chargeConfigs = value
        End Set
    End Property
    Private _chargeConfigs As New List(Of ChargeConfig)

    ''' <summary>
    ''' A charge's Children is a List(Of Entity), so the serializer must be told about Force.
    ''' </summary>
    Private Shared Function CreateSerializer() As XmlSerializer
        Return New XmlSerializer(GetType(List(Of ChargeConfig)), New Type() {GetType(Force)})
    End Function

    ''' <summary>
    ''' Writes the whole list to the file as XML.
    ''' </summary>
    Public Sub SaveChargeConfigs(ByVal path As String)
        Using writer As New StreamWriter(path)
            CreateSerializer().Serialize(writer, ChargeConfigs)
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the list with the one in the file. A missing file, as at the first start, leaves
    ''' the list as it is; a damaged one throws.
    ''' </summary>
    Public Sub LoadChargeConfigs(ByVal path As String)
        If Not File.Exists(path) Then Return
        Using reader As New StreamReader(path)
            ChargeConfigs = DirectCast(CreateSerializer().Deserialize(reader), List(Of ChargeConfig))
        End Using
    End Sub
End Class
