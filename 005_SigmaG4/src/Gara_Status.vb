''' <summary>
''' Tracks the status of one race: its id, a priority flag, an award flag and a three-dimensional
''' grid of Boolean flags. updateFasiUfficializzate turns a phase letter into a slot index, with
''' separate mappings for running and non-running races, and stores the official state in the first
''' plane of the grid.
''' </summary>
Public Class Gara_Status
    Public _GaraId As String
    Public IsLowPriority As Boolean
    Public isPremiazione_Done As Boolean
    Public Flags_Done(2, 5, 99) As Boolean
    ''' <summary>
    ''' For running races the mapping is B=1, E=2, Q=3, S=4, F=5. For other races S and Q share slot
    ''' 1 and F is slot 2. An unknown letter keeps slot 1. Example: a running race's "S" phase
    ''' writes Flags_Done(0, 4, 0).
    ''' </summary>
    Public Sub updateFasiUfficializzate(ByVal IsCorsa As Boolean, ByVal Turno As String, ByVal IsUfficializzata As Boolean)
        Dim indId As Int32 = 1
        If IsCorsa Then
            Select Case Turno
                Case "B"
                    indId = 1
                Case "E"
                    indId = 2
                Case "Q"
                    indId = 3
                Case "S"
                    indId = 4
                Case "F"
                    indId = 5
            End Select
        Else
            Select Case Turno
                Case "S"
                    indId = 1
                Case "Q"
                    indId = 1
                Case "F"
                    indId = 2
            End Select
        End If
        Flags_Done(0, indId, 0) = IsUfficializzata

    End Sub
    Public Sub New(ByVal idGara As String)
        Me._GaraId = idGara
        Me.IsLowPriority = False
        Me.isPremiazione_Done = False
        For i As Int32 = 0 To 2
            For j As Int32 = 0 To 5
                For k As Int32 = 0 To 20
                    Me.Flags_Done(i, j, k) = False
                Next
            Next
        Next
    End Sub
End Class
