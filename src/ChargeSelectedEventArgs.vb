Option Explicit On


''' <summary>
''' Event data for a charge selection: one main charge plus any others hit by the same click.
''' </summary>
Public Class ChargeSelectedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Neither argument is checked, and the list is kept by reference, so later changes the caller
    ''' makes to it show here.
    ''' </summary>
    Public Sub New(ByVal c As Charge, ByVal additionalCharges As List(Of Charge))
        SelectedCharge = c
        SelectedCharges = additionalCharges
    End Sub

    ''' <summary>
    ''' Holds the Charge entity that we selected
    ''' </summary>
    Public Property SelectedCharge() As Charge
        Get
            Return _selectedCharge
        End Get
        Set(ByVal value As Charge)
            _selectedCharge = value
        End Set
    End Property
    Private _selectedCharge As Charge

    ''' <summary>
    ''' Holds Charge entities that we may have 'nicked' while clicking on the main one
    ''' </summary>
    Public Property SelectedCharges() As List(Of Charge)
        Get
            Return _selectedCharges
        End Get
        Set(ByVal value As List(Of Charge))
            _selectedCharges = value
        End Set
    End Property
    Private _selectedCharges As List(Of Charge)
End Class
