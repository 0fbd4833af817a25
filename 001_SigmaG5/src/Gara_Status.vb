''' <summary>
''' Holds per-competition status keyed by _GaraId: a low-priority marker, a premiazione flag and the
''' three-index Flags_Done grid. The constructor starts all of these off, and
''' updateFasiUfficializzate then records the ufficializzata state of a phase in the grid.
''' </summary>
Public Class Gara_Status
    Public _GaraId As String
    Public IsLowPriority As Boolean
    Public isPremiazione_Done As Boolean
    Public Flags_Done(2, 5, 99) As Boolean

    ''' <summary>
    ''' Maps Turno to a slot on the second index, with one table for corsa and another for the rest,
    ''' and an unlisted Turno keeps slot 1. Only Flags_Done(0, slot, 0) is written; e.g. a corsa
    ''' with Turno Q sets Flags_Done(0, 3, 0).
    ''' </summary>
    Public Sub updateFasiUfficializzate(ByVal IsCorsa As Boolean, ByVal Turno As String, ByVal IsUfficializzata As Boolean)
        Dim iOffset As Integer = 1

        If IsCorsa Then

            Select Case Turno
                Case "B"
                    iOffset = 1
                Case "E"
                    iOffset = 2
                Case "Q"
                    iOffset = 3
                Case "S"
                    iOffset = 4
                Case "F"
                    iOffset = 5
            End Select
        Else
            Select Case Turno
                Case "S"
                    iOffset = 1
                Case "Q"
                    iOffset = 1
                Case "F"
                    iOffset = 2
            End Select
        End If
        Flags_Done(0, iOffset, 0) = IsUfficializzata


    End Sub
    Sub New(ByVal idGara As String)
        Dim cat As Integer
        Dim turno As Integer
        Dim asta As Integer
        _GaraId = idGara
        IsLowPriority = False
        isPremiazione_Done = False
        For cat = 0 To 2
            For turno = 0 To 5
                For asta = 0 To 20
                    Flags_Done(cat, turno, asta) = False
                Next

            Next

        Next

    End Sub
End Class
