''' <summary>
''' Holds status flags for one race in a Boolean grid indexed by flag type, phase and event, plus a
''' few race-wide booleans. GetFlag reads a cell directly. SetFlag and UNSetFlag both go through
''' int_setflag, which writes only on a change and then updates the action-required cell and
''' IsActionRequired.
''' </summary>
Public Class Gara_Status
    Public _GaraId As String

    Public IsLowPriority As Boolean

    Public isPremiazione_Done As Boolean
    ''' <summary>
    ''' Bounds are inclusive: flag type 0-10, phase 0-6, event 0-99. Any index outside them throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Flags_Done(10, 6, 99) As Boolean

    Public IsActionRequired As Boolean


    ''' <summary>
    ''' Each value is a first-dimension index into Flags_Done. Every alias has the same number as
    ''' the flag it is set to, so either name reads or writes the same cell.
    ''' </summary>
    Public Enum TipoFlagEnum
        isActionRequired = 0
        isNotSet = 5
        Is_PresentazioneTurno_Done = 1
        Is_Classifica_Turno_Done = 2
        isUfficioso = 6
        isModificato = 7
        Is_Ufficiale = 8
        ' Names used by 006_SigmaG7 (turn colours): presentations, results, and the states the
        ' database refresh sets (a state above isNotSet sets isActionRequired)
        hasboxpresented = Is_PresentazioneTurno_Done
        haspresentation = Is_Classifica_Turno_Done
        HasStarted = isActionRequired
        FlagFotofinish = isUfficioso
        Soprasoglia = isModificato
        Hascompleatesuccess = Is_Ufficiale
    End Enum

    Public Function GetFlag(ByVal TipoFlag As TipoFlagEnum, ByVal idxFase As Integer, Optional ByVal idxEvento As Integer = 0) As Boolean
        Return (Flags_Done(TipoFlag, idxFase, idxEvento))
    End Function
    Public Function SetFlag(ByVal TipoFlag As TipoFlagEnum, ByVal idxFase As Integer, Optional ByVal idxEvento As Integer = 0) As Boolean
        Return int_setflag(TipoFlag, idxFase, idxEvento, True)
    End Function
    Public Function UNSetFlag(ByVal TipoFlag As TipoFlagEnum, ByVal idxFase As Integer, Optional ByVal idxEvento As Integer = 0) As Boolean
        Return int_setflag(TipoFlag, idxFase, idxEvento, False)
    End Function
    ''' <summary>
    ''' Returns True only when the stored value changed. The action-required result depends on the
    ''' flag type, not on value. Types up to isNotSet (0, 1, 2, 5) clear it, and types 6, 7 and 8
    ''' set it. So UNSetFlag(Is_Ufficiale, 1) on a set cell also raises IsActionRequired.
    ''' </summary>
    Private Function int_setflag(ByVal TipoFlag As TipoFlagEnum, ByVal idxFase As Integer, ByVal idxEvento As Integer, ByVal value As Boolean) As Boolean
        Dim ret As Boolean

        If Flags_Done(TipoFlag, idxFase, idxEvento) <> value Then
            Flags_Done(TipoFlag, idxFase, idxEvento) = value
            If TipoFlag <= TipoFlagEnum.isNotSet Then
                Flags_Done(TipoFlagEnum.isActionRequired, idxFase, idxEvento) = False
                IsActionRequired = False
            Else
                Flags_Done(TipoFlagEnum.isActionRequired, idxFase, idxEvento) = True
                IsActionRequired = True
            End If
            ret = True
        Else
            ret = False
        End If

        Return ret
    End Function
    ''' <summary>
    ''' The loops set every cell to False, so a new race starts with all flags and race-wide
    ''' booleans cleared.
    ''' </summary>
    Public Sub New(ByVal idGara As String)
        _GaraId = idGara
        IsLowPriority = False
        isPremiazione_Done = False
        IsActionRequired = False
        For cnt1 As Integer = 0 To 10
            For cnt2 As Integer = 0 To 6
                For cnt3 As Integer = 0 To 99
                    Flags_Done(cnt1, cnt2, cnt3) = False
                Next
            Next
        Next
    End Sub
End Class
