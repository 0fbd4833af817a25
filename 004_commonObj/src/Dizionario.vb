''' <summary>
''' Looks up fixed race-result and event labels in Italian or English from one two-column table,
''' with the language chosen when the instance is built. Each read-only property returns one row of
''' _Tb at the column held in _LanguageIdx, so an instance never switches language after
''' construction. Strings are returned exactly as stored, including trailing or surrounding spaces:
''' for example, Batteria gives "Heat " in English, with its space.
''' </summary>
Public Class Dizionario
    ''' <summary>
    ''' Rows are indexed from 0 in declaration order, with column 0 Italian and column 1 English.
    ''' Adding a row in the middle shifts every later index that the properties below hard-code, so
    ''' new rows belong at the end.
    ''' </summary>
    Dim _Tb(,) As String = {{"Batteria ", "Heat "}, {"Sedicesimo ", "Sedicesimo "}, {"Quarto ", "Quarter-Final "}, {"Semifinale ", "Semi-final "}, _
                           {"Finale ", "Final "}, {"Serie ", "Serie"}, {"Qualificazioni ", "Qualifications "}, {"Turno ", "Manche "}, _
                           {"Fase ", "Phase "}, {"Serie Unica ", "Final "}, {"Squ", "DQ"}, {"Rit", "DNF"}, _
                           {"Ncl", "NM"}, {"Ftm", "FTM"}, {"NP ", "DNS"}, {"Ass", "DNS"}, _
                           {"Vento:", "Wind:"}, {"Podio:", "Winners:"}, {"Finalisti", "Best Final"}, {"Pomeriggio", "Afternoon"}, _
                           {"Programma Gare", "List of Events"}, {"Classifica", "Ranking"}, {"Gare", "Events"}, {"Partenza", "StartList"}, _
                           {"Risultati", "Results"}, {"Ord.", "Ord."}, {"Corsia", "Lane"}, {"Pett.", "Bib"}, _
                           {"Pos.", "Pos."}, {"Giro  ", "Lap  "}, {"Giri  ", "LapToGo  "}, {"Tempo  ", "Time "}, _
                           {"Velocità ", "Speed "}, {" dopo ", " after "}, {" r ", " r "}}

    ''' <summary>
    ''' Only the constructor sets this, and it clamps the value to 0 or 1, so every _Tb lookup stays
    ''' inside the second dimension.
    ''' </summary>
    Dim _LanguageIdx As Integer ' 0 italiano ; 1 inglese

    Public ReadOnly Property Batteria As String
        Get
            Return _Tb(0, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' Row 1 is identical in both columns, so Sedicesimi is not translated.
    ''' </summary>
    Public ReadOnly Property Sedicesimi As String
        Get
            Return _Tb(1, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Quarti As String
        Get
            Return _Tb(2, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Semifinale As String
        Get
            Return _Tb(3, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Finale As String
        Get
            Return _Tb(4, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' The English entry here has no trailing space, unlike the Italian one and most other labels.
    ''' </summary>
    Public ReadOnly Property Serie As String
        Get
            Return _Tb(5, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Qualificazioni As String
        Get
            Return _Tb(6, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Turno As String
        Get
            Return _Tb(7, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Fase As String
        Get
            Return _Tb(8, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' In English this returns "Final ", the same text as Finale.
    ''' </summary>
    Public ReadOnly Property SerieUnica As String
        Get
            Return _Tb(9, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Squalificato As String
        Get
            Return _Tb(10, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Ritirato As String
        Get
            Return _Tb(11, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' Reads row 34, the last row, out of table order; both columns hold " r ", so the result does
    ''' not depend on the language.
    ''' </summary>
    Public ReadOnly Property RitiratoInGara As String
        Get
            Return _Tb(34, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property NonClassificato As String
        Get
            Return _Tb(12, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' Row 13 differs only by letter case: "Ftm" in Italian and "FTM" in English.
    ''' </summary>
    Public ReadOnly Property TipoCl_FTM As String
        Get
            Return _Tb(13, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' In English, nonPartito and Assente both return "DNS".
    ''' </summary>
    Public ReadOnly Property nonPartito As String
        Get
            Return _Tb(14, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Assente As String
        Get
            Return _Tb(15, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Vento As String
        Get
            Return _Tb(16, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Podio As String
        Get
            Return _Tb(17, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' Returns row 18, "Finalisti" or "Best Final".
    ''' </summary>
    Public ReadOnly Property U3 As String
        Get
            Return _Tb(18, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Pomeriggio As String
        Get
            Return _Tb(19, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property ProgrammaGare As String
        Get
            Return _Tb(20, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Classifica As String
        Get
            Return _Tb(21, _LanguageIdx)
        End Get
    End Property
    Public ReadOnly Property Gare As String
        Get
            Return _Tb(22, _LanguageIdx)
        End Get
    End Property

    ''' <summary>
    ''' Returns row 23, "Partenza" or "StartList".
    ''' </summary>
    Public ReadOnly Property Ordine As String
        Get
            Return _Tb(23, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Risultati As String
        Get
            Return _Tb(24, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property TOrd As String
        Get
            Return _Tb(25, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property TLane As String
        Get
            Return _Tb(26, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property tBIB As String
        Get
            Return _Tb(27, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property TPOS As String
        Get
            Return _Tb(28, _LanguageIdx)
        End Get
    End Property
    ''' <summary>
    ''' Giro and Giri keep two trailing spaces in both languages, while English Tempo keeps only
    ''' one.
    ''' </summary>
    Public ReadOnly Property Giro As String
        Get
            Return _Tb(29, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Giri As String
        Get
            Return _Tb(30, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Tempo As String
        Get
            Return _Tb(31, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Velocita As String
        Get
            Return _Tb(32, _LanguageIdx)
        End Get
    End Property

    Public ReadOnly Property Dopo As String
        Get
            Return _Tb(33, _LanguageIdx)
        End Get
    End Property

    Public Sub New(lang As Integer)
        ' Any value other than 0 or 1, such as 2 or -1, falls back to Italian rather than raising
        ' an error.
        If lang < 0 Or lang > 1 Then
            lang = 0
        End If
        _LanguageIdx = lang
    End Sub

End Class
